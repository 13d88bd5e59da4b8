' Spreadsheet functions exposed as shared members of the nested XLLContainer class. They cover
' matrix returns, repair and decomposition of covariance and correlation matrices through
' Extreme.Mathematics and Extreme.Statistics, rendering a matrix as array-constant text, sorting,
' and scalar special functions. The last group reads stored Monte Carlo results from shared arrays
' (SimData, SimSampleSize, SimRangeWidth and the others), each indexed by SimNumber - 1, so
' simulation numbers are 1-based. Optional arguments default to a fixed Long value, and sIsMissing
' is the test used on them throughout.
Imports System.Runtime.InteropServices.Expando
Imports System.Windows.Forms
Imports System.Linq.Expressions
Imports System.Globalization
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Runtime.InteropServices
Imports YahooFinanceAPI
Imports System.Threading.Thread
Imports Newtonsoft.Json
Imports System.Security.Cryptography
Imports Extreme.Mathematics
Imports Extreme.Statistics
Imports AddinExpress.MSO

Partial Public Class XLLModule1
    Inherits AddinExpress.MSO.ADXXLLModule

    Partial Friend Class XLLContainer

        ' Matrix
        ' =====================
        Public Shared Function sMxPercentageChange(ByVal Matrix(,) As Object, Optional ByVal ByCol As Object = 8348712389471288784L) As Object
            'returns percentage change of a matrix by columns 
            Dim sMxReturnsX(,) As Object
            Dim IsByCol As Boolean
            ' Because Not binds looser than =, this reads as Not missing And ByCol = False. The
            ' matrix is transposed only when ByCol is supplied and equals False; by default,
            ' changes are taken from one row to the next within each column.
            IsByCol = Not (sIsMissing(ByCol) OrElse Not ByCol = False)
            If IsByCol Then Matrix = sMxT(Matrix)
            Dim N, M As Integer
            N = UBound(Matrix, 1)
            M = UBound(Matrix, 2)
            ' The result has one row fewer than the input, because row i - 1 of the output
            ' compares input rows i - 1 and i. Its columns match the input's.
            ReDim sMxReturnsX(0 To N - 1, 0 To M)
            For i = 1 To N
                For j = 0 To M
                    ' For example, a column holding 100 then 110 gives (110 - 100) / 100 = 0.1 in
                    ' output row 0.
                    sMxReturnsX(i - 1, j) = (Matrix(i, j) - Matrix(i - 1, j)) / Matrix(i - 1, j)
                Next
            Next
            ' The same test is repeated so that a matrix transposed on entry is transposed back,
            ' keeping the caller's orientation.
            IsByCol = Not (sIsMissing(ByCol) OrElse Not ByCol = False)
            If IsByCol Then
                Return sMxT(sMxReturnsX)
            Else
                Return sMxReturnsX
            End If
        End Function
        ''' <summary>
        ''' Alias that forwards both arguments unchanged, so it shares all of sMxPercentageChange's
        ''' orientation rules.
        ''' </summary>
        Public Shared Function sMxReturnsSimple(ByVal Matrix(,) As Object, Optional ByVal ByCol As Object = 8348712389471288784L) As Object
            'returns percentage change of a matrix by columns 
            Return sMxPercentageChange(Matrix, ByCol)
        End Function
        Public Shared Function sMxExponentialGrowthRate(ByVal Matrix(,) As Object, Optional ByVal ByCol As Object = 8348712389471288784L) As Object
            'returns exponential growth rate of a matrix by columns
            Dim sMxReturnsX(,) As Object
            Dim IsByCol As Boolean
            IsByCol = Not (sIsMissing(ByCol) OrElse Not ByCol = False)
            If IsByCol Then Matrix = sMxT(Matrix)
            Dim N, M As Integer
            N = UBound(Matrix, 1)
            M = UBound(Matrix, 2)
            ReDim sMxReturnsX(0 To N - 1, 0 To M)
            For i = 1 To N
                For j = 0 To M
                    ' Log returns: for 100 then 110 this gives Math.Log(1.1), about 0.0953.
                    ' Summing these values down a column gives the log of last over first.
                    sMxReturnsX(i - 1, j) = Math.Log(Matrix(i, j) / Matrix(i - 1, j))
                Next
            Next
            IsByCol = Not (sIsMissing(ByCol) OrElse Not ByCol = False)
            If IsByCol Then
                Return sMxT(sMxReturnsX)
            Else
                Return sMxReturnsX
            End If
        End Function
        ''' <summary>
        ''' Alias for sMxExponentialGrowthRate with identical arguments and output shape.
        ''' </summary>
        Public Shared Function sMxReturnsCompound(ByVal Matrix(,) As Object, Optional ByVal ByCol As Object = 8348712389471288784L) As Object
            'returns exponential growth rate of a matrix by columns
            Return sMxExponentialGrowthRate(Matrix, ByCol)
        End Function
        Public Shared Function sMxNearestPositiveDefinite(ByVal Matrix(,) As Object) As Object
            'Finds nearest positive definite matrix starting from a repaired correlation matrix.
            'The correlation matrix is rescaled with the diagonal elements of the input matrix.
            Dim xlMatrixNear As Array
            Dim MatrixCorr(,) As Object = CType(Matrix.Clone, Object(,))
            ' Both loops run to UBound(Matrix, 1), so the input is treated as square and only its
            ' first-dimension extent is read.
            For i = 0 To UBound(Matrix, 1)
                ' Each element is divided by the square roots of its two diagonal entries. For
                ' example, diagonal 4 and 9 with cross element 3 gives 3 / (2 * 3) = 0.5.
                For j = 0 To UBound(Matrix, 1)
                    ' A zero diagonal gives a unit diagonal and zero cross elements instead of 0 / 0.
                    MatrixCorr(i, j) = If(Matrix(i, i) > 0 And Matrix(j, j) > 0, Matrix(i, j) / ((Matrix(i, i) ^ 0.5) * (Matrix(j, j) ^ 0.5)), If(i = j, 1, 0))
                Next
            Next
            Dim MatrixSymmetric = xToSymmetricMatrix(MatrixCorr)
            ' A copy rescaled to unit diagonal goes to NearestCorrelationMatrix; the loop
            ' below then scales the result by the input's diagonal.
            Dim cMatrixNear = Stats.NearestCorrelationMatrix(MatrixSymmetric)
            ' Converted back to a 2-D array so the rescaling loop below can index it like the
            ' input.
            xlMatrixNear = xFromSymmetricMatrix(cMatrixNear)
            Dim M = UBound(Matrix, 1)
            'Change CrossElement
            For i = 0 To M
                For j = 0 To M
                    ' This reverses the earlier scaling. A repaired correlation of 0.5 between
                    ' variances 4 and 9 becomes 0.5 * 2 * 3 = 3, and any row or column with a zero
                    ' diagonal comes back as zeros.
                    xlMatrixNear(i, j) = xlMatrixNear(i, j) * (Matrix(i, i) ^ 0.5) * (Matrix(j, j) ^ 0.5)
                Next
            Next
            Return xlMatrixNear
        End Function
        Public Shared Function sMxCorrelationToPositiveDefinite(ByVal CorrelationMatrix(,) As Object) As Object
            'Finds nearest positive definite matrix starting from a repaired correlation matrix
            'The function change cross elements to obtain a matrix that is positive definite.
            'It changes the diagonal elements to 1 to obtain a correlation matrix that is positive definite.
            Dim MatrixSymmetric = xToSymmetricMatrix(CorrelationMatrix)
            ' Unlike sMxNearestPositiveDefinite, the input is not rescaled first, and the result
            ' is not scaled back afterwards, so the caller must already pass a correlation matrix.
            Dim cMatrixNear = Stats.NearestCorrelationMatrix(MatrixSymmetric)
            Return xFromSymmetricMatrix(cMatrixNear)
        End Function
        Public Shared Function sMxDecompositionCholesky(ByVal Matrix(,) As Object) As Object
            'Returns the decomposition of Matrix into its Cholesky factor
            Dim MatrixCholesky(,) As Object
            Dim MatrixDense = xToDenseMatrix(Matrix)
            ' The library computes the Cholesky decomposition, and only its lower-triangular
            ' factor L is kept, where the input equals L times its transpose.
            Dim DecompositionCholesky = MatrixDense.GetCholeskyDecomposition(True)
            Dim FactorCholesky = DecompositionCholesky.LowerTriangularFactor.ToDenseMatrix
            MatrixCholesky = xFromDenseMatrix(FactorCholesky)
            Return MatrixCholesky
        End Function
        Public Shared Function sMxDiagonalize(ByVal Matrix(,) As Object) As Object
            'Returns a square matrix with the values of the vector on its diagonal
            Dim MatrixT(,) As Object
            Dim Col(,) As Object
            Dim N As Integer
            ' The input goes through sIfRowToCol and only column 0 of its result is read, so the
            ' vector's values are taken from that single column.
            Col = sIfRowToCol(Matrix)
            N = UBound(Col, 1)
            ' Only the diagonal is written, so every off-diagonal cell of the new Object array
            ' stays Nothing.
            ReDim MatrixT(0 To N, 0 To N)
            For i = 0 To N
                MatrixT(i, i) = Col(i, 0)
            Next
            Return MatrixT
        End Function
        Public Shared Function sMxGetDiagonal(ByVal Matrix(,) As Object, Optional ByVal ColVector As Object = 8348712389471288784L) As Object
            'Return the diagonal
            Dim DiagonalR(,) As Object
            Dim N As Integer
            ' For a non-square input the diagonal stops at the shorter side. A 3 x 5 matrix
            ' (bounds 2 and 4) yields 3 values.
            N = Math.Min(UBound(Matrix, 1), UBound(Matrix, 2))
            ReDim DiagonalR(0 To N, 0)
            For i = 0 To N
                DiagonalR(i, 0) = Matrix(i, i)
            Next
            ' Passing any value for ColVector transposes the column into a single row; leaving it
            ' out returns the column.
            If Not sIsMissing(ColVector) Then
                Return sMxT(DiagonalR)
            Else
                Return DiagonalR
            End If
        End Function
        Public Shared Function sMxPseudoInverse(ByVal Matrix(,) As Object) As Object
            'Return pseudoinverse of a matrix
            Dim Pinverse(,) As Object
            Dim MatrixDense = xToDenseMatrix(Matrix)
            ' The pseudoinverse is read from the singular value decomposition, so the call also
            ' accepts singular and non-square matrices.
            Dim ResultDense = MatrixDense.GetSingularValueDecomposition
            Pinverse = xFromDenseMatrix(ResultDense.GetPseudoInverse)
            Return Pinverse
        End Function

        Public Shared Function sMxIsSingular(ByVal Matrix(,) As Object) As Object
            'Return true if Matrix is singolar
            Dim MatrixDense = xToDenseMatrix(Matrix)
            ' Returns the library's Boolean answer for the dense copy of the input.
            Return MatrixDense.IsSingular
        End Function

        ''' <summary>
        ''' Builds an Excel array-constant string with column separators between items of a row and
        ''' row separators between rows. For example, with "," and ";" a 2 x 2 matrix of 1, 2, 3 and
        ''' text a gives {1,2;3,"a"}.
        ''' </summary>
        Public Shared Function sMxToString(ByVal Matrix As Object) As Object
            Dim separatorS As String = sExcelOptions_RowArraySeparator()
            Dim separatorD As String = sExcelOptions_ColumnArraySeparator()
            Dim ND As Integer = 0
            Dim NS As Integer = 0
            ' UBound throws for a value that is not an array, or for a missing second dimension,
            ' and each failure leaves its bound at 0, which selects the scalar branch below.
            Try
                ND = UBound(Matrix, 1)
            Catch ex As Exception
            End Try
            Try
                NS = UBound(Matrix, 2)
            Catch ex As Exception
            End Try
            Dim Str = "{"
            If ND = 0 And NS = 0 Then
                ' A 1 x 1 two-dimensional array is reduced to its single cell, so it prints like a
                ' scalar, e.g. {5}.
                If TypeOf Matrix Is Array AndAlso CType(Matrix, Array).Rank = 2 Then Matrix = Matrix(0, 0)
                Try
                    ' Each cell is first tried as a Double and written with invariant culture, so
                    ' decimals always use a dot. If the conversion throws, the Catch writes the
                    ' value's text in double quotes.
                    Dim value As Double = Matrix
                    Str = Str + value.ToString(CultureInfo.InvariantCulture)
                Catch
                    Dim value = Matrix
                    Str = Str + Chr(34) + value.ToString + Chr(34)
                End Try
            End If
            If ND = 0 And NS > 0 Then
                For j = 0 To NS
                    Try
                        Dim value As Double = Matrix(0, j)
                        ' A single row joins its items with the column separator only, and the
                        ' last item gets no trailing separator.
                        If j < NS Then Str = Str + value.ToString(CultureInfo.InvariantCulture) + separatorD
                        If j = NS Then Str = Str + value.ToString(CultureInfo.InvariantCulture)
                    Catch
                        Dim value = Matrix(0, j)
                        If j < NS Then Str = Str + Chr(34) + value.ToString + Chr(34) + separatorD
                        If j = NS Then Str = Str + Chr(34) + value.ToString + Chr(34)
                    End Try
                Next
            End If
            If ND > 0 And NS = 0 Then
                For i = 0 To ND
                    Try
                        Dim value As Double = Matrix(i, 0)
                        If i < ND Then Str = Str + value.ToString(CultureInfo.InvariantCulture) + separatorS
                        If i = ND Then Str = Str + value.ToString(CultureInfo.InvariantCulture)
                    Catch
                        Dim value = Matrix(i, 0)
                        If i < ND Then Str = Str + Chr(34) + value.ToString + Chr(34) + separatorS
                        If i = ND Then Str = Str + Chr(34) + value.ToString + Chr(34)
                    End Try
                Next
            End If
            If ND > 0 And NS > 0 Then
                For i = 0 To ND
                    For j = 0 To NS
                        Try
                            Dim value As Double = Matrix(i, j)
                            ' Inside a row, items are followed by the column separator. The last
                            ' item of each row except the final row is followed by the row
                            ' separator instead.
                            If j < NS Then
                                Str = Str + value.ToString(CultureInfo.InvariantCulture) + separatorD
                            ElseIf i <> ND Then
                                Str = Str + value.ToString(CultureInfo.InvariantCulture) + separatorS
                            Else
                                Str = Str + value.ToString(CultureInfo.InvariantCulture)
                            End If
                        Catch
                            Dim value = Matrix(i, j)
                            If j < NS Then
                                Str = Str + Chr(34) + value.ToString + Chr(34) + separatorD
                            ElseIf i <> ND Then
                                Str = Str + Chr(34) + value.ToString + Chr(34) + separatorS
                            Else
                                Str = Str + Chr(34) + value.ToString + Chr(34)
                            End If
                        End Try
                    Next
                Next
            End If
            Return Str + "}"
        End Function
        ''' <summary>
        ''' The sort key is column Index when ByCol is True, which is also the default. In that case
        ''' whole rows are reordered; otherwise whole columns are reordered by row Index.
        ''' </summary>
        Public Shared Function sMxOrderBy(ByVal Matrix(,) As Object, ByVal Index As Integer, Optional ByVal ByCol As Object = 8348712389471288784L, Optional ByVal Ascending As Object = 8348712389471288784L) As Object
            'Sort columns or rows matrix by values of a specified row or column
            Dim N As Integer = UBound(Matrix, 1)
            Dim M As Integer = UBound(Matrix, 2)
            Dim MatrixSorted(0 To N, 0 To M) As Object
            If sIsMissing(ByCol) Then ByCol = True
            ' Adding Intercept times the position makes equal keys distinct while keeping their
            ' original order. For example, keys 5 and 5 at positions 0 and 1 become 5 and
            ' 5.000000001, so sVecOrder gives them distinct ranks. Keys must be numeric for this
            ' addition.
            Dim Intercept = 0.000000001
            If ByCol = True Then
                Dim Vector() As Object = xFromObject2dTo1d(sMxGetCol(Matrix, Index))
                For i = 0 To UBound(Vector)
                    Vector(i) = Vector(i) + Intercept * i
                Next
                Dim IndexOrdered() As Object
                IndexOrdered = sVecOrder(Vector, Ascending)
                For j = 0 To M
                    For i = 0 To N
                        ' IndexOrdered(i) is used as the 1-based destination of source row i. Row
                        ' i is written to position rank - 1 rather than read from it.
                        Dim k As Integer = IndexOrdered(i) - 1
                        MatrixSorted(k, j) = Matrix(i, j)
                    Next
                Next
            Else
                Dim Vector() As Object = xFromObject2dTo1d(sMxGetRow(Matrix, Index))
                For i = 0 To UBound(Vector)
                    Vector(i) = Vector(i) + Intercept * i
                Next
                Dim IndexOrdered() As Object
                IndexOrdered = sVecOrder(Vector, Ascending)
                For i = 0 To N
                    For j = 0 To M
                        ' Same placement as the row case, with source column j moved to its
                        ' 0-based ranked position k.
                        Dim k As Integer = IndexOrdered(j) - 1
                        MatrixSorted(i, k) = Matrix(i, j)
                    Next
                Next
            End If
            Return MatrixSorted
        End Function

        Public Shared Function sMxHash(ByVal Matrix As Object(,)) As Object
            ' The hash is taken from the sMxToString text, so equal values in the same layout give
            ' equal hashes. The result also depends on Excel's current separator settings.
            Dim hash As Integer = sMxToString(Matrix).GetHashCode
            Return hash
        End Function
        ' Special Functions
        ' =================

        Public Shared Function sRemainder(ByVal divisor As Double, ByVal quotient As Double) As Object
            'Return the remainder of divide operation x mod n 
            Dim x, n As Double
            x = divisor
            n = quotient
            ' Int rounds down toward negative infinity, so the result takes the sign of n. For
            ' example, x = 7, n = 3 gives 7 - 3 * 2 = 1, and x = -7, n = 3 gives -7 - 3 * (-3) =
            ' 2.
            Return x - n * Int(x / n)
        End Function

        ''' <summary>
        ''' This and the following special functions pass their arguments straight to the
        ''' Extreme.Mathematics Special class, adding no checks of their own.
        ''' </summary>
        Public Shared Function sErrorFunction(ByVal x As Double) As Double
            'Returns the error function
            Return Special.Erf(x)
        End Function

        Public Shared Function sComplementaryErrorFunction(ByVal x As Double) As Double
            'Returns the complementary error function
            Return Special.Erfc(x)
        End Function

        Public Shared Function sInverseErrorFunction(ByVal x As Double) As Double
            'Returns the inverse of normal error function
            Return Special.InverseErf(x)
        End Function

        Public Shared Function sInverseComplementaryErrorFunction(ByVal x As Double) As Double
            'Returns the inverse of complementary normal error function
            Return Special.InverseErfc(x)
        End Function

        Public Shared Function sGammaFunction(ByVal x As Double) As Double
            'Return the value of gamma function
            Return Special.Gamma(x)
        End Function
        ''' <summary>
        ''' Unlike its neighbours, this one is evaluated by Excel's GammaLn worksheet function
        ''' through the add-in module's CallWorksheetFunction.
        ''' </summary>
        Public Shared Function sGammaFunctionLn(ByVal x As Double) As Double
            'Return the natural logarithm of the gamma function
            Return _Module.CallWorksheetFunction(ADXExcelWorksheetFunction.adxGammaLn, x)
        End Function
        Public Shared Function sBetaFunction(ByVal a As Double, ByVal b As Double) As Double
            'Return the value of beta function
            Return Special.Beta(a, b)
        End Function

        Public Shared Function sIncompleteBetaFunction(ByVal a As Double, ByVal b As Double, ByVal x As Double) As Double
            'Return the value of incomplete beta function
            Return Special.IncompleteBeta(a, b, x)
        End Function

        Public Shared Function sIncompleteGamma(ByVal a As Double, ByVal x As Double) As Double
            'Return the value of incomplete gamma function
            Return Special.IncompleteGamma(a, x)
        End Function

        ' Simulations
        ' ===========
        Public Shared Function sGetSimulationDataSelectedSample(ByVal SimNumber As Integer, _
                                      ByVal SampleNumber As Integer) As Object
            'Return the Selected Sample of results in Simulation (all cells)
            Dim SelectedSample As Object
            Dim data = Nothing
            Dim Width, Height As Integer
            ' SimData holds one three-dimensional array per simulation, indexed as (row, column,
            ' sample), and both SimNumber and SampleNumber are 1-based.
            data = SimData(SimNumber - 1)
            Width = UBound(data, 1)
            Height = UBound(data, 2)
            ReDim SelectedSample(0 To Width, 0 To Height)
            For i = 0 To Width
                For j = 0 To Height
                    ' The result is the 2-D slice for one sample, with the same row and column
                    ' bounds as the stored data.
                    SelectedSample(i, j) = data(i, j, SampleNumber - 1)
                Next
            Next
            Return SelectedSample
        End Function
        Public Shared Function sGetSimulationRange(ByVal SimNumber As Integer) As Object
            'Return the SimRange of Simulation
            Return SimRangeSource(SimNumber - 1)
        End Function
        Public Shared Function sGetSimulationSheet(ByVal SimNumber As Integer) As Object
            'Return the source sheet of Simulation
            Return SimSheetSource(SimNumber - 1)
        End Function
        Public Shared Function sGetSimulationWorkbook(ByVal SimNumber As Integer) As Object
            'Return the source workbook of Simulation
            Return SimWorkbookSource(SimNumber - 1)
        End Function
        Public Shared Function sGetSimulationTime(ByVal SimNumber As Integer) As Object
            'Return the SimTime of Simulation
            Return SimTime(SimNumber - 1)
        End Function
        Public Shared Function sGetSimulationElapsedTime(ByVal SimNumber As Integer) As Object
            'Return the elapsed time of Simulation
            Return SimElapsedTime(SimNumber - 1)
        End Function

        Public Shared Function sGetSimulationDataSelectedElement(ByVal SimNumber As Integer, _
                                      ByVal RowNumber As Integer, _
                                      ByVal ColNumber As Integer, _
                                      Optional ByVal FromSample As Object = 8348712389471288784L, _
                                      Optional ByVal ToSample As Object = 8348712389471288784L) As Object
            'Return the values of the selected cell in Simulation for the selected samples

            Dim SampleFrom As Integer = 0
            Dim SampleTo As Integer = 0
            Dim Cell As Integer = 0
            ' SampleFrom receives the last 0-based sample index, defaulting to SimSampleSize - 1.
            ' SampleTo receives the first, defaulting to 0.
            If sIsMissing(ToSample) Then
                SampleFrom = SimSampleSize(SimNumber - 1) - 1
            Else
                SampleFrom = ToSample - 1
            End If
            If Not sIsMissing(FromSample) Then
                SampleTo = FromSample - 1
            End If
            ' For example, FromSample 3 and ToSample 5 give indices 2 to 4 and a column of 4 - 2 +
            ' 1 = 3 Doubles, one per sample for the chosen cell.
            Dim RowVector(SampleFrom - SampleTo, 0) As Double
            For i = SampleTo To SampleFrom
                RowVector(Cell, 0) = SimData(SimNumber - 1)(RowNumber - 1, ColNumber - 1, i)
                Cell = Cell + 1
            Next
            Return RowVector
        End Function

        Public Shared Function sGetSimulationDataFullSample(ByVal SimNumber As Integer, _
                                      Optional ByVal FromSample As Object = 8348712389471288784L, _
                                      Optional ByVal ToSample As Object = 8348712389471288784L) As Object
            ' Return the selected samples of results in Simulation (all cells, one row per sample)
            Dim RowVector(,) As Double
            Dim SampleFrom As Integer = 0
            Dim SampleTo As Integer = 0
            Dim Cell As Integer = 0
            Dim Width, Height As Integer
            Dim RowCounter, ColCounter As Integer
            ' Unlike sGetSimulationDataSelectedSample, this function takes its dimensions from
            ' SimRangeWidth and SimRangeHeight instead of from UBound on the stored data.
            Width = SimRangeWidth(SimNumber - 1)
            Height = SimRangeHeight(SimNumber - 1)
            If sIsMissing(ToSample) Then
                SampleFrom = SimSampleSize(SimNumber - 1) - 1
            Else
                SampleFrom = ToSample - 1
            End If
            If Not sIsMissing(FromSample) Then
                SampleTo = FromSample - 1
            End If
            RowCounter = -1
            ' Each selected sample becomes one output row of Width * Height values, with the same
            ' sample-range defaults as sGetSimulationDataSelectedElement.
            ReDim RowVector(SampleFrom - SampleTo, 0 To (Width * Height) - 1)
            For i = SampleTo To SampleFrom
                For j = 1 To Width
                    For k = 1 To Height
                        RowCounter = RowCounter + 1
                        ' The inner loop runs over the first index, so cells are flattened column
                        ' by column. With Width 2 and Height 3, a row holds (0,0), (1,0), (2,0),
                        ' (0,1), (1,1), (2,1).
                        RowVector(Cell, RowCounter) = SimData(SimNumber - 1)(k - 1, j - 1, i)
                    Next
                Next
                Cell = Cell + 1
                ' The column counter is reset for every sample, so each output row starts again at
                ' column 0.
                RowCounter = -1
            Next
            Return RowVector
        End Function

    End Class

End Class
