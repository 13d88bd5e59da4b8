Imports AddinExpress.MSO
Imports Microsoft.Office.Core
Imports System.Windows.Forms
Imports AddinExpress.XL
Imports Microsoft.Office.Interop
Imports System.Drawing

Partial Public Class XLLModule1
    Inherits ADXXLLModule
    Friend Partial Class XLLContainer
#Region "Linear Algebra Library"
#Region "Decompositions"
#Region "Eigen Decomposition"
        '    '----
        Public Shared Function sMxDecompositionEigen(ByVal Matrix As Object(,), Optional ByVal LV_L_V As Object = sMissing) As Object
            ' Returns eigenvalues, eigenvectors or both, chosen by the LV_L_V mode.
            Dim A As Object(,) = Nothing
            ' Ar holds the real eigenvalues as a one-column Object array, so UBound(Ar) + 1 is the
            ' eigenvalue count and sets the height of the "L" label column.
            Dim Ar As Object(,) = Nothing
            Dim mxAr As Extreme.Mathematics.LinearAlgebra.DenseMatrix
            Dim eigenv As Extreme.Mathematics.LinearAlgebra.EigenvalueDecomposition
            Dim M As Extreme.Mathematics.LinearAlgebra.DenseMatrix
            '-
            mxAr = SAFEExtreme.xToDenseMatrix(Matrix)
            ' The decomposition is computed once, before the mode is read. Every mode therefore
            ' pays for the full decomposition, even "L", which uses only the eigenvalues.
            eigenv = mxAr.GetEigenvalueDecomposition(True)
            ' Omitting the mode selects "LV". UCase makes "l", "v" and "lv" behave like their
            ' upper-case forms.
            If sIsMissing(LV_L_V) Then LV_L_V = "LV"
            ' After this line, any value other than "LV", "L" or "V" matches no Case below, and
            ' the function returns Nothing.
            LV_L_V = UCase(LV_L_V)
            '-
            Select Case LV_L_V
                ' The result is laid out side by side as a column of "L" labels, the eigenvalue
                ' column, a column of "V" labels, then the eigenvector columns. For a 3 x 3 input
                ' that is 3 rows by 1 + 1 + 1 + 3 = 6 columns.
                Case "LV"
                    ' Only the real parts of the eigenvalues are returned.
                    Ar = SAFEExtreme.xFromVector(eigenv.RealEigenvalues.ToDenseVector)
                    ' M.RowCount sets the height of the "V" label column, so each label sits
                    ' beside one eigenvector row. For a square input this equals the eigenvalue
                    ' count, so all four blocks have the same height.
                    M = eigenv.RealEigenvectors.ToDenseMatrix
                    '---
                    A = sMxBindCols( _
                        sMxBindCols(sMxRepeat("L", UBound(Ar) + 1, sMissing), Ar, sMissing), _
                        sMxBindCols(sMxRepeat("V", M.RowCount, sMissing), SAFEExtreme.xFromDenseMatrix(M), sMissing), _
                        sMissing)
                           '-----------------------------------
                Case "L"
                    ' Returns the eigenvalue column alone, with no label columns. A 3 x 3 input
                    ' gives a 3 x 1 result.
                    A = SAFEExtreme.xFromVector(eigenv.RealEigenvalues.ToDenseVector)
                Case "V"
                    ' Returns the eigenvector matrix without labels. It comes from the same
                    ' decomposition as the "LV" case, so it has the same layout as that case's
                    ' right-hand block.
                    M = eigenv.RealEigenvectors.ToDenseMatrix
                    A = SAFEExtreme.xFromDenseMatrix(M)
                    '-----------------------------------
            End Select
            ' A is still Nothing here when the mode matched none of the three cases.
            Return A
        End Function
        '-------------
        Public Shared Function sMxIsPositiveDefinite(ByVal Matrix As Object(,)) As Object
            Dim mxAr As Extreme.Mathematics.LinearAlgebra.DenseMatrix
            Dim eigenv As Extreme.Mathematics.LinearAlgebra.EigenvalueDecomposition
            '-
            mxAr = SAFEExtreme.xToDenseMatrix(Matrix)
            ' Uses the same decomposition call as sMxDecompositionEigen. The answer comes only
            ' from the signs of the real eigenvalues.
            eigenv = mxAr.GetEigenvalueDecomposition(True)
            '----------
            Dim Ar(,) As Object = Nothing
            ' Ar is a single column, one row per eigenvalue, so only column 0 is read below.
            Ar = SAFEExtreme.xFromVector(eigenv.RealEigenvalues.ToDenseVector)
            ' The loop stops at the first eigenvalue that fails. For eigenvalues 1, 3 and 0 it
            ' returns False on the third.
            For i As Integer = 0 To UBound(Ar)
                ' A negative or zero real eigenvalue fails the test. Imaginary parts are not
                ' looked at.
                If Ar(i, 0) <= 0 Then Return False
            Next
            ' Reached only when every real eigenvalue is above zero. For example, eigenvalues 1
            ' and 3 give True.
            Return True

        End Function
#End Region
#Region "Covariance"
        ''' <summary>
        ''' Variables are columns by default. ByCol = False transposes the input so each row becomes
        ''' a variable. The result is square, with one row and one column per variable, so a 10 x 3
        ''' range by column gives 3 x 3.
        ''' </summary>
        Public Shared Function sMxCovariance(ByVal Matrix As Object(,), Optional ByVal ByCol As Object = sMissing) As Object
            Dim A(,) As Object
            Dim Ar As Extreme.Mathematics.LinearAlgebra.DenseMatrix = Nothing
            Dim rCov As Extreme.Mathematics.LinearAlgebra.SymmetricMatrix
            '-
            If Not sIsMissing(ByCol) AndAlso ByCol = False Then
                ' After the transpose, each original row is one column of Ar, and the covariance
                ' routine reads it as one variable.
                Ar = SAFEExtreme.xToDenseMatrix(Transpose(Matrix))
            Else
                Ar = SAFEExtreme.xToDenseMatrix(Matrix)
            End If
            rCov = Extreme.Statistics.Stats.CovarianceMatrix(Ar)
            ' The symmetric result is converted back into a full Object array, so both triangles
            ' are filled for the worksheet.
            A = SAFEExtreme.xFromSymmetricMatrix(rCov)
            Return A
        End Function
#End Region
#Region "Correlation"
        ''' <summary>
        ''' Orients the data the same way as sMxCovariance. Entries are correlations between pairs
        ''' of variables, so a 10 x 3 range by column again gives a 3 x 3 result.
        ''' </summary>
        Public Shared Function sMxCorrelation(ByVal Matrix As Object(,), Optional ByVal ByCol As Object = sMissing) As Object
            Dim A(,) As Object
            Dim Ar As Extreme.Mathematics.LinearAlgebra.DenseMatrix = Nothing
            Dim rCor As Extreme.Mathematics.LinearAlgebra.SymmetricMatrix
            '-
            If Not sIsMissing(ByCol) AndAlso ByCol = False Then
                Ar = SAFEExtreme.xToDenseMatrix(Transpose(Matrix))
            Else
                Ar = SAFEExtreme.xToDenseMatrix(Matrix)
            End If
            ' Each entry is a correlation coefficient between -1 and 1 for one pair of variables.
            rCor = Extreme.Statistics.Stats.CorrelationMatrix(Ar)
            A = SAFEExtreme.xFromSymmetricMatrix(rCor)
            Return A
        End Function
#End Region
#Region "Correlation p-values"
        ''' <summary>
        ''' Builds a square matrix of the same size as sMxCorrelation's output. Each lower-triangle
        ''' cell holds the two-tailed p-value for the hypothesis that that pair's correlation is
        ''' zero.
        ''' </summary>
        Public Shared Function sMxCorrelationPValues(ByVal Matrix As Object(,), Optional ByVal ByCol As Object = sMissing) As Object
            Dim A(,) As Object
            '-
            Dim N As Integer
            ' The correlations use the same ByCol, so Mxcorr and N below describe the same
            ' orientation.
            Dim Mxcorr(,) As Object = sMxCorrelation(Matrix, ByCol)
            ' The t distribution is built once and reused for every pair, because N, and so the
            ' degrees of freedom, is the same for all pairs.
            Dim studentT As Extreme.Statistics.Distributions.StudentTDistribution
            N = 0
            ' N counts observations per variable. That is the columns when variables are rows, and
            ' the rows otherwise.
            If Not sIsMissing(ByCol) AndAlso ByCol = False Then
                ' This counts the original, untransposed range. A 3 x 20 range read by row gives N
                ' = 20 and 18 degrees of freedom.
                N = UBound(Matrix, 2) + 1
            Else
                ' By column, rows are observations, so a 20 x 3 range also gives N = 20.
                N = UBound(Matrix, 1) + 1
            End If

            ' The test has N - 2 degrees of freedom, so at least 3 observations are needed.
            studentT = New Extreme.Statistics.Distributions.StudentTDistribution(N - 2)
            ' The correlation matrix is square, so nRows and nColumns are the same upper bound.
            Dim nRows As Integer = UBound(Mxcorr, 1)
            Dim nColumns As Integer = UBound(Mxcorr, 2)
            ReDim A(nRows, nColumns)
            For i As Integer = 0 To nRows
                For j As Integer = 0 To nColumns
                    ' Only the strictly lower triangle gets p-values. The diagonal and the
                    ' mirror-image upper triangle are filled with "*".
                    If j >= i Then
                        A(i, j) = "*"
                    Else
                        ' t = r / sqrt((1 - r^2) / (N - 2)). For example, r = 0.5 and N = 10 give
                        ' sqrt(0.75 / 8) = 0.306 and t = 1.633.
                        A(i, j) = studentT.TwoTailedProbability(Mxcorr(i, j) / ((1 - Mxcorr(i, j) ^ 2) / (N - 2)) ^ 0.5)
                    End If
                Next
            Next
            ' The returned matrix mixes the text "*" and numbers. Continuing the example, t =
            ' 1.633 with 8 degrees of freedom gives a p-value of about 0.14.
            Return A
        End Function
#End Region
#Region "Mean"
        ''' <summary>
        ''' Averages each column, or each row when ByCol = False, by summing in a loop. It does not
        ''' use a library routine.
        ''' </summary>
        Public Shared Function sMxMean(ByVal Matrix As Object(,), Optional ByVal ByCol As Object = sMissing) As Object
            Dim A(,) As Object
            Dim nColumns As Integer
            ' Sums is Double, so each Object cell is converted to a number as it is added. Cells
            ' that cannot convert make the addition fail.
            Dim Sums(,) As Double
            Dim nRows As Integer
            ' Transposing lets the by-row case reuse the column loops. The result is transposed
            ' back at the end, so by-row means come out as one column.
            If Not sIsMissing(ByCol) AndAlso ByCol = False Then
                Matrix = Transpose(Matrix)
            End If

            ' These are upper bounds, not counts. That is why the divisor below adds one.
            nColumns = UBound(Matrix, 2)
            nRows = UBound(Matrix, 1)
            ' A is one row with one mean per column of the possibly transposed input.
            ReDim A(0, nColumns)
            ReDim Sums(0, nColumns)

            ' Seeding the sums with row 0 means the input must have at least one row.
            For j As Integer = 0 To nColumns
                Sums(0, j) = Matrix(0, j)
            Next

            ' Starts at 1 because row 0 already seeded the sums. A one-row input skips this loop,
            ' and each mean equals that row's value.
            For i As Integer = 1 To nRows

                For j As Integer = 0 To nColumns
                    Sums(0, j) += Matrix(i, j)
                Next

            Next

            For j As Integer = 0 To nColumns
                ' nRows is the last index, so nRows + 1 is the row count. For example, 2, 4 and 9
                ' sum to 15 and give 5.
                A(0, j) = Sums(0, j) / (nRows + 1)
            Next

            If Not sIsMissing(ByCol) AndAlso ByCol = False Then
                ' Transposing the 1 x k row of means gives a k x 1 column, one mean per original
                ' row.
                Return Transpose(A)
            Else
                Return A
            End If

        End Function
#End Region
#Region "Percentile"
        ''' <summary>
        ''' Percentile is a fraction of 1, as the scaling below shows. Orientation follows the same
        ''' ByCol rule as sMxMean, with one result per column or per row.
        ''' </summary>
        Public Shared Function sMxPercentile(ByVal Matrix As Object(,), ByVal Percentile As Double, Optional ByVal ByCol As Object = sMissing) As Object
            Dim A(,) As Double
            Dim rVar As Extreme.Statistics.NumericalVariable
            Dim nColumns As Integer
            '---
            If Not sIsMissing(ByCol) AndAlso ByCol = False Then
                Matrix = Transpose(Matrix)
            End If
            ' After the optional transpose, each column is one variable, whichever orientation was
            ' asked for.
            nColumns = UBound(Matrix, 2)
            ReDim A(0, nColumns)
            ' sMxGetCol is 1-based, so column i of the array is fetched as i + 1 and turned into a
            ' NumericalVariable.
            For i As Integer = 0 To nColumns
                ' sMxGetCol takes a 1-based column number, hence i + 1.
                rVar = SAFEExtreme.xToNumericalVariable(sMxGetCol(Matrix, i + 1))
                ' Percentile is given as a fraction and scaled for GetPercentile, so 0.25 becomes
                ' 25.
                A(0, i) = rVar.GetPercentile(Percentile * 100)
            Next
            ' Puts per-row results back into a single column, as in sMxMean.
            If Not sIsMissing(ByCol) AndAlso ByCol = False Then
                Return Transpose(A)
            Else
                Return A
            End If
        End Function
#End Region
#End Region
#Region "Statistics"
#Region "Count"
        ''' <summary>
        ''' For example, a 4 x 3 range gives 12.
        ''' </summary>
        Public Shared Function sMxCount(ByVal Matrix As Object(,)) As Object
            Dim i As Integer
            ' Counts cells from the range dimensions alone, whatever the cells hold.
            Dim nColumns As Integer = UBound(Matrix, 2) + 1
            Dim nRows As Integer = UBound(Matrix, 1) + 1
            i = nRows * nColumns
            Return i
        End Function
#End Region
#Region "Maximum"
        ''' <summary>
        ''' Applies the per-column NumericalVariable pattern from sMxPercentile. A 5 x 2 range gives
        ''' a 1 x 2 row of maxima by column, or a 5 x 1 column of maxima by row.
        ''' </summary>
        Public Shared Function sMxMaximum(ByVal Matrix As Object(,), Optional ByVal ByCol As Object = sMissing) As Object
            Dim A(,) As Double
            Dim rVar As Extreme.Statistics.NumericalVariable
            Dim nColumns As Integer
            '---
            If Not sIsMissing(ByCol) AndAlso ByCol = False Then
                Matrix = Transpose(Matrix)
            End If
            nColumns = UBound(Matrix, 2)
            ReDim A(0, nColumns)
            For i As Integer = 0 To nColumns

                rVar = SAFEExtreme.xToNumericalVariable(sMxGetCol(Matrix, i + 1))
                A(0, i) = rVar.Maximum
            Next
            If Not sIsMissing(ByCol) AndAlso ByCol = False Then
                Return Transpose(A)
            Else
                Return A
            End If
        End Function
#End Region
#Region "Minimum"
        ''' <summary>
        ''' Same shape and orientation rules as sMxMaximum, but the smallest value of each column or
        ''' row is returned.
        ''' </summary>
        Public Shared Function sMxMinimum(ByVal Matrix As Object(,), Optional ByVal ByCol As Object = sMissing) As Object
            Dim A(,) As Double
            Dim rVar As Extreme.Statistics.NumericalVariable
            Dim nColumns As Integer
            '---
            If Not sIsMissing(ByCol) AndAlso ByCol = False Then
                Matrix = Transpose(Matrix)
            End If
            nColumns = UBound(Matrix, 2)
            ReDim A(0, nColumns)
            For i As Integer = 0 To nColumns

                rVar = SAFEExtreme.xToNumericalVariable(sMxGetCol(Matrix, i + 1))
                A(0, i) = rVar.Minimum
            Next
            If Not sIsMissing(ByCol) AndAlso ByCol = False Then
                Return Transpose(A)
            Else
                Return A
            End If
        End Function
#End Region
#Region "StandardDeviationPopulation"
        ''' <summary>
        ''' Population standard deviation per column or row. For 1, 2 and 3 it gives sqrt(2/3),
        ''' about 0.816, where sMxStandardDeviation gives 1.
        ''' </summary>
        Public Shared Function sMxStandardDeviationPopulation(ByVal Matrix As Object(,), Optional ByVal ByCol As Object = sMissing) As Object
            Dim A(,) As Double
            Dim rVar As Extreme.Statistics.NumericalVariable
            Dim nColumns As Integer
            '---
            If Not sIsMissing(ByCol) AndAlso ByCol = False Then
                Matrix = Transpose(Matrix)
            End If
            nColumns = UBound(Matrix, 2)
            ReDim A(0, nColumns)
            For i As Integer = 0 To nColumns

                rVar = SAFEExtreme.xToNumericalVariable(sMxGetCol(Matrix, i + 1))
                ' The Population statistics divide by n, the others by n - 1.
                A(0, i) = Extreme.Statistics.Stats.PopulationStandardDeviation(rVar)
            Next
            If Not sIsMissing(ByCol) AndAlso ByCol = False Then
                Return Transpose(A)
            Else
                Return A
            End If
        End Function
#End Region
#Region "VariancePopulation"
        ''' <summary>
        ''' Population variance per column or row. For 1, 2 and 3 this is 2/3, the square of
        ''' sMxStandardDeviationPopulation's 0.816.
        ''' </summary>
        Public Shared Function sMxVariancePopulation(ByVal Matrix As Object(,), Optional ByVal ByCol As Object = sMissing) As Object
            Dim A(,) As Double
            Dim rVar As Extreme.Statistics.NumericalVariable
            Dim nColumns As Integer
            '---
            If Not sIsMissing(ByCol) AndAlso ByCol = False Then
                Matrix = Transpose(Matrix)
            End If
            nColumns = UBound(Matrix, 2)
            ReDim A(0, nColumns)
            For i As Integer = 0 To nColumns

                rVar = SAFEExtreme.xToNumericalVariable(sMxGetCol(Matrix, i + 1))
                A(0, i) = Extreme.Statistics.Stats.PopulationVariance(rVar)
            Next
            If Not sIsMissing(ByCol) AndAlso ByCol = False Then
                Return Transpose(A)
            Else
                Return A
            End If
        End Function
#End Region
#Region "StandardDeviation"
        ''' <summary>
        ''' Sample standard deviation per column or row. For 1, 2 and 3 it gives 1, the square root
        ''' of sMxVariance's result.
        ''' </summary>
        Public Shared Function sMxStandardDeviation(ByVal Matrix As Object(,), Optional ByVal ByCol As Object = sMissing) As Object
            Dim A(,) As Double
            Dim rVar As Extreme.Statistics.NumericalVariable
            Dim nColumns As Integer
            '---
            If Not sIsMissing(ByCol) AndAlso ByCol = False Then
                Matrix = Transpose(Matrix)
            End If
            nColumns = UBound(Matrix, 2)
            ReDim A(0, nColumns)
            For i As Integer = 0 To nColumns

                rVar = SAFEExtreme.xToNumericalVariable(sMxGetCol(Matrix, i + 1))
                A(0, i) = Extreme.Statistics.Stats.StandardDeviation(rVar)
            Next
            If Not sIsMissing(ByCol) AndAlso ByCol = False Then
                Return Transpose(A)
            Else
                Return A
            End If
        End Function
#End Region
#Region "Variance"
        Public Shared Function sMxVariance(ByVal Matrix As Object(,), Optional ByVal ByCol As Object = sMissing) As Object
            Dim A(,) As Double
            Dim rVar As Extreme.Statistics.NumericalVariable
            Dim nColumns As Integer
            '---
            If Not sIsMissing(ByCol) AndAlso ByCol = False Then
                Matrix = Transpose(Matrix)
            End If
            nColumns = UBound(Matrix, 2)
            ReDim A(0, nColumns)
            For i As Integer = 0 To nColumns

                rVar = SAFEExtreme.xToNumericalVariable(sMxGetCol(Matrix, i + 1))
                ' Sample variance. For 1, 2 and 3 it gives 1, where sMxVariancePopulation gives
                ' 2/3.
                A(0, i) = Extreme.Statistics.Stats.Variance(rVar)
            Next
            If Not sIsMissing(ByCol) AndAlso ByCol = False Then
                Return Transpose(A)
            Else
                Return A
            End If
        End Function
#End Region
#Region "Skewness"
        ''' <summary>
        ''' Sample skewness per column or row. Values placed symmetrically about their mean, such as
        ''' 1, 2 and 3, give 0.
        ''' </summary>
        Public Shared Function sMxSkewness(ByVal Matrix As Object(,), Optional ByVal ByCol As Object = sMissing) As Object
            Dim A(,) As Double
            Dim rVar As Extreme.Statistics.NumericalVariable
            Dim nColumns As Integer
            '---
            If Not sIsMissing(ByCol) AndAlso ByCol = False Then
                Matrix = Transpose(Matrix)
            End If
            nColumns = UBound(Matrix, 2)
            ReDim A(0, nColumns)
            For i As Integer = 0 To nColumns

                rVar = SAFEExtreme.xToNumericalVariable(sMxGetCol(Matrix, i + 1))
                A(0, i) = Extreme.Statistics.Stats.Skewness(rVar)
            Next
            If Not sIsMissing(ByCol) AndAlso ByCol = False Then
                Return Transpose(A)
            Else
                Return A
            End If
        End Function
#End Region
#Region "SkewnessPopulation"
        ''' <summary>
        ''' Population form of sMxSkewness, with the same layout. Symmetric data such as 1, 2 and 3
        ''' still gives 0.
        ''' </summary>
        Public Shared Function sMxSkewnessPopulation(ByVal Matrix As Object(,), Optional ByVal ByCol As Object = sMissing) As Object
            Dim A(,) As Double
            Dim rVar As Extreme.Statistics.NumericalVariable
            Dim nColumns As Integer
            '---
            If Not sIsMissing(ByCol) AndAlso ByCol = False Then
                Matrix = Transpose(Matrix)
            End If
            nColumns = UBound(Matrix, 2)
            ReDim A(0, nColumns)
            For i As Integer = 0 To nColumns

                rVar = SAFEExtreme.xToNumericalVariable(sMxGetCol(Matrix, i + 1))
                A(0, i) = Extreme.Statistics.Stats.PopulationSkewness(rVar)
            Next
            If Not sIsMissing(ByCol) AndAlso ByCol = False Then
                Return Transpose(A)
            Else
                Return A
            End If
        End Function
#End Region
#Region "Kurtosis"
        ''' <summary>
        ''' Sample kurtosis per column or row, with the same transpose-in and transpose-out handling
        ''' as the other statistics.
        ''' </summary>
        Public Shared Function sMxKurtosis(ByVal Matrix As Object(,), Optional ByVal ByCol As Object = sMissing) As Object
            Dim A(,) As Double
            Dim rVar As Extreme.Statistics.NumericalVariable
            Dim nColumns As Integer
            '---
            If Not sIsMissing(ByCol) AndAlso ByCol = False Then
                Matrix = Transpose(Matrix)
            End If
            nColumns = UBound(Matrix, 2)
            ReDim A(0, nColumns)
            For i As Integer = 0 To nColumns

                rVar = SAFEExtreme.xToNumericalVariable(sMxGetCol(Matrix, i + 1))
                A(0, i) = Extreme.Statistics.Stats.Kurtosis(rVar)
            Next
            If Not sIsMissing(ByCol) AndAlso ByCol = False Then
                Return Transpose(A)
            Else
                Return A
            End If
        End Function
#End Region
#Region "KurtosisPopulation"
        ''' <summary>
        ''' Population form of sMxKurtosis. It keeps the same per-column loop and output shape.
        ''' </summary>
        Public Shared Function sMxKurtosisPopulation(ByVal Matrix As Object(,), Optional ByVal ByCol As Object = sMissing) As Object
            Dim A(,) As Double
            Dim rVar As Extreme.Statistics.NumericalVariable
            Dim nColumns As Integer
            '---
            If Not sIsMissing(ByCol) AndAlso ByCol = False Then
                Matrix = Transpose(Matrix)
            End If
            nColumns = UBound(Matrix, 2)
            ReDim A(0, nColumns)
            For i As Integer = 0 To nColumns

                rVar = SAFEExtreme.xToNumericalVariable(sMxGetCol(Matrix, i + 1))
                A(0, i) = Extreme.Statistics.Stats.PopulationKurtosis(rVar)
            Next
            If Not sIsMissing(ByCol) AndAlso ByCol = False Then
                Return Transpose(A)
            Else
                Return A
            End If
        End Function
#End Region
#Region "GetChange"
        ''' <summary>
        ''' Computes first differences down each column by default. With ByCol = False the input is
        ''' transposed so the same loop works along rows. An n x k input gives (n - 1) x k by
        ''' column, or n x (k - 1) by row.
        ''' </summary>
        Public Shared Function sMxGetChange(ByVal Matrix As Object(,), Optional ByVal ByCol As Object = sMissing) As Object
            Dim A(,) As Object = Nothing
            Dim nRows As Integer
            Dim nCols As Integer

            If Not sIsMissing(ByCol) AndAlso ByCol = False Then
                Matrix = Transpose(Matrix)
            End If

            nRows = UBound(Matrix, 1)
            nCols = UBound(Matrix, 2)
            ' The result has one row fewer than the input, because the first row has no
            ' predecessor.
            ReDim A(nRows - 1, nCols)

            ' Starts at 1 so that every row is paired with the row above it. Output row i - 1
            ' holds the change into input row i.
            For i As Integer = 1 To nRows

                For j As Integer = 0 To nCols
                    ' Each output row is a row minus the row before it, so 10, 12 and 9 give 2 and
                    ' -3. With ByCol = False the differences run along each row.
                    A(i - 1, j) = Matrix(i, j) - Matrix(i - 1, j)
                Next
            Next


            ' Transposes back so that the by-row differences lie along rows again, giving one
            ' column fewer than the input.
            If Not sIsMissing(ByCol) AndAlso ByCol = False Then
                Return Transpose(A)
            Else
                Return A
            End If
        End Function
#End Region
#End Region
#End Region
    End Class
End Class
