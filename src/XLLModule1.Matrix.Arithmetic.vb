' Element-wise and structural matrix helpers for the add-in's worksheet functions, working on
' zero-based Object arrays whose bounds are read with UBound. Option Strict Off lets every element
' take part in late-bound arithmetic, so cells may hold any value that supports the operators.
' sMxSum folds up to ten arguments left to right through sMxSumAux, which broadcasts scalars and
' row or column vectors. sMxMult folds its arguments the same way through sMxMultAux. Both folds
' turn any runtime error into the Excel #VALUE! error.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.Office.Interop
Imports System.Math
Imports System.Data.OleDb

Partial Public Class XLLModule1
    Inherits AddinExpress.MSO.ADXXLLModule
    Partial Friend Class XLLContainer
        ''' <summary>
        ''' Concatenates two one-dimensional arrays end to end. For example, upper bounds 2 and 1
        ''' give a result with upper bound 4, where Vector2's elements land at indexes 3 and 4.
        ''' </summary>
        Public Shared Function sVecBind(ByVal Vector1 As Object(), ByVal Vector2 As Object()) As Object
            Dim nrow1 As Integer = UBound(Vector1)
            Dim nrow2 As Integer = UBound(Vector2)
            Dim ResultVector(nrow1 + nrow2 + 1) As Object

            For i = 0 To nrow1
                ResultVector(i) = Vector1(i)
            Next
            ' Shifts by nrow1 + 1 so that Vector2(0) follows directly after Vector1's last
            ' element.
            For i = nrow1 + 1 To nrow2 + nrow1 + 1
                ResultVector(i) = Vector2(i - nrow1 - 1)
            Next

            Return ResultVector
        End Function


        ''' <summary>
        ''' Copies Matrix into an nrow by ncol result. Growing pads with zeros and shrinking
        ''' truncates, so a 2x2 resized to 3x3 gets zeros in all of row 2 and column 2.
        ''' </summary>
        Public Shared Function sMxResize(ByVal Matrix As Object(,), ByVal nrow As Integer, ByVal ncol As Integer) As Object
            Dim ResultMatrix(nrow - 1, ncol - 1) As Object
            Dim error_Renamed As Exception
            For i = 0 To nrow - 1
                For j = 0 To ncol - 1
                    ' Out-of-range source indexes throw here, and the catch turns each one into a
                    ' 0 pad instead of failing the whole call.
                    Try
                        ResultMatrix(i, j) = Matrix(i, j)
                    Catch error_Renamed
                        ResultMatrix(i, j) = 0
                    End Try
                Next
            Next i
            Return ResultMatrix
        End Function

        ''' <summary>
        ''' Builds an ntimes-long vector filled with value. It is ntimes x 1 by default and 1 x
        ''' ntimes when AsColumnVector is False.
        ''' </summary>
        Public Shared Function sMxRepeat(ByVal value As Object, ByVal ntimes As Integer, Optional ByVal AsColumnVector As Object = sMissing) As Object
            Dim i As Integer, j As Integer
            Dim ResultMatrix As Object
            If sIsMissing(AsColumnVector) Then
                AsColumnVector = True
            Else
                ' After this conversion AsColumnVector is always a Boolean, so exactly one of the
                ' two ReDim branches below runs.
                AsColumnVector = CBool(AsColumnVector)
            End If
            ResultMatrix = VariantType.Null
            If AsColumnVector = True Then
                ReDim ResultMatrix(ntimes - 1, 0)
                For i = 0 To ntimes - 1
                    ResultMatrix(i, 0) = value
                Next
            End If
            If AsColumnVector = False Then
                ReDim ResultMatrix(0, ntimes - 1)
                For j = 0 To ntimes - 1
                    ResultMatrix(0, j) = value
                Next
            End If
            Return ResultMatrix
        End Function

        ''' <summary>
        ''' Flattens Matrix into a single-column array. With the default or True for ColMajorOrder
        ''' it reads column by column; any other value reads row by row.
        ''' </summary>
        Public Shared Function sMxStackUp(ByVal Matrix As Object(,), Optional ByVal ColMajorOrder As Object = sMissing) As Object
            Dim ResultMatrix As Object(,)
            Dim nrow As Integer, ncol As Integer
            Dim size As Object, count As Integer
            Dim i As Integer, j As Integer
            If sIsMissing(ColMajorOrder) Then ColMajorOrder = True
            Dim RowMajorOrder As Boolean
            If ColMajorOrder = True Then RowMajorOrder = False Else RowMajorOrder = True

            Dim MatrixSize As Object = sMxSize(Matrix, sMissing)
            ' Both loops below run from 0 to nrow and ncol inclusive, and the result size (nrow +
            ' 1) * (ncol + 1) matches that count of elements.
            nrow = MatrixSize(0, 0) : ncol = MatrixSize(0, 1)
            size = (nrow + 1) * (ncol + 1)
            ReDim ResultMatrix(size - 1, 0)

            Select Case RowMajorOrder
                Case True       'Row Major order
                    For i = 0 To nrow
                        For j = 0 To ncol
                            ' count advances once per element in either ordering, so it ends equal
                            ' to size with no gaps left in ResultMatrix.
                            ResultMatrix(count, 0) = Matrix(i, j)
                            count = count + 1
                        Next j
                    Next i
                Case False      'Column Major Order
                    For j = 0 To ncol
                        For i = 0 To nrow
                            ResultMatrix(count, 0) = Matrix(i, j)
                            count = count + 1
                        Next i
                    Next j

            End Select
            Return ResultMatrix
        End Function


        ''' <summary>
        ''' Adds every element into a Double through late-bound conversion and returns that Double.
        ''' A non-numeric cell raises an error here rather than being skipped.
        ''' </summary>
        Public Shared Function sMxSumElements(ByVal Matrix_A As Object(,)) As Object
            Dim nrow1 As Integer, ncol1 As Integer
            Dim SumElements As Double
            Dim i As Integer, j As Integer

            nrow1 = UBound(Matrix_A, 1) : ncol1 = UBound(Matrix_A, 2)

            SumElements = 0
            For i = 0 To nrow1
                For j = 0 To ncol1
                    SumElements = SumElements + Matrix_A(i, j)
                Next j
            Next i
            Return SumElements
        End Function

        ''' <summary>
        ''' Returns 0 when Matrix_A is missing and Matrix_A unchanged when Matrix_B is missing.
        ''' Otherwise it sums from left to right and stops at the first missing optional argument,
        ''' so any argument after a gap is ignored.
        ''' </summary>
        Public Shared Function sMxSum(ByVal Matrix_A As Object(,), ByVal Matrix_B As Object(,), Optional ByVal Matrix_C As Object = sMissing, _
            Optional ByVal Matrix_D As Object = sMissing, Optional ByVal Matrix_E As Object = sMissing, Optional ByVal Matrix_F As Object = sMissing, _
            Optional ByVal Matrix_G As Object = sMissing, Optional ByVal Matrix_H As Object = sMissing, Optional ByVal Matrix_I As Object = sMissing, _
            Optional ByVal Matrix_J As Object = sMissing) As Object
            ' Any runtime error in the chain, such as a non-numeric element, jumps to the handler
            ' and yields the Excel #VALUE! error.
            On Error GoTo error_Handler
            Dim ErrMsg As String = ""
            Dim ResultMatrix As Object = Nothing

            If sIsMissing(Matrix_A) Then Return 0
            If Not sIsMissing(Matrix_B) Then
                ResultMatrix = sMxSumAux(Matrix_A, Matrix_B)
            Else
                Return Matrix_A
            End If

            If Not sIsMissing(Matrix_C) Then
                ' Each later argument goes through sIfEscalarToMatrix before being added to the
                ' running result.
                ResultMatrix = sMxSumAux(ResultMatrix, sIfEscalarToMatrix(Matrix_C))
            Else
                Return ResultMatrix
            End If

            If Not sIsMissing(Matrix_D) Then
                ResultMatrix = sMxSumAux(ResultMatrix, sIfEscalarToMatrix(Matrix_D))
            Else
                Return ResultMatrix
            End If

            If Not sIsMissing(Matrix_E) Then
                ResultMatrix = sMxSumAux(ResultMatrix, sIfEscalarToMatrix(Matrix_E))
            Else
                Return ResultMatrix
            End If

            If Not sIsMissing(Matrix_F) Then
                ResultMatrix = sMxSumAux(ResultMatrix, sIfEscalarToMatrix(Matrix_F))
            Else
                Return ResultMatrix
            End If

            If Not sIsMissing(Matrix_G) Then
                ResultMatrix = sMxSumAux(ResultMatrix, sIfEscalarToMatrix(Matrix_G))
            Else
                Return ResultMatrix
            End If
            If Not sIsMissing(Matrix_H) Then
                ResultMatrix = sMxSumAux(ResultMatrix, sIfEscalarToMatrix(Matrix_H))
            Else
                Return ResultMatrix
            End If
            If Not sIsMissing(Matrix_I) Then
                ResultMatrix = sMxSumAux(ResultMatrix, sIfEscalarToMatrix(Matrix_I))
            Else
                Return ResultMatrix
            End If
            If Not sIsMissing(Matrix_J) Then
                ResultMatrix = sMxSumAux(ResultMatrix, sIfEscalarToMatrix(Matrix_J))
            Else
                Return ResultMatrix
            End If
            Return ResultMatrix
error_Handler:
            Return AddinExpress.MSO.ADXExcelError.xlErrorValue
        End Function

        ''' <summary>
        ''' Picks one broadcasting case from the upper bounds of both arrays, sizes the result to
        ''' match it, then adds the elements. The order of the tests matters. Equal shapes are
        ''' caught before the vector cases, and a 1x1 operand is always handled as a scalar.
        ''' </summary>
        Private Shared Function sMxSumAux(ByVal Matrix1 As Object(,), ByVal Matrix2 As Object(,)) As Object(,)
            Dim ResultMatrix As Object(,) = Nothing
            Dim nrow1 As Integer, ncol1 As Integer, nrow2 As Integer, ncol2 As Integer
            Dim i As Integer, j As Integer
            nrow1 = UBound(Matrix1, 1) : nrow2 = UBound(Matrix2, 1)
            ncol1 = UBound(Matrix1, 2) : ncol2 = UBound(Matrix2, 2)
            Dim ErrMsg As String = ""
            Dim nrowR As Integer, ncolR As Integer
            ' Upper bounds of 0 on both sides mean two 1x1 arrays, which are added as scalars.
            If (nrow1 + nrow2 + ncol1 + ncol2 = 0) Then
                ErrMsg = "SomaEscalares"
                nrowR = 0 : ncolR = 0
            ElseIf (nrow1 + ncol1 <> 0 And nrow2 + ncol2 = 0) Then
                ErrMsg = "SomaMatrizEscalar"
                nrowR = nrow1 : ncolR = ncol1
            ElseIf (nrow1 + ncol1 = 0 And nrow2 + ncol2 <> 0) Then
                ErrMsg = "SomaEscalarMatriz"
                nrowR = nrow2 : ncolR = ncol2
            ElseIf (nrow1 + ncol1 <> 0 And nrow2 + ncol2 <> 0) And _
                    nrow1 = nrow2 And ncol1 = ncol2 Then
                ErrMsg = "SomaMatrizes"
                nrowR = nrow1 : ncolR = ncol1
            ElseIf (nrow1 + ncol1 <> 0 And nrow2 + ncol2 <> 0) And _
                    nrow1 = 0 And ncol1 = ncol2 Then
                ErrMsg = "SomaVetorLinhaMatriz"
                nrowR = nrow2 : ncolR = ncol2
            ElseIf (nrow1 + ncol1 <> 0 And nrow2 + ncol2 <> 0) And _
                    nrow1 = nrow2 And ncol1 = 0 Then
                ErrMsg = "SomaVetorColunaMatriz"
                nrowR = nrow2 : ncolR = ncol2
            ElseIf (nrow1 + ncol1 > 0 And nrow2 + ncol2 <> 0) And _
                    nrow2 = 0 And ncol1 = ncol2 Then
                ErrMsg = "SomaMatrizVetorLinha"
                nrowR = nrow1 : ncolR = ncol1
            ElseIf (nrow1 + ncol1 <> 0 And nrow2 + ncol2 <> 0) And _
                    nrow1 = nrow2 And ncol2 = 0 Then
                ErrMsg = "SomaMatrizVetorColuna"
                nrowR = nrow1 : ncolR = ncol1
            Else
                ResultMatrix = New Object(0, 0) {}
                ResultMatrix(0, 0) = "#VALUE!"
                Return ResultMatrix
            End If

            ReDim ResultMatrix(nrowR, ncolR)
            ' ErrMsg holds the name of the case chosen above, and it drives this dispatch.
            Select Case ErrMsg
                Case "SomaEscalares"
                    ResultMatrix(0, 0) = Matrix1(0, 0) + Matrix2(0, 0)
                Case "SomaMatrizEscalar"
                    For i = 0 To nrow1
                        For j = 0 To ncol1
                            ResultMatrix(i, j) = Matrix1(i, j) + Matrix2(0, 0)
                        Next j
                    Next i
                Case "SomaEscalarMatriz"
                    For i = 0 To nrow2
                        For j = 0 To ncol2
                            ResultMatrix(i, j) = Matrix1(0, 0) + Matrix2(i, j)
                        Next j
                    Next i
                Case "SomaMatrizes"
                    For i = 0 To nrow1
                        For j = 0 To ncol1
                            ResultMatrix(i, j) = Matrix1(i, j) + Matrix2(i, j)
                        Next j
                    Next i
                Case "SomaVetorLinhaMatriz"
                    For i = 0 To nrow2
                        For j = 0 To ncol2
                            ResultMatrix(i, j) = Matrix1(0, j) + Matrix2(i, j)
                        Next j
                    Next i
                Case "SomaVetorColunaMatriz"
                    For i = 0 To nrow2
                        For j = 0 To ncol2
                            ResultMatrix(i, j) = Matrix1(i, 0) + Matrix2(i, j)
                        Next j
                    Next i
                Case "SomaMatrizVetorLinha"
                    For i = 0 To nrow1
                        For j = 0 To ncol1
                            ResultMatrix(i, j) = Matrix1(i, j) + Matrix2(0, j)
                        Next j
                    Next i
                Case "SomaMatrizVetorColuna"
                    For i = 0 To nrow1
                        For j = 0 To ncol1
                            ResultMatrix(i, j) = Matrix1(i, j) + Matrix2(i, 0)
                        Next j
                    Next i
            End Select
            Return ResultMatrix
        End Function

        ''' <summary>
        ''' Returns a new array of the same bounds in which each element is negated through
        ''' late-bound unary minus.
        ''' </summary>
        Public Shared Function sMxNegate(ByVal Matrix As Object(,)) As Object
            Dim nrow As Integer, ncol As Integer
            Dim ResultMatrix As Object(,)
            Dim i As Integer, j As Integer
            nrow = UBound(Matrix, 1) : ncol = UBound(Matrix, 2)
            ReDim ResultMatrix(nrow, ncol)
            For i = 0 To nrow
                For j = 0 To ncol
                    ResultMatrix(i, j) = -Matrix(i, j)
                Next j
            Next i
            Return ResultMatrix
        End Function

        ''' <summary>
        ''' Multiplies each element by Scalar into a new array of the same bounds. The input array
        ''' is left unchanged.
        ''' </summary>
        Public Shared Function sMxcMult(ByVal Matrix As Object(,), ByVal Scalar As Double) As Object
            Dim nrow As Integer, ncol As Integer
            Dim i As Integer, j As Integer
            nrow = UBound(Matrix, 1) : ncol = UBound(Matrix, 2)
            Dim ResultMatrix(nrow, ncol)
            For i = 0 To nrow
                For j = 0 To ncol
                    ResultMatrix(i, j) = Matrix(i, j) * Scalar
                Next j
            Next i
            Return ResultMatrix
        End Function

        ''' <summary>
        ''' Adds Scalar to each element into a new array of the same bounds. This is the
        ''' fixed-scalar counterpart of sMxSum's broadcasting.
        ''' </summary>
        Public Shared Function sMxcSum(ByVal Matrix As Object(,), ByVal Scalar As Double) As Object
            Dim nrow As Integer, ncol As Integer
            Dim i As Integer, j As Integer
            nrow = UBound(Matrix, 1) : ncol = UBound(Matrix, 2)
            Dim ResultMatrix(nrow, ncol)
            For i = 0 To nrow
                For j = 0 To ncol
                    ResultMatrix(i, j) = Matrix(i, j) + Scalar
                Next j
            Next i
            Return ResultMatrix
        End Function


        ''' <summary>
        ''' Applies the same folding and early-stop rules as sMxSum, but combines each step with
        ''' sMxMultAux. Matrix_A alone is returned unchanged and a missing Matrix_A gives 0.
        ''' </summary>
        Public Shared Function sMxMult(ByVal Matrix_A As Object(,), ByVal Matrix_B As Object(,), Optional ByVal Matrix_C As Object = sMissing, _
            Optional ByVal Matrix_D As Object = sMissing, Optional ByVal Matrix_E As Object = sMissing, Optional ByVal Matrix_F As Object = sMissing, _
            Optional ByVal Matrix_G As Object = sMissing, Optional ByVal Matrix_H As Object = sMissing, Optional ByVal Matrix_I As Object = sMissing, _
            Optional ByVal Matrix_J As Object = sMissing) As Object
            On Error GoTo error_Handler
            Dim ErrMsg As String = ""
            Dim ResultMatrix As Object = Nothing

            If sIsMissing(Matrix_A) Then Return 0
            If Not sIsMissing(Matrix_B) Then
                ResultMatrix = sMxMultAux(Matrix_A, Matrix_B)
            Else
                Return Matrix_A
            End If

            If Not sIsMissing(Matrix_C) Then
                ResultMatrix = sMxMultAux(ResultMatrix, sIfEscalarToMatrix(Matrix_C))
            Else
                Return ResultMatrix
            End If

            If Not sIsMissing(Matrix_D) Then
                ResultMatrix = sMxMultAux(ResultMatrix, sIfEscalarToMatrix(Matrix_D))
            Else
                Return ResultMatrix
            End If

            If Not sIsMissing(Matrix_E) Then
                ResultMatrix = sMxMultAux(ResultMatrix, sIfEscalarToMatrix(Matrix_E))
            Else
                Return ResultMatrix
            End If

            If Not sIsMissing(Matrix_F) Then
                ResultMatrix = sMxMultAux(ResultMatrix, sIfEscalarToMatrix(Matrix_F))
            Else
                Return ResultMatrix
            End If

            If Not sIsMissing(Matrix_G) Then
                ResultMatrix = sMxMultAux(ResultMatrix, sIfEscalarToMatrix(Matrix_G))
            Else
                Return ResultMatrix
            End If
            If Not sIsMissing(Matrix_H) Then
                ResultMatrix = sMxMultAux(ResultMatrix, sIfEscalarToMatrix(Matrix_H))
            Else
                Return ResultMatrix
            End If
            If Not sIsMissing(Matrix_I) Then
                ResultMatrix = sMxMultAux(ResultMatrix, sIfEscalarToMatrix(Matrix_I))
            Else
                Return ResultMatrix
            End If
            If Not sIsMissing(Matrix_J) Then
                ' The running product is always the left operand, so the arguments are combined
                ' strictly in the order given.
                ResultMatrix = sMxMultAux(ResultMatrix, sIfEscalarToMatrix(Matrix_J))
            Else
                Return ResultMatrix
            End If
            Return ResultMatrix
' Reached from any runtime error in the chain and returns the Excel #VALUE! error instead of
' raising it.
error_Handler:
            Return AddinExpress.MSO.ADXExcelError.xlErrorValue
        End Function

    End Class
End Class
