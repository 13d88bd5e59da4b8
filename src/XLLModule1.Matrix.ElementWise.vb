' Matrix helpers for worksheet functions, all working on zero-based two-dimensional Object arrays:
' a matrix product that also broadcasts 1x1 operands, scaling or dividing a matrix by a row or
' column vector, element-wise maths, constant and identity constructors, and an inverse and solve
' built on Extreme DenseMatrix conversions. The element-wise functions first pass each operand
' through sIfEscalarToMatrix and then size their loops with UBound. Problems are reported either
' as "#VALUE!" or "#NUM!" strings placed in cells, or as ADXExcelError.xlErrorNA returned in place
' of an array. With Option Strict Off, every arithmetic step on Object cells is late bound.
Option Strict Off
Option Explicit On

Imports AddinExpress.MSO

Partial Public Class XLLModule1
    Inherits AddinExpress.MSO.ADXXLLModule

    Partial Friend Class XLLContainer


        ''' <summary>
        ''' The operation is chosen from the four upper bounds alone, and a 1x1 array counts as a
        ''' scalar. For example, a 3x2 times a 2x4 gives upper bounds 2,1 and 1,3; NumCols1 = 1 =
        ''' NumRows2, so Rows = 2, Cols = 3 and the result is 3x4.
        ''' </summary>
        Private Shared Function sMxMultAux(ByVal Matrix1(,) As Object, ByVal Matrix2(,) As Object) As Object(,)
            'Inputs:    Matrix1(,)    Left Matrix
            '           Matrix2(,)    Right Matrix
            Dim Matrix1aux(,), Matrix2aux(,) As Object
            Matrix2aux = Matrix2
            Matrix1aux = Matrix1
            Dim Matrix(,) As Object

            Dim NumRows1, NumRows2, NumCols1, NumCols2 As Integer
            Dim Rows, Cols As Integer
            Dim Operation As String = ""

            NumRows1 = UBound(Matrix1aux, 1)
            NumRows2 = UBound(Matrix2aux, 1)
            NumCols1 = UBound(Matrix1aux, 2)
            NumCols2 = UBound(Matrix2aux, 2)

            ' Upper bounds of non-empty arrays are never negative, so this sum is zero only when
            ' both operands are 1x1. The four branches together cover every combination, so Rows
            ' and Cols are always set before the ReDim.
            If NumRows1 + NumRows2 + NumCols1 + NumCols2 = 0 Then
                'Scalar by scalar multiplication
                Operation = "MultEscalares"
                Rows = 0
                Cols = 0
            ElseIf NumRows1 + NumCols1 <> 0 And NumRows2 + NumCols2 = 0 Then
                'Matrix by scalar multiplication
                Operation = "MultMatrizEscalar"
                Rows = NumRows1
                Cols = NumCols1
            ElseIf NumRows1 + NumCols1 = 0 And NumRows2 + NumCols2 <> 0 Then
                'Scalar by matrix multiplication
                Operation = "MultEscalarMatriz"
                Rows = NumRows2
                Cols = NumCols2
            ElseIf NumRows1 + NumCols1 <> 0 And NumRows2 + NumCols2 <> 0 Then
                'Checks lengths
                If NumCols1 = NumRows2 Then
                    'Matrix by matrix multiplication
                    Operation = "MultMatrizes"
                    Rows = NumRows1
                    Cols = NumCols2
                Else
                    ' A mismatched inner dimension returns a 1x1 array holding the "#VALUE!"
                    ' string rather than raising an error.
                    ReDim Matrix(0, 0) 'Error in lengths
                    Matrix(0, 0) = "#VALUE!"
                    sMxMultAux = Matrix
                    Exit Function
                End If
            End If

            ' Upper bounds, not counts: Rows = 2 and Cols = 3 allocate a 3x4 result.
            ReDim Matrix(Rows, Cols)

            Select Case Operation
                Case "MultEscalares" 'Scalar by scalar multiplication
                    Matrix(0, 0) = Matrix1aux(0, 0) * Matrix2aux(0, 0)

                Case "MultMatrizEscalar" 'Matrix by scalar multiplication
                    For i = 0 To NumRows1
                        For j = 0 To NumCols1
                            ' Every cell of the left matrix is multiplied by the single right-hand
                            ' value at (0, 0).
                            Matrix(i, j) = Matrix1aux(i, j) * Matrix2aux(0, 0)
                        Next
                    Next

                Case "MultEscalarMatriz" 'Scalar by matrix multiplication
                    For i = 0 To NumRows2
                        For j = 0 To NumCols2
                            ' Mirror of the previous case: the single left-hand value scales every
                            ' cell of the right matrix.
                            Matrix(i, j) = Matrix1aux(0, 0) * Matrix2aux(i, j)
                        Next
                    Next

                Case "MultMatrizes" 'Matrix by matrix multiplication
                    ' Each cell starts uninitialised and is built up by the += accumulation over
                    ' k, so the product depends on the cells not being pre-filled. Results with 20
                    ' or fewer rows use the plain triple loop.
                    If NumRows1 + 1 <= 20 Then
                        For i = 0 To NumRows1
                            For j = 0 To NumCols2
                                For k = 0 To NumCols1
                                    Matrix(i, j) += Matrix1aux(i, k) * Matrix2aux(k, j)
                                Next
                            Next
                        Next
                    End If
                    If NumRows1 + 1 > 20 Then
                        ' Above 20 rows, whole rows are spread across Parallel.For. Each iteration
                        ' writes only row i of Matrix, so no two iterations touch the same cell.
                        ' The exclusive upper limit NumRows1 + 1 covers rows 0 through NumRows1.
                        Parallel.For(0, NumRows1 + 1, (Sub(i)
                                                           For j = 0 To NumCols2
                                                               For k = 0 To NumCols1
                                                                   Matrix(i, j) += Matrix1aux(i, k) * Matrix2aux(k, j)
                                                               Next
                                                           Next
                                                       End Sub))
                    End If

            End Select

            sMxMultAux = Matrix

        End Function
        ''' <summary>
        ''' The code uses the (0,0) and (0,1) entries from sMxSize as row and column upper bounds. A
        ''' one-row vector whose length matches the column count scales column j by Vector(0, j). A
        ''' one-column vector whose length matches the row count scales row i by Vector(i, 0). If
        ''' neither shape matches, the pre-sized Result comes back with every cell unset. Example:
        ''' [[1,2,3],[4,5,6]] with row vector [2,3,4] gives [[2,6,12],[8,15,24]].
        ''' </summary>
        Shared Function sMxVectorMult(ByVal Matrix(,) As Object, ByVal Vector(,) As Object) As Object
            'Inputs:    Matrix(,)    Matrix where each row will be multiplied by corresponding a element
            '                        stored in Vector

            Dim Result(,) As Object
            Dim VectorSize, MatrixSize As Object

            VectorSize = sMxSize(Vector, sMissing)
            MatrixSize = sMxSize(Matrix, sMissing)
            ReDim Result(MatrixSize(0, 0), MatrixSize(0, 1))

            ' When both matrix and vector are 1x1, this test and the one below both pass, and the
            ' second loop simply recomputes the same product.
            If VectorSize(0, 0) = 0 And VectorSize(0, 1) = MatrixSize(0, 1) Then
                For i = 0 To MatrixSize(0, 0)
                    For j = 0 To MatrixSize(0, 1)
                        Result(i, j) = Matrix(i, j) * Vector(0, j)
                    Next
                Next
            End If

            If VectorSize(0, 1) = 0 And VectorSize(0, 0) = MatrixSize(0, 0) Then
                For j = 0 To MatrixSize(0, 1)
                    For i = 0 To MatrixSize(0, 0)
                        Result(i, j) = Matrix(i, j) * Vector(i, 0)
                    Next
                Next
            End If

            Return (Result)

        End Function
        ''' <summary>
        ''' Same shape rules as sMxVectorMult, dividing instead of multiplying. Example:
        ''' [[2,6],[8,12]] with column vector [2,4] gives [[1,3],[2,3]].
        ''' </summary>
        Shared Function sMxVectorDiv(ByVal Matrix(,) As Object, ByVal Vector(,) As Object) As Object
            'Inputs:    Matrix(,)    Matrix where each row will be divided by corresponding a element
            '                        stored in Vector

            Dim Result(,) As Object
            Dim VectorSize, MatrixSize As Object

            VectorSize = sMxSize(Vector, sMissing)
            MatrixSize = sMxSize(Matrix, sMissing)
            ReDim Result(MatrixSize(0, 0), MatrixSize(0, 1))

            If VectorSize(0, 0) = 0 And VectorSize(0, 1) = MatrixSize(0, 1) Then
                For i = 0 To MatrixSize(0, 0)
                    For j = 0 To MatrixSize(0, 1)
                        Result(i, j) = Matrix(i, j) / Vector(0, j)
                    Next
                Next
            End If

            If VectorSize(0, 1) = 0 And VectorSize(0, 0) = MatrixSize(0, 0) Then
                For j = 0 To MatrixSize(0, 1)
                    For i = 0 To MatrixSize(0, 0)
                        Result(i, j) = Matrix(i, j) / Vector(i, 0)
                    Next
                Next
            End If

            Return (Result)

        End Function
        ''' <summary>
        ''' Each cell of the array returned by sIfEscalarToMatrix is replaced by its reciprocal in
        ''' place. For example, 4 becomes 0.25.
        ''' </summary>
        Shared Function sMxElemInv(ByVal Matrix(,) As Object) As Object
            'Inputs:     Matrix(,)    Original Matrix
            'Used:       sIfEscalarToMatrix

            'Find out if it is a scalar
            Matrix = sIfEscalarToMatrix(Matrix)

            For i = 0 To UBound(Matrix, 1)
                For j = 0 To UBound(Matrix, 2)
                    Matrix(i, j) = 1 / Matrix(i, j)
                Next
            Next

            sMxElemInv = Matrix
        End Function
        ''' <summary>
        ''' VB's ^ operator yields Double, so 9 with Power 0.5 becomes 3. Results are written back
        ''' over the cells of the converted array.
        ''' </summary>
        Shared Function sMxElemPower(ByVal Matrix(,) As Object, ByVal Power As Double) As Object
            'Inputs:     Matrix(,)    Original Matrix
            'Used:       sIfEscalarToMatrix

            'Find out if it is a scalar
            Matrix = sIfEscalarToMatrix(Matrix)

            For i = 0 To UBound(Matrix, 1)
                For j = 0 To UBound(Matrix, 2)
                    Matrix(i, j) = Matrix(i, j) ^ Power
                Next
            Next

            sMxElemPower = Matrix
        End Function
        Shared Function sMxElemExp(ByVal Matrix(,) As Object) As Object
            'Inputs:     Matrix(,)    Original Matrix
            'Used:       sIfEscalarToMatrix

            'Find out if it is a scalar
            Matrix = sIfEscalarToMatrix(Matrix)

            For i = 0 To UBound(Matrix, 1)
                For j = 0 To UBound(Matrix, 2)
                    ' Math.Exp takes a Double, so each cell is converted through late binding
                    ' before the call.
                    Matrix(i, j) = Math.Exp(Matrix(i, j))
                Next
            Next

            sMxElemExp = Matrix
        End Function
        ''' <summary>
        ''' Cells at or below zero become the "#NUM!" string and the rest take the natural log. For
        ''' example, [1, 0] becomes [0, "#NUM!"], so one bad cell does not fail the whole array.
        ''' </summary>
        Shared Function sMxElemLog(ByVal Matrix(,) As Object) As Object
            'Inputs:     Matrix(,)    Original Matrix
            'Used:       sIfEscalarToMatrix

            'Find out if it is a scalar
            Matrix = sIfEscalarToMatrix(Matrix)

            For i = 0 To UBound(Matrix, 1)
                For j = 0 To UBound(Matrix, 2)
                    If Matrix(i, j) <= 0 Then
                        Matrix(i, j) = "#NUM!"
                    Else
                        Matrix(i, j) = Math.Log(Matrix(i, j))
                    End If
                Next
            Next

            sMxElemLog = Matrix
        End Function
        ''' <summary>
        ''' Same guard as sMxElemLog, using base 10; 100 becomes 2 and -5 becomes "#NUM!".
        ''' </summary>
        Shared Function sMxElemLog10(ByVal Matrix(,) As Object) As Object
            'Inputs:     Matrix(,)    Original Matrix
            'Used:       sIfEscalarToMatrix

            'Find out if it is a scalar
            Matrix = sIfEscalarToMatrix(Matrix)

            For i = 0 To UBound(Matrix, 1)
                For j = 0 To UBound(Matrix, 2)
                    If Matrix(i, j) <= 0 Then
                        Matrix(i, j) = "#NUM!"
                    Else
                        Matrix(i, j) = Math.Log10(Matrix(i, j))
                    End If
                Next
            Next

            sMxElemLog10 = Matrix
        End Function
        ''' <summary>
        ''' Once both operands are converted, their shapes must match exactly. A 1x1 operand is not
        ''' broadcast against a larger one, so 1x1 times 2x2 returns xlErrorNA.
        ''' </summary>
        Shared Function sMxElemMult(ByVal Matrix_A(,) As Object, ByVal Matrix_B(,) As Object) As Object
            'Inputs:     Matrix_A(,)  Left-hand side Matrix
            '            Matrix_B(,)  Right-hand side Matrix
            'Used:       sIfEscalarToMatrix

            'Find out if it is a scalar
            Matrix_A = sIfEscalarToMatrix(Matrix_A)
            Matrix_B = sIfEscalarToMatrix(Matrix_B)

            If UBound(Matrix_A, 1) <> UBound(Matrix_B, 1) Then
                sMxElemMult = ADXExcelError.xlErrorNA
                Exit Function
            End If
            If UBound(Matrix_A, 2) <> UBound(Matrix_B, 2) Then
                sMxElemMult = ADXExcelError.xlErrorNA
                Exit Function
            End If

            ' The result takes A's shape, which the two checks above have proven equal to B's.
            Dim Product(UBound(Matrix_A, 1), UBound(Matrix_A, 2)) As Object

            For i = 0 To UBound(Matrix_A, 1)
                For j = 0 To UBound(Matrix_B, 2)
                    Product(i, j) = Matrix_A(i, j) * Matrix_B(i, j)
                Next
            Next

            sMxElemMult = Product
        End Function
        ''' <summary>
        ''' Same shape checks as sMxElemMult. A mismatch returns the xlErrorNA value instead of an
        ''' array.
        ''' </summary>
        Shared Function sMxElemDiv(ByVal Matrix_A(,) As Object, ByVal Matrix_B(,) As Object) As Object
            'Inputs:     Matrix_A(,)  Left-hand side Matrix
            '            Matrix_B(,)  Right-hand side Matrix
            'Used:       sIfEscalarToMatrix

            'Find out if it is a scalar
            Matrix_A = sIfEscalarToMatrix(Matrix_A)
            Matrix_B = sIfEscalarToMatrix(Matrix_B)

            If UBound(Matrix_A, 1) <> UBound(Matrix_B, 1) Then
                sMxElemDiv = ADXExcelError.xlErrorNA
                Exit Function
            End If
            If UBound(Matrix_A, 2) <> UBound(Matrix_B, 2) Then
                sMxElemDiv = ADXExcelError.xlErrorNA
                Exit Function
            End If

            ' Holds the quotients, sized from A; the shape checks above make B identical.
            Dim Product(UBound(Matrix_A, 1), UBound(Matrix_A, 2)) As Object

            For i = 0 To UBound(Matrix_A, 1)
                For j = 0 To UBound(Matrix_B, 2)
                    Product(i, j) = Matrix_A(i, j) / Matrix_B(i, j)
                Next
            Next

            sMxElemDiv = Product
        End Function
        ''' <summary>
        ''' nrow and ncol are counts, so the declared upper bounds are one less. For example, nrow 2
        ''' and ncol 3 give upper bounds 1 and 2, a 2x3 array of zeros.
        ''' </summary>
        Shared Function sMxZeros(ByVal nrow As Integer, ByVal ncol As Integer) As Object
            'Inputs:  nrow   Row dimension
            '         ncol   Column dimension

            Dim Matrix(nrow - 1, ncol - 1) As Object

            For i = 0 To nrow - 1
                For j = 0 To ncol - 1
                    Matrix(i, j) = 0
                Next
            Next

            sMxZeros = Matrix
        End Function
        ''' <summary>
        ''' Same sizing as sMxZeros, with every cell set to 1.
        ''' </summary>
        Shared Function sMxOnes(ByVal nrow As Integer, ByVal ncol As Integer) As Object
            'Inputs:  nrow   Row dimension
            '         ncol   Column dimension

            Dim Matrix(nrow - 1, ncol - 1) As Object

            For i = 0 To nrow - 1
                For j = 0 To ncol - 1
                    Matrix(i, j) = 1
                Next
            Next

            sMxOnes = Matrix
        End Function
        ''' <summary>
        ''' n is a count. For example, n = 3 gives a 3x3 array with 1 where i = j and 0 elsewhere.
        ''' </summary>
        Shared Function sMxIdentity(ByVal n As Integer) As Object
            'Inputs:  n     Dimension
            Dim Matrix(n - 1, n - 1) As Object

            For i = 0 To n - 1
                For j = 0 To n - 1
                    If i = j Then
                        Matrix(i, j) = 1
                    Else
                        Matrix(i, j) = 0
                    End If
                Next
            Next

            sMxIdentity = Matrix
        End Function
        ''' <summary>
        ''' The Object array is converted to a DenseMatrix, inverted with GetInverse, and converted
        ''' back into an Object array, both conversions going through SAFEExtreme.
        ''' </summary>
        Shared Function sMxInv(ByVal Matrix(,) As Object) As Object
            'Input: Matrix
            Dim M As Extreme.Mathematics.LinearAlgebra.DenseMatrix
            M = SAFEExtreme.xToDenseMatrix(Matrix)

            sMxInv = SAFEExtreme.xFromDenseMatrix(M.GetInverse)
        End Function
        ''' <summary>
        ''' Returns inverse(A) times B, the solution X of A X = B, by reusing sMxInv and then
        ''' sMxMult. The remaining eight sMxMult arguments are all passed as sMissing.
        ''' </summary>
        Shared Function sMxSolve(ByVal Matrix_A(,) As Object, ByVal Matrix_B(,) As Object) As Object
            'Inputs:    Matrix_A(,)  Left-hand side Matrix
            '           Matrix_B(,)  Right-hand side Matrix
            sMxSolve = sMxMult(sMxInv(Matrix_A), Matrix_B, sMissing, sMissing, sMissing, sMissing, sMissing, sMissing, sMissing, sMissing)
        End Function

    End Class
End Class
