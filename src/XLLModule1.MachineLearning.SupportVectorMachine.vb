' Trains a two-class support vector machine for the Excel add-in and scores new rows with it. The
' Model function splits the data into labels and features and builds the kernel matrix. It then
' solves the dual quadratic program for one multiplier per row and derives the intercept, the
' in-sample scores, a sigmoid probability fit and the misclassification rates, which it returns as
' a report array. On success it also stores the multipliers, their observation numbers, the
' intercept and the kernel settings in shared globals. The Predicted function takes those pieces
' back as arguments and scores a new matrix against the training rows with the same kernel.
Option Strict Off
Imports SAFEEconometricsGlobals

Partial Public Class XLLModule1
    Inherits AddinExpress.MSO.ADXXLLModule

    Partial Friend Class XLLContainer

        ''' <summary>
        ''' Computes the intercept as the average, over every row n, of the weighted kernel sum Σk
        ''' K(n,k)·y(k)·α(k) minus y(n). All rows take part, not only support vectors, and rows
        ''' whose multiplier is near zero add almost nothing to the inner sum.
        ''' </summary>
        Private Shared Function sMachineLearning_SupportVectorMachine_Intercept(ResponseVariableVector As Double(), SupportVectorParameters As Object(), KernelMatrix As Double(,))
            ' UBound gives the last index, so both loops run over all rows and the multiplier
            ' array must be as long as the label vector and the kernel matrix side.
            Dim VectorLength As Integer = UBound(SupportVectorParameters)
            Dim Intercept As Double
            Dim n As Integer
            Dim k As Integer
            Dim KernelSVPs As Double
            Intercept = 0

            KernelSVPs = 0

            For n = 0 To VectorLength
                KernelSVPs = 0
                For k = 0 To VectorLength
                    KernelSVPs = KernelSVPs + KernelMatrix(n, k) * ResponseVariableVector(k) * SupportVectorParameters(k)
                Next
                Intercept = Intercept + KernelSVPs - ResponseVariableVector(n)
            Next

            ' Divides by the row count: with 4 rows VectorLength is 3 and the sum is divided by 4.
            Intercept = Intercept / (VectorLength + 1)

            Return Intercept
        End Function

        ''' <summary>
        ''' Uses the same weighted kernel sum as the intercept and subtracts the intercept, so a
        ''' row's score is Σk K(n,k)·y(k)·α(k) − b, and its sign gives the class.
        ''' </summary>
        Private Shared Function sMachineLearning_SupportVectorMachine_PredictedInSample(ResponseVariableVector As Double(), SupportVectorParameters As Object(), KernelMatrix As Double(,), Intercept As Double)
            Dim VectorLength As Integer = UBound(SupportVectorParameters)
            Dim n As Integer
            Dim k As Integer
            Dim KernelSVPs As Double
            Dim Predicted As Double() = New Double(VectorLength) {}

            KernelSVPs = 0

            For n = 0 To VectorLength
                KernelSVPs = 0
                For k = 0 To VectorLength
                    KernelSVPs = KernelSVPs + KernelMatrix(n, k) * ResponseVariableVector(k) * SupportVectorParameters(k)
                Next
                Predicted(n) = KernelSVPs - Intercept
            Next

            Return Predicted

        End Function


        ''' <summary>
        ''' Fits the two parameters of the sigmoid 1/(1+exp(A·score+B)) to the scores in deci and
        ''' the 0/1 labels. It minimises cross-entropy against smoothed targets with Newton steps
        ''' and a backtracking line search. It returns a 1×2 array holding A and B, or zeros if the
        ''' search stalls or the iteration limit is reached.
        ''' </summary>
        Private Shared Function sMachineLearning_SupportVectorMachine_GetProbability(deci As Double(), label As Double()) As Object
            Dim x As Double = 0
            Dim n As Double = 0
            ' L is the last index; x counts the rows labelled 1 and n counts all the others.
            Dim L As Double = UBound(deci)
            For i As Integer = 0 To L
                If label(i) = 1 Then
                    x += 1
                End If
            Next
            n = UBound(deci) + 1 - x
            Dim Output(0, 1) As Double
            Dim MAX_ITER As Integer = 100 ' Maximum number of iteration
            Dim min_step As Double = 10 ^ (-10)    ' Minimum step taken in Line search
            Dim sigma As Double = 10 ^ (-12)             ' Set to any value > 0
            ' The targets are smoothed away from 0 and 1. With 3 positives and 2 negatives,
            ' hiTarget = 4/5 = 0.8 and loTarget = 1/4 = 0.25.
            Dim hiTarget As Double = (x + 1) / (x + 2)
            Dim loTarget As Double = 1 / (n + 2)
            Dim leng As Double = x + n
            Dim t As Double() = New Double(UBound(deci)) {}
            For i As Integer = 0 To L
                If label(i) > 0 Then
                    t(i) = hiTarget
                Else
                    t(i) = loTarget
                End If
            Next i
            Dim A As Double = 0
            ' Starts with A = 0 and B = log((n+1)/(x+1)), so every row's initial probability
            ' reflects the class balance. With x = 3 and n = 2, B = log(3/4).
            Dim B As Double = Math.Log((n + 1) / (x + 1))
            Dim fval As Double = 0
            Dim fApB As Double = 0
            For i As Integer = 0 To L
                fApB = deci(i) * A + B
                ' Splits on the sign of fApB so that Exp only ever receives a non-positive
                ' argument, which keeps the log-loss from overflowing for large scores.
                If fApB >= 0 Then
                    fval += t(i) * fApB + Math.Log(1 + Math.Exp(-fApB))
                Else
                    fval += (t(i) - 1) * fApB + Math.Log(1 + Math.Exp(fApB))
                End If
            Next i
            Dim pk As Double = 0
            Dim ck As Double = 0

            Dim g1 As Double = 0
            Dim g2 As Double = 0
            Dim t1 As Double = 0
            Dim h12 As Double = 0
            Dim h22 As Double = 0
            Dim det As Double = 0
            Dim dok As Double = 0
            Dim dA As Double = 0
            Dim dB As Double = 0
            Dim gd As Double = 0
            Dim stepsize As Double = 0
            Dim newA As Double = 0
            Dim newB As Double = 0
            Dim newf As Double = 0


            ' Each pass builds the gradient (g1, g2) and the 2×2 Hessian (h12, t1, h22) of the
            ' loss with respect to A and B.
            For iter As Integer = 1 To MAX_ITER
                ' Starting the diagonal at sigma adds a tiny ridge, which keeps the determinant
                ' positive when every det term is near zero.
                h12 = sigma
                h22 = sigma
                t1 = 0
                g1 = 0
                g2 = 0
                For i As Integer = 0 To L
                    fApB = deci(i) * A + B
                    If fApB >= 0 Then
                        ' pk and ck are the sigmoid and its complement, evaluated in the
                        ' overflow-safe form chosen by the sign of fApB. Their product is the
                        ' curvature weight.
                        pk = Math.Exp(-fApB) / (1 + Math.Exp(-fApB))
                        ck = 1 / (1 + Math.Exp(-fApB))
                    Else
                        pk = 1 / (1 + Math.Exp(fApB))
                        ck = Math.Exp(fApB) / (1 + Math.Exp(fApB))
                    End If
                    det = pk * ck
                    h12 += deci(i) * deci(i) * det
                    h22 += det
                    t1 += deci(i) * det
                    dok = t(i) - pk
                    g1 += deci(i) * dok
                    g2 += dok
                Next i
                ' Stops once both gradient components are below 1e-5, leaving the current A and B
                ' as the result.
                If Math.Abs(g1) < 10 ^ (-5) And Math.Abs(g2) < 10 ^ (-5) Then Exit For
                ' Solves the 2×2 Newton system by Cramer's rule to get the step (dA, dB).
                det = h12 * h22 - t1 * t1
                dA = -(h22 * g1 - t1 * g2) / det
                dB = -(-t1 * g1 + h12 * g2) / det
                ' gd is the directional derivative along the step. The acceptance test below needs
                ' it to be negative for a descent direction.
                gd = g1 * dA + g2 * dB
                stepsize = 1
                ' Backtracking tries the full step first and then halves it: 1, 0.5, 0.25, and so
                ' on down to min_step.
                While stepsize >= min_step
                    newA = A + stepsize * dA
                    newB = B + stepsize * dB
                    newf = 0
                    For i As Integer = 0 To L
                        fApB = deci(i) * newA + newB
                        If fApB >= 0 Then
                            newf += t(i) * fApB + Math.Log(1 + Math.Exp(-fApB))
                        Else
                            newf += (t(i) - 1) * fApB + Math.Log(1 + Math.Exp(fApB))
                        End If
                    Next i
                    ' Accepts the step only if the loss falls by at least 0.0001·stepsize·gd.
                    ' Otherwise the step is halved.
                    If newf < fval + (0.0001) * stepsize * gd Then
                        A = newA
                        B = newB
                        fval = newf
                        Exit While
                    Else
                        stepsize /= 2
                        ' If no step down to 1e-10 gives enough decrease, the fit returns A = B =
                        ' 0.
                        If stepsize < min_step Then
                            Output(0, 0) = 0
                            Output(0, 1) = 0
                            Return Output
                        End If
                    End If
                End While
                ' Reaching the last iteration without meeting the gradient test also returns
                ' zeros, even if the last step was accepted.
                If iter >= MAX_ITER Then
                    Output(0, 0) = 0
                    Output(0, 1) = 0
                    Return Output
                End If
            Next iter
            Output(0, 0) = A
            Output(0, 1) = B

            Return Output
        End Function

        ''' <summary>
        ''' Column 0 of DataMatrix must hold the class labels (+1 or −1) and the remaining columns
        ''' the features. ErrorPenaltyValueOrVector holds either one penalty for all rows or one per
        ''' row. The function returns the report array, or the solver status text if the quadratic
        ''' program is not solved.
        ''' </summary>
        Public Shared Function sMachineLearning_SupportVectorMachine_Model(DataMatrix As Object(,), VariablesNames As Object(), ErrorPenaltyValueOrVector As Double(), KernelName As String, Optional KernelVectorOfParameters As Double() = Nothing)
            Dim xit As Integer
            Dim xij As Integer
            '____________________________________________________________________________________________________________________________________________
            'Assign values to globals


            Dim XMatrix = DataMatrix
            globalMachineLearning_SupportVectorMachineSupportVectorValues = Nothing
            globalMachineLearning_SupportVectorMachineSupportVectorObservationNumber = Nothing
            globalMachineLearning_SupportVectorMachineIntercept = 0
            globalMachineLearning_SupportVectorMachineKernelName = Nothing
            globalMachineLearning_SupportVectorMachineKernelVectorOfParameters = Nothing
            '____________________________________________________________________________________________________________________________________________
            Dim ParameterPenalty As Object

            ' UBound of dimension 2 is the last column index. Because column 0 is the label, that
            ' number equals the feature count: 5 data columns give 4 features.
            Dim NumberOfColumns As Integer = UBound(XMatrix, 2)
            Dim NumberOfRows As Integer = UBound(XMatrix) + 1

            Dim label(NumberOfRows - 1) As Double
            Dim matrix(NumberOfRows - 1, NumberOfColumns - 1) As Double

            Dim cix As Integer
            Dim cix1 As Integer

            ' Copies column 0 into label and shifts columns 1..NumberOfColumns into matrix columns
            ' 0..NumberOfColumns−1.
            For cix = 0 To NumberOfRows - 1
                label(cix) = XMatrix(cix, 0)
                For cix1 = 1 To NumberOfColumns
                    matrix(cix, cix1 - 1) = XMatrix(cix, cix1)
                Next
            Next

            Dim xMatrix1 = Extreme.Mathematics.Matrix.Create(matrix)

            ' Builds the training kernel matrix with the named kernel and its optional parameters.
            ' The same call pattern is repeated in Predicted, so training and scoring use one
            ' kernel definition.
            Dim xKernelMatrix As Double(,) = SAFEExtreme.xMachineLearning_ComputeKernelMatrix(xMatrix1, KernelName, KernelVectorOfParameters)

            Dim KernelMatrix = Extreme.Mathematics.Matrix.Create(xKernelMatrix)

            Dim lbls = Extreme.Mathematics.Vector.Create(label)

            'Diag
            Dim Diag1 = Extreme.Mathematics.Matrix.CreateDiagonal(lbls)


            'Diagonal pre and post
            Dim MatrixA = Diag1.Multiply(KernelMatrix)

            ' Pre- and post-multiplying by diag(y) gives Q(i,j) = y(i)·y(j)·K(i,j), the quadratic
            ' term of the dual problem.
            Dim MatrixB = MatrixA.Multiply(Diag1)

            ' The linear term is −1 for every multiplier, so minimising ½αᵀQα − Σα is the usual
            ' dual objective.
            Dim VectorC = Extreme.Mathematics.Vector.CreateConstant(NumberOfRows, -1)
            ParameterPenalty = ""
            Dim penalty() As Double = New Double(NumberOfRows - 1) {}

            ' An upper bound of 0 means one value, which is copied to every row. Otherwise the
            ' vector is taken as given and must have at least one entry per row.
            If UBound(ErrorPenaltyValueOrVector) = 0 Then
                For cxi = 0 To NumberOfRows - 1
                    penalty(cxi) = ErrorPenaltyValueOrVector(0)
                    ParameterPenalty = ErrorPenaltyValueOrVector(0)
                Next
            Else
                penalty = ErrorPenaltyValueOrVector
                ParameterPenalty = ErrorPenaltyValueOrVector(0) & ", " & ErrorPenaltyValueOrVector(1) & ", ... "
                ' The display text shows the first two penalties followed by "...". From 4 rows on
                ' it shows the first three, "...", and the entry for the last row.
                If NumberOfRows >= 4 Then
                    ParameterPenalty = ErrorPenaltyValueOrVector(0) & ", " & ErrorPenaltyValueOrVector(1) & ", " & ErrorPenaltyValueOrVector(2) & ", ... , " & ErrorPenaltyValueOrVector(NumberOfRows - 1)
                End If


            End If

            ' The constraint bounds have 2n+1 entries. With n = 3: index 0 is 0 for the
            ' label-balance row, 1..3 are 0 for the lower bounds, and 4..6 are the penalties for
            ' the upper bounds.
            Dim bVector() As Double = New Double(2 * NumberOfRows) {}
            bVector(0) = 0
            For i = 0 To NumberOfRows - 1
                bVector(1 + i) = 0
                bVector(NumberOfRows + 1 + i) = penalty(i)
            Next

            Dim cMatrix(,) As Double

            ' Row 0 holds −y as coefficients, rows 1..n hold −1 on the diagonal, and rows n+1..2n
            ' hold +1 on the diagonal. Paired with bVector, these bound each multiplier between 0
            ' and its penalty and tie Σ y·α to 0.
            ReDim cMatrix(2 * NumberOfRows, NumberOfRows - 1)

            For i = 0 To NumberOfRows - 1

                cMatrix(0, i) = -label(i)
                cMatrix(1 + i, i) = -1
                cMatrix(NumberOfRows + 1 + i, i) = 1

            Next

            Dim xVectorC As Extreme.Mathematics.Vector
            Dim xMatrixC As Extreme.Mathematics.Matrix

            xVectorC = Extreme.Mathematics.Vector.Create(bVector)
            xMatrixC = Extreme.Mathematics.Matrix.Create(cMatrix)

            Dim optimizer As Extreme.Mathematics.Optimization.QuadraticProgram
            ' The last argument, 1, goes with the single label-balance row placed first in the
            ' constraint matrix.
            optimizer = New Extreme.Mathematics.Optimization.QuadraticProgram(VectorC, MatrixB, xMatrixC, xVectorC, 1)
            optimizer.ExtremumType = Extreme.Mathematics.Optimization.ExtremumType.Minimum


            Dim Solution As Extreme.Mathematics.Vector = CType(optimizer.Solve(),
            Extreme.Mathematics.Vector)

            ' When the solver does not report Solved, the status name is returned as the cell
            ' result instead of a report.
            If optimizer.Status <> Extreme.Mathematics.Optimization.OptimizationModelStatus.Solved Then
                Return (optimizer.Status).ToString()
            End If


            Dim Output_lagrange_array As Array = SAFEExtreme.xFromVectorTo1d(Solution)
            Dim NumberOfSupportVectors As Integer
            Dim index As Integer

            ' Any multiplier above 1e-9 counts as a support vector. The same threshold is used
            ' again below, so the count and the filled rows match.
            For index = 0 To NumberOfRows - 1
                If Output_lagrange_array(index) > 10 ^ (-9) Then
                    NumberOfSupportVectors = NumberOfSupportVectors + 1
                End If
            Next

            ' The three report columns are the label "Support k", the multiplier, and the 1-based
            ' observation number.
            Dim SupportVectors(NumberOfSupportVectors - 1, 2) As Object
            Dim SupportVectorParameters(NumberOfSupportVectors - 1) As Object
            Dim SupportVectorIndexNumber(NumberOfSupportVectors - 1) As Object

            Dim SVNindex As Integer

            SVNindex = 0
            For index = 0 To NumberOfRows - 1
                If Output_lagrange_array(index) > 10 ^ (-9) Then
                    SupportVectors(SVNindex, 0) = "Support " & SVNindex + 1
                    SupportVectors(SVNindex, 1) = Output_lagrange_array(index)
                    SupportVectors(SVNindex, 2) = index + 1
                    SupportVectorParameters(SVNindex) = Output_lagrange_array(index)
                    SupportVectorIndexNumber(SVNindex) = index + 1
                    SVNindex = SVNindex + 1
                End If
            Next

            ' Passes the full multiplier array, not only the support-vector subset, so the kernel
            ' sums line up with every row of the kernel matrix.
            Dim Intercept As Double = sMachineLearning_SupportVectorMachine_Intercept(label, Output_lagrange_array, xKernelMatrix)
            Dim Predicted As Double() = CType(sMachineLearning_SupportVectorMachine_PredictedInSample(label, Output_lagrange_array, xKernelMatrix, Intercept), Double())

            ' Recodes the labels to 1 for the +1 class and 0 otherwise, the form the sigmoid fit
            ' expects.
            Dim LabelPositive(NumberOfRows - 1) As Double
            For i As Integer = 0 To NumberOfRows - 1
                If label(i) = 1 Then
                    LabelPositive(i) = 1
                Else
                    LabelPositive(i) = 0
                End If
            Next
            Dim ParPAB = sMachineLearning_SupportVectorMachine_GetProbability(Predicted, LabelPositive)


            Dim PredictedSigns(NumberOfRows - 1) As Double

            For i As Integer = 0 To NumberOfRows - 1
                ' A score of exactly 0 is classed as +1, the same rule the Classification mode of
                ' Predicted applies.
                If Predicted(i) >= 0 Then
                    PredictedSigns(i) = 1
                Else
                    PredictedSigns(i) = -1
                End If
            Next

            Dim OverallError As Double = 0

            Dim PositiveError As Double = 0
            Dim NegativeError As Double = 0
            Dim NumberOfPositives As Double = 0
            Dim NumberOfNegatives As Double = 0

            ' Only labels equal to 1 or −1 are counted, so rows with any other label add to
            ' neither class nor to the errors, but they still count in NumberOfRows.
            For i As Integer = 0 To NumberOfRows - 1
                If label(i) = 1 Then
                    NumberOfPositives += 1
                    If PredictedSigns(i) = -1 Then
                        PositiveError += 1
                        OverallError += 1
                    End If
                End If
                If label(i) = -1 Then
                    NumberOfNegatives += 1
                    If PredictedSigns(i) = 1 Then
                        NegativeError += 1
                        OverallError += 1
                    End If
                End If
            Next
            ' Each rate is errors divided by that class's count. If a class has no rows, the
            ' division is 0/0 and gives NaN in Double arithmetic.
            OverallError = OverallError / NumberOfRows
            PositiveError = PositiveError / NumberOfPositives
            NegativeError = NegativeError / NumberOfNegatives

            Dim xTitlesHor = New Object(5, 4) {}

            xTitlesHor(0, 0) = "Model:"
            xTitlesHor(1, 0) = "Dependent Variable:"

            xTitlesHor(2, 0) = "Kernel:"
            xTitlesHor(3, 0) = "Error Penalty:"
            xTitlesHor(4, 0) = "Sample:"

            xTitlesHor(0, 1) = "Support Vector Machine"
            xTitlesHor(1, 1) = VariablesNames(0)

            Dim xxx As String = Nothing

            ' Joins the kernel parameters with commas and closes the list, so KernelName "Poly"
            ' with {2,1} shows as "Poly(2,1)" and no parameters show as "Poly()".
            If KernelVectorOfParameters IsNot Nothing Then
            For xij = 0 To UBound(KernelVectorOfParameters)
                Dim parSep As String
                If xij = UBound(KernelVectorOfParameters) Then
                    parSep = ")"
                Else : parSep = ","
                End If
                xxx = xxx & KernelVectorOfParameters(xij) & parSep
            Next
            Else
                xxx = ")"
            End If

            xTitlesHor(2, 1) = KernelName & "(" & xxx
            xTitlesHor(3, 1) = ParameterPenalty
            xTitlesHor(4, 1) = NumberOfRows

            For xij = 0 To 4
                For xit = 2 To 4
                    xTitlesHor(xij, xit) = ""
                Next
            Next

            xTitlesHor(5, 0) = "========================"
            ' The column 1 rule is as wide as the longer of its title and 21. "Support Vector
            ' Machine" has 22 characters, giving 22 "=" signs.
            xTitlesHor(5, 1) = StrDup(Math.Max(CStr(xTitlesHor(0, 1)).Length, 21), "=")

            xTitlesHor(5, 2) = "================="
            xTitlesHor(5, 3) = "====================="
            xTitlesHor(5, 4) = "====================="

            ' There are NumberOfSupportVectors + 3 rows: the header, the intercept, one row per
            ' support vector, and a closing rule. With 2 support vectors these are rows 0 to 4.
            Dim xOutputHor(NumberOfSupportVectors + 2, 4) As Object

            xOutputHor(NumberOfSupportVectors + 2, 0) = "========================"
            xOutputHor(NumberOfSupportVectors + 2, 1) = StrDup(Math.Max(CStr(xTitlesHor(0, 1)).Length, 21), "=")

            xOutputHor(NumberOfSupportVectors + 2, 2) = "================="
            xOutputHor(NumberOfSupportVectors + 2, 3) = "====================="
            xOutputHor(NumberOfSupportVectors + 2, 4) = "====================="

            xOutputHor(0, 0) = "Parameter"
            xOutputHor(0, 1) = "Value"
            xOutputHor(0, 2) = "Observation Number"
            xOutputHor(0, 3) = ""
            xOutputHor(0, 4) = ""

            xOutputHor(1, 0) = "Intercept"
            xOutputHor(1, 1) = Intercept
            xOutputHor(1, 2) = ""
            xOutputHor(1, 3) = ""
            xOutputHor(1, 4) = ""

            For xit = 0 To NumberOfSupportVectors - 1
                For xij = 0 To 2
                    xOutputHor(xit + 2, xij) = SupportVectors(xit, xij)
                Next
                For xij = 3 To 4
                    xOutputHor(xit + 2, xij) = ""
                Next
            Next

            Dim xOutputHor2(6, 4) As Object

            xOutputHor2(0, 0) = "Overall misclassification rate"
            xOutputHor2(1, 0) = "Number of samples +1 class"
            xOutputHor2(2, 0) = "Misclassification rate +1 class"
            xOutputHor2(3, 0) = "Number of samples -1 class"
            xOutputHor2(4, 0) = "Misclassification rate -1 class"
            xOutputHor2(5, 0) = ""
            xOutputHor2(6, 0) = ""

            xOutputHor2(0, 1) = OverallError
            xOutputHor2(1, 1) = NumberOfPositives
            xOutputHor2(2, 1) = PositiveError
            xOutputHor2(3, 1) = NumberOfNegatives
            xOutputHor2(4, 1) = NegativeError
            xOutputHor2(5, 1) = ""
            xOutputHor2(6, 1) = ""

            xOutputHor2(0, 3) = "Prob. Score +1 class"
            xOutputHor2(1, 3) = "Equation"
            xOutputHor2(2, 3) = "Parameter A"
            xOutputHor2(3, 3) = "Parameter B"
            xOutputHor2(4, 3) = ""
            xOutputHor2(5, 3) = ""
            xOutputHor2(6, 3) = ""

            xOutputHor2(0, 4) = ""
            xOutputHor2(1, 4) = "1/(1+exp(A*Score+B)"
            xOutputHor2(2, 4) = ParPAB(0, 0)
            xOutputHor2(3, 4) = ParPAB(0, 1)
            xOutputHor2(4, 4) = ""
            xOutputHor2(5, 4) = ""
            xOutputHor2(6, 4) = ""

            For xit = 0 To 6
                xOutputHor2(xit, 2) = ""
            Next


            ' Stores the support-vector subset with its 1-based observation numbers. Predicted
            ' expects these same two arrays, paired index by index.
            globalMachineLearning_SupportVectorMachineSupportVectorValues = SupportVectorParameters
            globalMachineLearning_SupportVectorMachineSupportVectorObservationNumber = SupportVectorIndexNumber
            globalMachineLearning_SupportVectorMachineIntercept = Intercept
            globalMachineLearning_SupportVectorMachineKernelName = KernelName
            globalMachineLearning_SupportVectorMachineKernelVectorOfParameters = KernelVectorOfParameters

            ' Stacks the title block, the parameter table and the statistics block into one
            ' five-column array for the sheet.
            Dim xzTits As Object(,) = sMxBindRows(xTitlesHor, xOutputHor, sMissing)

            xzTits = sMxBindRows(xzTits, xOutputHor2, sMissing)

            Return xzTits
        End Function

        ''' <summary>
        ''' Scores each row of ExplanatoryVariablesMatrixForPrediction against the training rows
        ''' with the stored multipliers, intercept and kernel. It returns a one-column array of raw
        ''' scores, or of ±1 classes when Classification is requested.
        ''' </summary>
        Public Shared Function sMachineLearning_SupportVectorMachine_Predicted(ExplanatoryVariablesMatrixForPrediction As Double(,), PredictionType_ScoreOrClassification As Object, ResponseVariableVector As Double(), ExplanatoryVariablesMatrix As Double(,), SupportVectorValues As Object(), SupportVectorObservationNumber As Object(), Intercept As Double, KernelName As String, Optional KernelVectorOfParameters As Double() = Nothing)
            ' Despite the variable's name, this is the last row index of the training matrix,
            ' because the kernel sum runs over training rows.
            Dim NumberOfColumns As Integer = UBound(ExplanatoryVariablesMatrix, 1)
            Dim NumberOfRows As Integer = UBound(ExplanatoryVariablesMatrixForPrediction, 1)
            Dim NumberOfSupportVectors As Integer

            Dim xMatrix1 = Extreme.Mathematics.Matrix.Create(ExplanatoryVariablesMatrix)
            ' Builds a dense multiplier array with one slot per training row. Rows that are not
            ' support vectors keep 0 and so drop out of the sum.
            Dim Parameters(NumberOfColumns) As Double

            NumberOfSupportVectors = UBound(SupportVectorValues)
            For rowIndex As Integer = 0 To NumberOfSupportVectors
                ' Observation numbers are 1-based, so observation 5 fills slot 4. Each one must
                ' point inside the training matrix.
                Parameters(SupportVectorObservationNumber(rowIndex) - 1) = SupportVectorValues(rowIndex)
            Next rowIndex

            Dim xPredictionMatrix1 = Extreme.Mathematics.Matrix.Create(ExplanatoryVariablesMatrixForPrediction)

            Dim Predicted(NumberOfRows, 0) As Object

            Dim KernelVector() As Double
            Dim sum As Double
            sum = 0

            Dim IntercP As Double = Intercept

            For rowIndex As Integer = 0 To NumberOfRows
                sum = 0
                ' Returns one kernel value for each training row, computed between the current
                ' prediction row and that training row.
                KernelVector = SAFEExtreme.xMachineLearning_ComputeKernelVector(xPredictionMatrix1.GetRow(rowIndex), xMatrix1, KernelName, KernelVectorOfParameters)

                For columnIndex As Integer = 0 To NumberOfColumns
                    ' Computes the same Σ K·y·α − b form as the in-sample score, so for a training
                    ' row this reproduces its fitted value.
                    sum = sum + KernelVector(columnIndex) * ResponseVariableVector(columnIndex) * Parameters(columnIndex)
                Next columnIndex
                Predicted(rowIndex, 0) = sum - IntercP
            Next

            ' The comparison ignores case. Any other value leaves the raw scores, and a score of 0
            ' becomes class +1.
            If UCase(PredictionType_ScoreOrClassification) = UCase("Classification") Then
                For rowIndex As Integer = 0 To NumberOfRows
                    If Predicted(rowIndex, 0) >= 0 Then
                        Predicted(rowIndex, 0) = 1
                    Else
                        Predicted(rowIndex, 0) = -1
                    End If
                Next rowIndex
            End If
            Return Predicted
        End Function

    End Class


End Class
