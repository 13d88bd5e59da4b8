Imports Extreme
Imports Extreme.Statistics
Imports Extreme.Mathematics
Imports System.Linq
Imports Extreme.Mathematics.Optimization
Imports Extreme.Statistics.Distributions
Imports System.Math
Imports Extreme.Mathematics.Curves
Imports Extreme.Statistics.Tests
Imports Extreme.Mathematics.Calculus

Partial Module SAFEExtreme

#Region "CONVERSIONI"

    ''' <summary>
    ''' Converts a worksheet value to a dense matrix. A single Double becomes a 1x1 matrix, an
    ''' Object(,) range becomes a matrix of the same shape, and any other type returns Nothing.
    ''' </summary>
    Public Function xToDenseMatrix(ByVal arg As Object) As LinearAlgebra.DenseMatrix

        xToDenseMatrix = Nothing

        If TypeOf arg Is Double Then
            Dim data() As Double

            ReDim data(0)
            data(0) = arg
            Return Matrix.Create(1, 1, data, MatrixElementOrder.ColumnMajor, True)

            '-----------------------------------------------------
        ElseIf TypeOf arg Is Object(,) Then

            ' The bounds are used as the top index with loops starting at 0, so the range is taken
            ' to be 0-based.
            Dim xmax As Integer = UBound(arg, 1)
            Dim ymax As Integer = UBound(arg, 2)

            '-----------------------------------------------------

            Dim count As Integer = 0

            ' Elements are flattened column by column to match MatrixElementOrder.ColumnMajor. For
            ' example, a 2x2 range with a,b in row 0 and c,d in row 1 is stored as a,c,b,d.
            Dim data((xmax + 1) * (ymax + 1) - 1) As Double

            '-----------------------------------------------------

            For y = 0 To ymax
                For x = 0 To xmax

                    ' Every cell is implicitly converted to Double, so a non-numeric cell makes
                    ' the conversion throw.
                    data(count) = arg(x, y)
                    count += 1
                Next
            Next
            '-----------------------------------------------------

            Return Matrix.Create(xmax + 1, ymax + 1, data, MatrixElementOrder.ColumnMajor, True)
        Else
            Return xToDenseMatrix
        End If

    End Function

    ''' <summary>
    ''' Builds a symmetric matrix from a scalar or an Object(,) range. The library reads only the
    ''' upper triangle of the data.
    ''' </summary>
    Public Function xToSymmetricMatrix(ByVal arg As Object) As LinearAlgebra.SymmetricMatrix

        xToSymmetricMatrix = Nothing

        If TypeOf arg Is Double Then
            Dim data() As Double

            ReDim data(0)
            data(0) = arg
            Return Matrix.CreateSymmetric(1, data, MatrixTriangle.Upper)

            '-----------------------------------------------------
        ElseIf TypeOf arg Is Object(,) Then

            Dim xmax As Integer = UBound(arg, 1)
            Dim ymax As Integer = UBound(arg, 2)

            '-----------------------------------------------------

            Dim count As Integer = 0

            ' The buffer is filled column by column, as in the dense case. The matrix order passed
            ' below is the row count alone.
            Dim data((xmax + 1) * (ymax + 1) - 1) As Double

            '-----------------------------------------------------

            For y = 0 To ymax
                For x = 0 To xmax

                    data(count) = arg(x, y)
                    count += 1
                Next
            Next y
            '-----------------------------------------------------

            Return Matrix.CreateSymmetric(xmax + 1, data, MatrixTriangle.Upper)
        Else
            Return xToSymmetricMatrix
        End If

    End Function

    ''' <summary>
    ''' Turns a dense matrix back into an Object(,) for the worksheet, with the same rows and
    ''' columns.
    ''' </summary>
    Public Function xFromDenseMatrix(ByVal x As LinearAlgebra.DenseMatrix) As Array
        Dim xmax As Integer = x.RowCount - 1
        Dim ymax As Integer = x.ColumnCount - 1

        '-----------------------------------------------------
        Dim count As Integer = 0

        ' The loop below reads this array column by column, the same order used to build the
        ' matrix from a range.
        Dim data() As Double = x.ToArray()
        '-----------------------------------------------------

        Dim arg(xmax, ymax) As Object
        For y = 0 To ymax
            For i = 0 To xmax

                arg(i, y) = data(count)
                count += 1
            Next
        Next

        Return arg
    End Function

    Public Function xFromSymmetricMatrix(ByVal x As LinearAlgebra.SymmetricMatrix) As Array
        Dim xmax As Integer = x.RowCount - 1
        Dim ymax As Integer = x.ColumnCount - 1

        '-----------------------------------------------------
        Dim count As Integer = 0

        Dim data() As Double = x.ToArray()
        '-----------------------------------------------------

        Dim arg(xmax, ymax) As Object
        For y = 0 To ymax
            For i = 0 To xmax

                arg(i, y) = data(count)
                count += 1
            Next
        Next

        Return arg
    End Function

    ''' <summary>
    ''' Replaces each worksheet missing-value marker with the library's default missing value,
    ''' keeping the shape of the range.
    ''' </summary>
    Public Function xFromExcelMissingValueToExtremeMissingValue(ByVal arg(,) As Object) As Double(,)
        Dim xmax As Integer = UBound(arg, 1)
        Dim ymax As Integer = UBound(arg, 2)

        Dim result(xmax, ymax) As Double

        For x = 0 To xmax
            For y = 0 To ymax
                If XLLModule1.XLLContainer.sIsExcelDefaultMissingValue(arg(x, y)) Then
                    result(x, y) = globalExtremeDefaultMissingValue

                Else
                    ' Cells that are not markers are implicitly converted to Double, so
                    ' non-numeric text throws here.
                    result(x, y) = arg(x, y)

                End If
            Next
        Next


        Return result
    End Function


    ''' <summary>
    ''' Returns True for any value in the set of accepted missing markers, not only the default one.
    ''' </summary>
    Private Function IsExtremeDefaultMissingValue(value As Object)
        Dim result As Boolean = False
        If globalExtremePossiblesMissingValues.Contains(value) Then result = True
        Return result
    End Function
    ''' <summary>
    ''' Returns an n x 1 Object array, so the result fills a single worksheet column. Missing
    ''' entries become the worksheet's default marker.
    ''' </summary>
    Public Function xFromExtremeMissingValueToExcelMissingValue(ByVal arg As NumericalVariable) As Object
        Dim xmax As Integer = arg.Length - 1

        Dim result(xmax, 0) As Object

        For x = 0 To xmax
            If IsExtremeDefaultMissingValue(arg(x)) Then
                result(x, 0) = globalExcelDefaultMissingValue
            Else
                result(x, 0) = CObj(arg(x))
            End If
        Next

        Return result
    End Function

    Public Function xFromNumericalVariable(ByVal arg As NumericalVariable) As Object
        Return xFromExtremeMissingValueToExcelMissingValue(arg)
    End Function

    ''' <summary>
    ''' Accepts a Double, an Object() or a 2D range and flattens it column by column. A Double() or
    ''' any other type returns Nothing.
    ''' </summary>
    Public Function xToNumericalVariable(ByVal arg As Object) As NumericalVariable
        xToNumericalVariable = Nothing

        If TypeOf arg Is Double Then
            Dim data() As Double

            ReDim data(0)
            data(0) = arg

            Return New NumericalVariable(data)

            '-----------------------------------------------------
        ElseIf TypeOf arg Is Object() Then
            Dim xmax As Integer = UBound(arg)

            Dim data(xmax) As Double

            For x = 0 To xmax
                data(x) = arg(x)
            Next

            Return New NumericalVariable(data)

        ElseIf TypeOf arg Is Object(,) Or TypeOf arg Is Double(,) Then

            Dim xmax As Integer = UBound(arg, 1)
            Dim ymax As Integer = UBound(arg, 2)

            '-----------------------------------------------------

            Dim count As Integer = 0

            Dim data((xmax + 1) * (ymax + 1) - 1) As Double

            '-----------------------------------------------------

            For y = 0 To ymax

                For x = 0 To xmax

                    data(count) = arg(x, y)
                    count += 1
                Next
            Next
            '-----------------------------------------------------

            Return New NumericalVariable(data)


        Else
            Return xToNumericalVariable
        End If

    End Function

    ''' <summary>
    ''' Same flattening as xToNumericalVariable, but Double() is also accepted here.
    ''' </summary>
    Public Function xToVector(ByVal arg As Object) As Vector
        xToVector = Nothing

        If TypeOf arg Is Double Then
            Dim data() As Double

            ReDim data(0)
            data(0) = arg
            Return Vector.Create(data)

            '-----------------------------------------------------
        ElseIf TypeOf arg Is Object() Or TypeOf arg Is Double() Then
            Dim xmax As Integer = UBound(arg)

            Dim data(xmax) As Double

            For x = 0 To xmax
                data(x) = arg(x)
            Next

            Return Vector.Create(data)

        ElseIf TypeOf arg Is Object(,) Or TypeOf arg Is Double(,) Then

            Dim xmax As Integer = UBound(arg, 1)
            Dim ymax As Integer = UBound(arg, 2)

            '-----------------------------------------------------

            Dim count As Integer = 0

            Dim data((xmax + 1) * (ymax + 1) - 1) As Double

            '-----------------------------------------------------

            For y = 0 To ymax
                For x = 0 To xmax

                    data(count) = arg(x, y)
                    count += 1
                Next
            Next
            '-----------------------------------------------------

            Return Vector.Create(data)
        Else
            Return xToVector
        End If

    End Function
    ''' <summary>
    ''' Returns the vector as an n x 1 Object array, so it fills one worksheet column.
    ''' </summary>
    Public Function xFromVector(ByVal x As Vector) As Array
        Dim xmax As Integer = x.Length - 1

        '-----------------------------------------------------
        Dim count As Integer = 0

        Dim data() As Double = x.ToArray
        '-----------------------------------------------------

        Dim arg(xmax, 0) As Object

        For y = 0 To 0
            For i = 0 To xmax

                arg(i, y) = data(count)
                count += 1

            Next

        Next
        Return arg
    End Function
    ''' <summary>
    ''' The array is declared without a type, so it holds boxed Doubles as Object.
    ''' </summary>
    Public Function xFromVectorTo1d(ByVal x As Vector) As Array
        Dim xmax As Integer = x.Length - 1

        '-----------------------------------------------------
        Dim count As Integer = 0

        Dim data() As Double = x.ToArray
        '-----------------------------------------------------

        Dim arg(xmax)


        For i = 0 To xmax
            arg(i) = (data(i))

        Next


        Return arg


    End Function

    Public Function xFromVectorTo1dDouble(ByVal x As Vector) As Double()
        Dim xmax As Integer = x.Length - 1

        '-----------------------------------------------------
        Dim count As Integer = 0

        Dim data() As Double = x.ToArray
        '-----------------------------------------------------

        Dim arg(xmax) As Double


        For i = 0 To xmax
            arg(i) = (data(i))

        Next


        Return arg


    End Function

    ''' <summary>
    ''' The same column-by-column flattening is used by the helpers below. A 3x2 input gives a
    ''' 6-element result: column 0, then column 1.
    ''' </summary>
    Public Function xFromDouble2dTo1d(ByVal arg(,) As Double) As Double()
        ' da double(,) a double ()

        Dim xmax As Integer = UBound(arg, 1)
        Dim ymax As Integer = UBound(arg, 2)

        Dim count As Integer = 0
        Dim result((xmax + 1) * (ymax + 1) - 1) As Double

        For y = 0 To ymax
            For x = 0 To xmax
                result(count) = arg(x, y)
                count += 1
            Next
        Next

        Return result


    End Function
    Public Function xFromObject2dTo1d(ByVal arg(,) As Object) As Object()
        ' da object(,) a object()

        Dim xmax As Integer = UBound(arg, 1)
        Dim ymax As Integer = UBound(arg, 2)

        Dim count As Integer = 0
        Dim result((xmax + 1) * (ymax + 1) - 1) As Object

        For y = 0 To ymax
            For x = 0 To xmax
                result(count) = arg(x, y)
                count += 1
            Next
        Next

        Return result


    End Function

    Public Function xFromObject2dToDouble1d(ByVal arg(,) As Object) As Double()
        ' da object(,) a double ()

        Dim xmax As Integer = UBound(arg, 1)
        Dim ymax As Integer = UBound(arg, 2)

        Dim count As Integer = 0
        Dim result((xmax + 1) * (ymax + 1) - 1) As Double

        For y = 0 To ymax
            For x = 0 To xmax
                result(count) = arg(x, y)
                count += 1
            Next
        Next

        Return result


    End Function

    Public Function xFromObject2dToDouble2d(ByVal arg(,) As Object) As Double(,)
        ' da object(,) a double (,)

        Dim xmax As Integer = UBound(arg, 1)
        Dim ymax As Integer = UBound(arg, 2)

        Dim result(xmax, ymax) As Double

        For y = 0 To ymax
            For x = 0 To xmax

                result(x, y) = arg(x, y)

            Next
        Next

        Return result


    End Function
    Public Function xFromDouble2dToObject1d(ByVal arg(,) As Double) As Object()
        ' da double(,) a object ()

        Dim xmax As Integer = UBound(arg, 1)
        Dim ymax As Integer = UBound(arg, 2)

        Dim count As Integer = 0
        Dim result((xmax + 1) * (ymax + 1) - 1) As Object

        For y = 0 To ymax
            For x = 0 To xmax
                result(count) = arg(x, y)
                count += 1
            Next
        Next

        Return result


    End Function

    Public Function xFromDouble2dToObject2d(ByVal arg(,) As Double) As Object(,)
        ' da double(,) a object (,)

        Dim xmax As Integer = UBound(arg, 1)
        Dim ymax As Integer = UBound(arg, 2)

        Dim result(xmax, ymax) As Object

        For y = 0 To ymax
            For x = 0 To xmax
                result(x, y) = arg(x, y)
            Next
        Next

        Return result


    End Function


#End Region

#Region "FUNZIONI OTTIMIZZATORI"

    ''' <summary>
    ''' Log-likelihood of a Normal sample, with parameters(0) = mean and parameters(1) = sigma.
    ''' </summary>
    Public Function xLOGLIK_Normal(ByVal data As Vector, ByVal parameters As Vector) As Double
        ' xLOGLIK_Normal(Extreme.Mathematics.Vector, Extreme.Mathematics.Vector)	'supporta solo dati double ()

        Dim factor As Double = 1   ' un fattore moltiplicativo che tiene conto del vincolo su sigma >0
        ' perchè se il fattore non è unitario la sigma tenderà a zero o a valori negativi

        If parameters(1) < 0 Then
            ' The sign flip writes into the parameters vector that was passed in, so the caller
            ' sees a positive sigma afterwards.
            parameters(1) = parameters(1) * -1
            ' The total is then lowered by a tenth of its size, for example -50 becomes -55 and
            ' 50 becomes 45. This makes negative sigma score worse when maximising.
            factor = 1.1
        End If

        Dim dist As New NormalDistribution(parameters(0), parameters(1))

        xLOGLIK_Normal = 0

        For i As Integer = 0 To data.Length - 1
            ' A zero density gives Log = -Infinity for the whole sum.
            xLOGLIK_Normal += System.Math.Log(dist.ProbabilityDensityFunction(data(i)))
        Next
        If factor <> 1 Then xLOGLIK_Normal -= System.Math.Abs(xLOGLIK_Normal) * (factor - 1)

    End Function

    Public Function xLOGLIKJACOBIAN_Normal(ByVal data As Vector, ByVal parameters As Vector) As Vector
        'xLOGLIKJACOBIAN_Normal(Extreme.Mathematics.Vector, Extreme.Mathematics.Vector)	'supporta solo dati double ()


        ' The gradient of target function has to have next Function Signature:
        '       vector Function(vector parameters, vector gradient)
        ' Your task is to calculate gradient's components at parameters point and 
        ' store them in gradient.

        Dim GrFun As System.Func(Of Extreme.Mathematics.Vector, Extreme.Mathematics.Vector, Extreme.Mathematics.Vector)

        ' The gradient is estimated numerically from the log-likelihood, so every call to it
        ' re-evaluates xLOGLIK_Normal several times.
        GrFun = FunctionMath.GetNumericalGradient(Function(params1) xLOGLIK_Normal(data, params1))

        Return GrFun.Invoke(parameters, Nothing)

    End Function

    ''' <summary>
    ''' Here parameters holds only the degrees of freedom of a standard Student-t distribution.
    ''' </summary>
    Public Function xLOGLIK_TStudent(ByVal data As Vector, ByVal parameters As Double) As Double
        ' xLOGLIK_TStudent(Extreme.Mathematics.Vector, Double)	'supporta solo dati double ()
        ' We should calculate and return target function value at "parameters" point.

        Dim value As Double
        Dim dist As StudentTDistribution

        Try
            dist = New StudentTDistribution(parameters)

        Catch ex As Exception

            ' If the distribution cannot be built, a very low but finite score is returned. This
            ' lets the optimizer compare the point instead of receiving an exception or infinity.
            xLOGLIK_TStudent = Single.MinValue
            Exit Function

        End Try

        xLOGLIK_TStudent = 0

        For i As Integer = 0 To data.Length - 1
            value = dist.ProbabilityDensityFunction(data(i))

            If value = 0 Then
                ' A zero density would give Log(0) = -Infinity, so the same finite low score is
                ' used.
                xLOGLIK_TStudent = Single.MinValue
                Exit Function
            End If

            xLOGLIK_TStudent += System.Math.Log(value)


        Next

    End Function

    ''' <summary>
    ''' Fits the degrees of freedom only. It returns a Double on convergence and a String describing
    ''' both solver statuses otherwise, so callers must check the result type.
    ''' </summary>
    Public Function xFIT_TStudent(ByVal data As Vector)
        'xFIT_TStudent(Extreme.Mathematics.Vector)	'supporta solo dati double ()
        ' First step:
        'THIS FUNCTION for T-Student partially replace the ML fitting with a gridsearch approach
        '   Brent Optimizer with parameters grid

        Dim optimizer As New BrentOptimizer

        optimizer.ObjectiveFunction = (Function(params) xLOGLIK_TStudent(data, params))
        optimizer.ExtremumType = Extreme.Mathematics.Optimization.ExtremumType.Maximum

        '  Step #2
        'The sequence of zoom-in iterations does not expand the interval. It only reduces
        'it to the smallest interval that surrounds a local maximum.  Therefore, search may not
        'locate a global maximum outside of that interval.  Biased input values can alleviate
        'this problem.
        'In other words, the bracketing function is used to bracket the local best result given input function (critical),
        '     but you still need to initially find a suitable local vicinity of the extremum at which to initiate bracketing.
        optimizer.FindBracket(2, 100)

        'Step #3
        'We locate and store the extremum value.
        Dim sol As Double = optimizer.FindExtremum()

        ' If the wide bracket starting from 2 and 100 does not converge, a second search starts
        ' from 0 and 1 with a 0.001 tolerance.
        If optimizer.Status = Extreme.Mathematics.Algorithms.AlgorithmStatus.Converged Then
            Return sol

        Else

            Dim estPar As BrentOptimizer = New BrentOptimizer

            estPar.ObjectiveFunction = (Function(params) xLOGLIK_TStudent(data, params))
            estPar.SolutionTest.AbsoluteTolerance = 0.001
            estPar.ExtremumType = Extreme.Mathematics.Optimization.ExtremumType.Maximum

            'ricerca più localizzata
            estPar.FindBracket(0, 1)
            Dim sol1 = estPar.FindExtremum()
            If estPar.Status = Extreme.Mathematics.Algorithms.AlgorithmStatus.Converged Then
                Return sol1

            Else
                Return "Tentativa 1: " & optimizer.Status.ToString & "Tentativa 1: " & estPar.Status.ToString

            End If

        End If


    End Function

    ''' <summary>
    ''' Log-likelihood of a location-scale Student-t, with parameters(0) = location, parameters(1) =
    ''' standard deviation and parameters(2) = degrees of freedom.
    ''' </summary>
    Public Function xLOGLIK_TStudentGeneralized(ByVal data As Vector, ByVal parameters As Vector) As Double

        ' xLOGLIK_TStudentGeneralized(Extreme.Mathematics.Vector, Extreme.Mathematics.Vector)	'supporta solo dati double ()

        ' The target Function has to have next Function Signature: double function(vector parameters)
        ' We should calculate and return target function value at "parameters" point.

        Dim factor As Double = 1   ' un fattore moltiplicativo che tiene conto del vincolo su sigma e su df >0
        ' perchè se il fattore non è unitario la sigma/df tenderà a zero o a valori negativi

        If parameters(1) < 0 Then
            ' As in xLOGLIK_Normal, the sign flips are written back into the vector that was
            ' passed in.
            parameters(1) = parameters(1) * -1
            factor = 1.1
        End If

        If parameters(2) < 0 Then
            parameters(2) = parameters(2) * -1
            factor = 1.1
        End If

        Dim df = parameters(2) ' degree of freedom
        ' n is the last index, not the count.
        Dim n As Integer = data.Length - 1
        ' The t scale of standard deviation parameters(1) is parameters(1)*Sqrt((df-2)/df).
        Dim Sqm As Double = parameters(1) * System.Math.Sqrt((df - 2) / df)

        ' Ks is the density's normalising constant. Using the difference of LogGamma values avoids
        ' overflowing Gamma for large df.
        Dim Ks As Double = System.Math.Exp(Special.LogGamma((df + 1) / 2) - Special.LogGamma(df / 2)) * (1 / (System.Math.Sqrt(PI * df) * Sqm))
        Dim Vi As Double = 0
        xLOGLIK_TStudentGeneralized = 0
        For i As Integer = 0 To n
            ' Vi = (1 + z²/df)^(-(df+1)/2), where z = (x - location)/scale.
            Vi = (1 + (1 / df) * ((data(i) - parameters(0)) / Sqm) ^ 2) ^ (-(df + 1) / 2)
            xLOGLIK_TStudentGeneralized += System.Math.Log(Ks * Vi) ' log-likelihood function
        Next
        If factor <> 1 Then xLOGLIK_TStudentGeneralized -= System.Math.Abs(xLOGLIK_TStudentGeneralized) * (factor - 1)

    End Function
    ''' <summary>
    ''' Gradient of the three-parameter log-likelihood, estimated numerically from
    ''' xLOGLIK_TStudentGeneralized.
    ''' </summary>
    Public Function xLOGLIKJACOBIAN_TStudentGeneralized(ByVal data As Vector, ByVal parameters As Vector) As Vector

        '     Tri-parametric T Student
        '    xLOGLIKJACOBIAN_TStudentGeneralized(Extreme.Mathematics.Vector, Extreme.Mathematics.Vector)	'supporta solo dati double ()
        ' The gradient of target function has to have next Function Signature:
        '       vector function(vector parameters, vector gradient)
        ' Your task is to calculate gradient's components at parameters point and 
        ' store them in gradient.

        Dim GrFun As System.Func(Of Extreme.Mathematics.Vector, Extreme.Mathematics.Vector, Extreme.Mathematics.Vector)

        GrFun = FunctionMath.GetNumericalGradient(Function(params1) xLOGLIK_TStudentGeneralized(data, params1))

        Return GrFun.Invoke(parameters, Nothing)

    End Function

    ''' <summary>
    ''' Fits location, scale and df together. It returns a Vector on success and a String with both
    ''' solver statuses on failure.
    ''' </summary>
    Public Function xFIT_TStudentGeneralized(ByVal data As Vector)
        'xFIT_TStudentGeneralized(Extreme.Mathematics.Vector)	'supporta solo dati double ()
        ' Step #1
        ' 3 parameters T Student 
        'THIS FUNCTION for T-Student partially replace the ML fitting with a gridsearch approach

        Dim Parameters As Vector

        ' Step #2
        Parameters = Vector.Create({Stats.Mean(data), Stats.PopulationStandardDeviation(data), 20}) '20 df at start
        ' The start point is the sample mean, the population standard deviation and 20 degrees of
        ' freedom.
        Dim optimizer = New QuasiNewtonOptimizer(QuasiNewtonMethod.BFGS)

        optimizer.ObjectiveFunction = (Function(params) xLOGLIK_TStudentGeneralized(data, params))
        ' The grad argument is ignored, and a new gradient vector is returned on each call.
        optimizer.FastGradientFunction = (Function(params, grad) xLOGLIKJACOBIAN_TStudentGeneralized(data, params))
        optimizer.InitialGuess = Parameters
        optimizer.ExtremumType = Extreme.Mathematics.Optimization.ExtremumType.Maximum

        ' Then we can find the extremum.
        Dim sol1 As Vector = optimizer.FindExtremum()
        ' The BFGS result is used only if the solver converged and the <> test against the
        ' starting vector passes. Otherwise Nelder-Mead, which needs no gradient, restarts from
        ' the same guess.
        If optimizer.Status = Extreme.Mathematics.Algorithms.AlgorithmStatus.Converged And sol1 <> Parameters Then

            Return sol1


        Else

            Dim estPar As NelderMeadOptimizer = New NelderMeadOptimizer

            estPar.ObjectiveFunction = (Function(params) xLOGLIK_TStudentGeneralized(data, params))
            estPar.InitialGuess = Parameters
            estPar.ExtremumType = Extreme.Mathematics.Optimization.ExtremumType.Maximum

            'ricerca più localizzata
            Dim sol2 = estPar.FindExtremum()

            If estPar.Status = Extreme.Mathematics.Algorithms.AlgorithmStatus.Converged Then
                Return sol2

            Else
                Return "BFGS solver: " & optimizer.Status.ToString & "NelderMead solver: " & estPar.Status.ToString

            End If

        End If

    End Function

#End Region
End Module
