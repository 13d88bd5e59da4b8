' Adds worksheet functions to the nested container that either substitute values into a text
' expression and let Excel evaluate it, or factor a matrix with the Extreme library. Each
' factoring function follows the same path. SAFEExtreme.xToDenseMatrix turns the incoming cell
' array into a dense matrix, and the library builds the decomposition object. The requested
' factors are then turned back into cell arrays with SAFEExtreme.xFromDenseMatrix. An optional
' selector string, upper-cased before matching, picks the factors, and when all of them are wanted
' each factor gets a label column from sMxRepeat and the pieces are joined with sMxBindCols.
Option Explicit On

Imports System.Runtime.InteropServices
Imports System.Runtime.CompilerServices
Imports AddinExpress.MSO
Imports System.Math
Imports Extreme


Partial Public Class XLLModule1
    Inherits AddinExpress.MSO.ADXXLLModule

#Region "Functions starting with s"
    Partial Friend Class XLLContainer

        ' sEvaluateExpression
        '-------------------------------
        Public Shared Function sEvaluateExpression(ByVal Expression As String, _
        Optional ByVal variable1 As Object = sMissing, Optional ByVal value1 As Object = sMissing, Optional ByVal variable2 As Object = sMissing, Optional ByVal value2 As Object = sMissing, Optional ByVal variable3 As Object = sMissing, Optional ByVal value3 As Object = sMissing, Optional ByVal variable4 As Object = sMissing, Optional ByVal value4 As Object = sMissing, Optional ByVal variable5 As Object = sMissing, Optional ByVal value5 As Object = sMissing, Optional ByVal variable6 As Object = sMissing, Optional ByVal value6 As Object = sMissing, Optional ByVal variable7 As Object = sMissing, Optional ByVal value7 As Object = sMissing, Optional ByVal variable8 As Object = sMissing, Optional ByVal value8 As Object = sMissing, Optional ByVal variable9 As Object = sMissing, Optional ByVal value9 As Object = sMissing, Optional ByVal variable10 As Object = sMissing, Optional ByVal value10 As Object = sMissing) As Object

            ' Counts how many value arguments were supplied; the replace phase below substitutes
            ' only that many leading variable/value pairs, so pairs are expected to be filled from
            ' the first one onward.
            Dim NumberOfArguments As Integer = 0

            Dim it As Integer

            ' Each supplied value is turned into text by sMxToString so it can serve as the
            ' replacement string in the Replace calls below.
            If sIsMissing(value1) = False Then
                value1 = sMxToString(value1)
                NumberOfArguments += 1
            End If
            If sIsMissing(value2) = False Then
                value2 = sMxToString(value2)
                NumberOfArguments += 1
            End If
            If sIsMissing(value3) = False Then
                value3 = sMxToString(value3)
                NumberOfArguments += 1
            End If
            If sIsMissing(value4) = False Then
                value4 = sMxToString(value4)
                NumberOfArguments += 1
            End If
            If sIsMissing(value5) = False Then
                value5 = sMxToString(value5)
                NumberOfArguments += 1
            End If
            If sIsMissing(value6) = False Then
                value6 = sMxToString(value6)
                NumberOfArguments += 1
            End If
            If sIsMissing(value7) = False Then
                value7 = sMxToString(value7)
                NumberOfArguments += 1
            End If
            If sIsMissing(value8) = False Then
                value8 = sMxToString(value8)
                NumberOfArguments += 1
            End If
            If sIsMissing(value9) = False Then
                value9 = sMxToString(value9)
                NumberOfArguments += 1
            End If
            If sIsMissing(value10) = False Then
                value10 = sMxToString(value10)
                NumberOfArguments += 1
            End If

            ' Replace:

            it = 0
            ' Substitutions run in order from pair 1 to pair 10, and each acts on the text already
            ' changed by earlier ones, so a value whose text contains a later variable name is
            ' itself rewritten. Example: "x+y" with x=2 and y=3 gives a count of 2 and the text
            ' "2+3".
            If it < NumberOfArguments Then
                Expression = Expression.Replace(variable1, value1)
                it += 1
            End If
            If it < NumberOfArguments Then
                Expression = Expression.Replace(variable2, value2)
                it += 1
            End If
            If it < NumberOfArguments Then
                Expression = Expression.Replace(variable3, value3)
                it += 1
            End If
            If it < NumberOfArguments Then
                Expression = Expression.Replace(variable4, value4)
                it += 1
            End If
            If it < NumberOfArguments Then
                Expression = Expression.Replace(variable5, value5)
                it += 1
            End If
            If it < NumberOfArguments Then
                Expression = Expression.Replace(variable6, value6)
                it += 1
            End If
            If it < NumberOfArguments Then
                Expression = Expression.Replace(variable7, value7)
                it += 1
            End If
            If it < NumberOfArguments Then
                Expression = Expression.Replace(variable8, value8)
                it += 1
            End If
            If it < NumberOfArguments Then
                Expression = Expression.Replace(variable9, value9)
                it += 1
            End If
            If it < NumberOfArguments Then
                Expression = Expression.Replace(variable10, value10)
                it += 1
            End If

            ' The substituted text goes to Excel's EVALUATE worksheet function through the module,
            ' and whatever Excel returns is passed back unchanged; "2+3" yields 5.
            Return _Module.CallWorksheetFunction(ADXExcelWorksheetFunction.Evaluate, Expression)
        End Function


        ' sMxDecompositionLU
        '-------------------
        Public Shared Function sMxDecompositionLU(ByVal Matrix(,) As Object, Optional ByVal LU_L_U As Object = sMissing) As Object


            ' Returns the LU decomposition of a square matrix as a column vector
            '   ["L"]
            '   [L ] (with first row a column which cells below indicates if this row is L)
            '   ["U"]
            '   [U ] (same idea for row of U's)

            Dim AMatrix As Extreme.Mathematics.LinearAlgebra.DenseMatrix = SAFEExtreme.xToDenseMatrix(Matrix)
            ' The decomposition object is built once, before the selector is inspected, and only
            ' the factors the selector asks for are read from it below.
            Dim LUDecomp As Extreme.Mathematics.LinearAlgebra.LUDecomposition = AMatrix.GetLUDecomposition(True)

            ' With no selector given, both factors are returned.
            If sIsMissing(LU_L_U) = True Then
                LU_L_U = "LU"
            End If

            ' Upper-casing makes the selector case-insensitive, so "lu", "Lu" and "LU" all match
            ' the first case.
            LU_L_U = UCase(LU_L_U)

            Dim ResultMatrix(,) As Object = Nothing
            Dim xLUDecomp As Extreme.Mathematics.LinearAlgebra.DenseMatrix
            Dim xUDecomp As Extreme.Mathematics.LinearAlgebra.DenseMatrix

            ' A selector other than LU, L or U matches no case, so ResultMatrix stays Nothing and
            ' Nothing is returned.
            Select Case LU_L_U
                Case "LU"
                    xLUDecomp = LUDecomp.LowerTriangularFactor.ToDenseMatrix
                    xUDecomp = LUDecomp.UpperTriangularFactor.ToDenseMatrix
                    ' Each factor is prefixed with a column that repeats its letter once per row
                    ' of that factor, so a 3x3 input gives a three-row "L" column before L and a
                    ' three-row "U" column before U. The two labelled blocks are then joined.
                    ResultMatrix = sMxBindCols(sMxBindCols(sMxRepeat("L", xLUDecomp.RowCount), SAFEExtreme.xFromDenseMatrix(xLUDecomp)), sMxBindCols(sMxRepeat("U", xUDecomp.RowCount), SAFEExtreme.xFromDenseMatrix(xUDecomp)))
                Case "L"
                    xLUDecomp = LUDecomp.LowerTriangularFactor.ToDenseMatrix
                    ResultMatrix = SAFEExtreme.xFromDenseMatrix(xLUDecomp)
                Case "U"
                    xUDecomp = LUDecomp.UpperTriangularFactor.ToDenseMatrix
                    ResultMatrix = SAFEExtreme.xFromDenseMatrix(xUDecomp)
            End Select

            Return ResultMatrix
        End Function

        ' sMxDecompositionQR
        '-------------------
        Public Shared Function sMxDecompositionQR(ByVal Matrix(,) As Object, Optional ByVal QR_Q_R As Object = sMissing) As Object


            ' Returns the QR decomposition of a square matrix as a column vector
            '   ["Q"]
            '   [Q ] (with first row a column which cells below indicates if this row is Q)
            '   ["R"]
            '   [R ] (same idea for row of R's)

            Dim AMatrix As Extreme.Mathematics.LinearAlgebra.DenseMatrix = SAFEExtreme.xToDenseMatrix(Matrix)
            ' As in the LU function, the factorization is computed before the selector is read;
            ' only the orthogonal and upper-triangular factors are used.
            Dim QRDecomp As Extreme.Mathematics.LinearAlgebra.QRDecomposition = AMatrix.GetQRDecomposition(True)

            If sIsMissing(QR_Q_R) = True Then
                QR_Q_R = "QR"
            End If

            ' Accepted selectors are QR, Q and R in any letter case; any other text leaves the
            ' result as Nothing.
            QR_Q_R = UCase(QR_Q_R)

            Dim ResultMatrix(,) As Object = Nothing
            Dim xQrDecomp As Extreme.Mathematics.LinearAlgebra.DenseMatrix
            Dim xRDecomp As Extreme.Mathematics.LinearAlgebra.DenseMatrix

            Select Case QR_Q_R
                Case "QR"
                    xQrDecomp = QRDecomp.OrthogonalFactor.ToDenseMatrix
                    xRDecomp = QRDecomp.UpperTriangularFactor.ToDenseMatrix
                    ' Q and R each get a label column sized to their own row count, and the two
                    ' blocks are joined, following the same layout as the LU result.
                    ResultMatrix = sMxBindCols(sMxBindCols(sMxRepeat("Q", xQrDecomp.RowCount), SAFEExtreme.xFromDenseMatrix(xQrDecomp)), sMxBindCols(sMxRepeat("R", xRDecomp.RowCount), SAFEExtreme.xFromDenseMatrix(xRDecomp)))
                Case "Q"
                    xQrDecomp = QRDecomp.OrthogonalFactor.ToDenseMatrix
                    ResultMatrix = SAFEExtreme.xFromDenseMatrix(xQrDecomp)
                Case "R"
                    xRDecomp = QRDecomp.UpperTriangularFactor.ToDenseMatrix
                    ResultMatrix = SAFEExtreme.xFromDenseMatrix(xRDecomp)
            End Select

            Return ResultMatrix
        End Function

        ' sMxDecompositionSingularValue
        ' -----------------------------
        Public Shared Function sMxDecompositionSingularValue(ByVal Matrix(,) As Object, Optional ByVal UDV_U_D_V As Object = sMissing) As Object


            ' Matrix = U D V'
            ' Returns the singular value decomposition of a square matrix as a column vector
            '   ["U"]
            '   [U ] (with first row a column which cells below indicates if this row is U)
            '   ["D"]
            '   [D ]
            '   ["V"]
            '   [V ]
            ' (note: V is already transposed)

            Dim AMatrix As Extreme.Mathematics.LinearAlgebra.DenseMatrix = SAFEExtreme.xToDenseMatrix(Matrix)
            ' The dense matrix is cast to the base Matrix type, whose
            ' GetSingularValueDecomposition supplies the U, D and V factors read below.
            Dim SingularValueDecomp As Extreme.Mathematics.LinearAlgebra.SingularValueDecomposition = CType(AMatrix, Extreme.Mathematics.Matrix).GetSingularValueDecomposition(CType(-1, Extreme.Mathematics.LinearAlgebra.SingularValueDecompositionFactors))

            If sIsMissing(UDV_U_D_V) = True Then
                UDV_U_D_V = "UDV"
            End If

            ' Accepted selectors are UDV, U, D and V in any letter case; anything else returns
            ' Nothing.
            UDV_U_D_V = UCase(UDV_U_D_V)

            Dim ResultMatrix(,) As Object = Nothing
            Dim ExtractedMatrix(,) As Object = Nothing
            Dim xSingularValueFactor As Extreme.Mathematics.LinearAlgebra.DenseMatrix
            Dim xDFactor As Extreme.Mathematics.LinearAlgebra.DenseMatrix
            Dim xVFactor As Extreme.Mathematics.LinearAlgebra.DenseMatrix


            Select Case UDV_U_D_V
                Case "UDV"
                    ' The left singular vectors, the singular value matrix and the right singular
                    ' vectors are each converted to dense matrices before being returned as cell
                    ' arrays.
                    xSingularValueFactor = SingularValueDecomp.LeftSingularVectors.ToDenseMatrix
                    xDFactor = SingularValueDecomp.SingularValueMatrix.ToDenseMatrix
                    xVFactor = SingularValueDecomp.RightSingularVectors.ToDenseMatrix
                    ' The three labelled blocks are joined in two steps: U with D first, then that
                    ' result with V.
                    ExtractedMatrix = sMxBindCols(sMxBindCols(sMxRepeat("U", xSingularValueFactor.RowCount), SAFEExtreme.xFromDenseMatrix(xSingularValueFactor)), sMxBindCols(sMxRepeat("D", xDFactor.RowCount), SAFEExtreme.xFromDenseMatrix(xDFactor)))
                    ResultMatrix = sMxBindCols(ExtractedMatrix, sMxBindCols(sMxRepeat("V", xVFactor.RowCount), SAFEExtreme.xFromDenseMatrix(xVFactor)))
                Case "U"
                    xSingularValueFactor = SingularValueDecomp.LeftSingularVectors.ToDenseMatrix
                    ResultMatrix = SAFEExtreme.xFromDenseMatrix(xSingularValueFactor)
                Case "D"
                    xDFactor = SingularValueDecomp.SingularValueMatrix.ToDenseMatrix
                    ResultMatrix = SAFEExtreme.xFromDenseMatrix(xDFactor)
                Case "V"
                    xVFactor = SingularValueDecomp.RightSingularVectors.ToDenseMatrix
                    ResultMatrix = SAFEExtreme.xFromDenseMatrix(xVFactor)
            End Select

            Return ResultMatrix
        End Function

        ' sMxPrincipalComponantAnalysis
        ' -----------------------------
        Public Shared Function sMxPrincipalComponentAnalysis(ByVal VarianceMatrix(,) As Object, ByVal NumberOfPrincipalComponents As Integer) As Object

            ' Returns the principal components analysis of a Variance Matrix
            '   ["Variance explained:"]
            '   [VarianceExp : Eigenvalues]
            '   ["Eigenvectors:"]
            '   [Eigenvectors]

            Dim AMatrix As Extreme.Mathematics.Matrix = SAFEExtreme.xToDenseMatrix(VarianceMatrix)
            ' The eigen decomposition is taken directly on the supplied variance matrix. Its real
            ' eigenvalues and eigenvectors feed every column of the output except the label
            ' column.
            Dim EigenDecomposition As Extreme.Mathematics.LinearAlgebra.EigenvalueDecomposition = AMatrix.GetEigenvalueDecomposition(True)

            Dim VarianceExplained As Double = 0
            ' UBound gives the highest index rather than a count, so a zero-based 3x3 input gives
            ' NumberOfVariables = 2. That index sizes both the output rows and the eigenvector
            ' loop.
            Dim NumberOfVariables As Integer = UBound(VarianceMatrix, 1)
            Dim Dimension As Integer = UBound(VarianceMatrix, 2)
            Dim EigenValues As Extreme.Mathematics.Vector = EigenDecomposition.RealEigenvalues.ToDenseVector
            ' The code pairs column i of this eigenvector array with eigenvalue i.
            Dim EigenVectors As Object(,) = SAFEExtreme.xFromDenseMatrix(EigenDecomposition.RealEigenvectors.ToDenseMatrix)
            ' The sum of the real eigenvalues is the denominator for each component's share of
            ' variance.
            Dim TotalVariance As Double = EigenValues.Sum

            ' The output has NumberOfVariables + 3 rows and NumberOfPrincipalComponents + 1
            ' columns. Row 0 holds the cumulative share, row 1 the eigenvalue and rows 2 onward
            ' the eigenvector entries, while column 0 holds labels. For a zero-based 3x3 input and
            ' 2 components, that is 5 rows by 3 columns.
            Dim Returns(,) As Object = New Object(NumberOfVariables + 2, NumberOfPrincipalComponents) {}

            'Fill the result matrix:
            For i As Integer = 0 To NumberOfPrincipalComponents - 1
                ' The share accumulates across components, so eigenvalues 3 and 1 with a total of
                ' 4 give 0.75 in column 1 and 1.0 in column 2. The index runs from 0 to
                ' NumberOfPrincipalComponents - 1, so that count must not exceed the number of
                ' eigenvalues.
                VarianceExplained += EigenValues(i) / TotalVariance
                Returns(0, i + 1) = VarianceExplained
                Returns(1, i + 1) = EigenValues(i)
                ' Rows j + 2 for j from 0 to NumberOfVariables fill the eigenvector block down to
                ' the last output row.
                For j As Integer = 0 To NumberOfVariables
                    Returns(j + 2, i + 1) = EigenVectors(j, i)
                Next
            Next

            ' Column 0 carries a label for each of the first three rows, and the "Eigenvectors ="
            ' label sits beside the first eigenvector entry.
            Returns(0, 0) = "Variance explained ="
            Returns(1, 0) = "Eigenvalues ="
            Returns(2, 0) = "Eigenvectors ="

            ' The remaining label cells, rows 3 through NumberOfVariables + 2, are set to empty
            ' text, so every cell of column 0 holds a value.
            For i As Integer = 1 To NumberOfVariables
                Returns(i + 2, 0) = ""
            Next

            Return Returns
        End Function

    End Class

#End Region

End Class
