' Excel worksheet functions that reshape and inspect matrices and vectors held as Object arrays
' indexed from 0 to UBound. They cover an outer join of two tables on their first column, symmetry
' and equality tests, number sequences, dealing a vector into piles, ranking and sorting, and
' applying an expression to each element, row or column. Optional arguments default to sMissing
' and are replaced through sIsMissing before use, and empty cells get
' globalExcelDefaultMissingValue. The join is built from sMxZeros, sMxBindCols, sMxBindRows and
' sMxOrderBy, while the apply functions route each piece through sEvaluateExpression.
Imports System.Math
Imports Microsoft.Office.Interop.Excel.XlSortOrder

Imports Microsoft.Office.Interop
Imports AddinExpress.MSO
Imports Microsoft.Office.Core
Imports AddinExpress.XL

Partial Public Class XLLModule1
    Inherits AddinExpress.MSO.ADXXLLModule

#Region "Other"
    Partial Friend Class XLLContainer

        #Region "i Structural Matrix Functions"


        ''' <summary>
        ''' Joins two tables on their first column like a full outer join: rows of both are stacked
        ''' into one wide layout, sorted, and neighbouring rows with the same key are folded into
        ''' one. The result holds the key, then Matrix1's other columns, then Matrix2's other
        ''' columns, and cells with no partner get ValueForMissingValues.
        ''' </summary>
        Public Shared Function sMxJoinOuter(ByVal Matrix1(,) As Object, ByVal Matrix2(,) As Object, Optional ByVal ValueForMissingValues As Object = sMissing) As Object

            'The Operation appends matrices Columns-wise
            If sIsMissing(ValueForMissingValues) Then
                ValueForMissingValues = globalExcelDefaultMissingValue
            End If

            Dim ColNum1 As Integer = UBound(Matrix1, 2)
            Dim ColNum2 As Integer = UBound(Matrix2, 2)

            'AuxiliaryMatrix1 is the infill of Matrix1, AuxiliaryMatrix2 is the infill of Matrix2
            Dim OutputAuxiliaryMatrix1(,), OutputAuxiliaryMatrix2(,) As Object, LongestAuxiliaryMatrix1(,) As Object

            ' The wider input goes on the left of the working layout, and Matrix1 goes there on a
            ' tie. The Matrix1-then-Matrix2 column order is restored at the end.
            If ColNum2 > ColNum1 Then
                LongestAuxiliaryMatrix1 = Matrix2
                OutputAuxiliaryMatrix2 = Matrix1
            Else
                LongestAuxiliaryMatrix1 = Matrix1
                OutputAuxiliaryMatrix2 = Matrix2
            End If

            Dim RowNum1 As Integer = UBound(LongestAuxiliaryMatrix1, 1)
            Dim RowNum2 As Integer = UBound(OutputAuxiliaryMatrix2, 1)
            Dim ThisOutputMatrix(,) As Object

            ' Filler for cells with no partner row; it stays 0 only if sIsMissing still reports
            ' the value missing after the default above.
            Dim ValueForMixedValues As Object = 0

            If Not sIsMissing(ValueForMissingValues) Then
                ValueForMixedValues = ValueForMissingValues
            End If

            'I calculate the number of columns of the longest matrix
            Dim ColNum As Integer = UBound(LongestAuxiliaryMatrix1, 2)

            ' Filler blocks of ColNum columns: one goes right of the wider table, the other left
            ' of the narrower one, so the wider table's data always sits in columns 1..ColNum.
            OutputAuxiliaryMatrix1 = sMxZeros(RowNum1 + 1, ColNum)
            ThisOutputMatrix = sMxZeros(RowNum2 + 1, ColNum)

            If Not sIsMissing(ValueForMissingValues) Then

                For ThisRow = 0 To RowNum1
                    For ThisCol = 0 To ColNum - 1
                        OutputAuxiliaryMatrix1(ThisRow, ThisCol) = CType(ValueForMixedValues, Object)
                    Next
                Next
                For ThisRow = 0 To RowNum2
                    For ThisCol = 0 To ColNum - 1
                        ThisOutputMatrix(ThisRow, ThisCol) = CType(ValueForMixedValues, Object)
                    Next
                Next
            End If

            Dim ThisAuxiliaryMatrix1(,) As Object = sMxBindCols(LongestAuxiliaryMatrix1, OutputAuxiliaryMatrix1, sMissing)

            'I define thisAuxiliaryMatrix2
            Dim ThisAuxiliaryMatrix2(,) As Object = sMxBindCols(ThisOutputMatrix, OutputAuxiliaryMatrix2, sMissing)

            'I fill ThisAuxiliaryMatrix
            For ThisRow = 0 To RowNum2
                ' After the bind, the narrower table's key lands at column ColNum. It is copied to
                ' column 0 and its old slot is filled, so every stacked row keeps its key in
                ' column 0.
                ThisAuxiliaryMatrix2(ThisRow, 0) = OutputAuxiliaryMatrix2(ThisRow, 0)
                ThisAuxiliaryMatrix2(ThisRow, ColNum) = CType(ValueForMixedValues, Object)
            Next

            Dim AuxiliaryMatrix(,) As Object = sMxBindRows(ThisAuxiliaryMatrix1, ThisAuxiliaryMatrix2, sMissing)

            ' The merge loop below only folds adjacent rows, so it relies on this sort placing
            ' rows with equal keys next to each other.
            Dim TempMatrix(,) As Object = sMxOrderBy(AuxiliaryMatrix, 1, sMissing, sMissing)

            'I count the number of rows.
            Dim RowNumber As Integer = UBound(TempMatrix, 1)
            'I count the number of columns.
            Dim ColNumber As Integer = UBound(TempMatrix, 2)
            'I define the output matrix
            Dim OutputMatrix(,) As Object

            ReDim OutputMatrix(RowNumber, ColNumber)

            ' Count is the number of output rows written so far, so Count - 1 is the row that a
            ' matching key folds into.
            Dim Count As Integer = 0
            For ThisRow = 0 To RowNumber
                If ThisRow = 0 Then
                    For ThisCol = 0 To ColNumber
                        OutputMatrix(ThisRow, ThisCol) = TempMatrix(ThisRow, ThisCol)
                    Next
                    Count = Count + 1


                ElseIf TempMatrix(ThisRow, 0) = TempMatrix(ThisRow - 1, 0) Then
                    For ThisCol = ColNum + 1 To (ColNum + 1) * 2 - 2
                        OutputMatrix(Count - 1, ThisCol) = TempMatrix(ThisRow, ThisCol)
                    Next


                Else
                    For ThisCol = 0 To ColNumber
                        OutputMatrix(Count, ThisCol) = TempMatrix(ThisRow, ThisCol)
                    Next
                    Count = Count + 1
                End If
            Next

            ' Turns the row count into the last row index for the ReDim below.
            Count = Count - 1

            Dim NewOutputMatrix(,) As Object
            'I redefine OutPutMatrix
            ReDim NewOutputMatrix(Count, ColNumber)

            For ThisRow = 0 To Count
                For ThisCol = 0 To ColNumber
                    NewOutputMatrix(ThisRow, ThisCol) = OutputMatrix(ThisRow, ThisCol)
                Next
            Next

            ' The last column index of the result is one key column plus ColNum1 and ColNum2 data
            ' columns. A 3-column Matrix1 and a 2-column Matrix2 give 2 + 1 = 3, so four columns
            ' remain and the unused filler at index 4 is dropped.
            ColNumber = UBound(Matrix1, 2) + UBound(Matrix2, 2)
            'I delete excess columns
            ReDim Preserve NewOutputMatrix(Count, ColNumber)

            ' Only when Matrix2 was wider did it take the left block, so only that case needs
            ' reordering.
            If ColNum2 <= ColNum1 Then
                sMxJoinOuter = NewOutputMatrix
                Exit Function
            Else
                'I switch columns order
                Dim SwitchedOutputMatrix(,) As Object
                ReDim SwitchedOutputMatrix(Count, ColNumber)
                ' Here Matrix1's data sits after Matrix2's ColNum2 columns. It moves to columns
                ' 1..ColNum1, and Matrix2's data moves to the columns after it.
                If ColNum2 > ColNum1 Then
                    For ThisRow = 0 To Count
                        SwitchedOutputMatrix(ThisRow, 0) = NewOutputMatrix(ThisRow, 0)
                        For ThisCol = 1 To ColNum1
                            SwitchedOutputMatrix(ThisRow, ThisCol) = NewOutputMatrix(ThisRow, ThisCol + ColNum2)
                        Next
                        For ThisCol = 1 To ColNum2
                            SwitchedOutputMatrix(ThisRow, ThisCol + ColNum1) = NewOutputMatrix(ThisRow, ThisCol)
                        Next
                    Next
                End If

                sMxJoinOuter = SwitchedOutputMatrix
            End If


        End Function

        ''' <summary>
        ''' True only for a square matrix where each element equals its mirror across the diagonal,
        ''' compared with late-bound &lt;&gt;. Each pair is checked twice, which does not change the
        ''' result.
        ''' </summary>
        Public Shared Function sMxIsSymmetric(ByVal Matrix(,) As Object) As Object

            'The function evaluates true if the matrix is a squared matrix with opposite symmetrical elements,
            'false otherwise.

            'I count the number of rows of the input matrix
            Dim ColNum As Integer = UBound(Matrix, 1)

            'I count the number of columns of the input matrix
            Dim RowNum As Integer = UBound(Matrix, 2)

            ' Despite their names, ColNum holds the last row index and RowNum the last column
            ' index; only their equality matters here. A non-square matrix is not symmetric.
            If ColNum <> RowNum Then
                sMxIsSymmetric = False
                Exit Function
            End If

            For ThisRow = 0 To UBound(Matrix, 1)

                For ThisCol = 0 To UBound(Matrix, 1)
                    'If the matrix is not symmetrical right away I evaluate it false
                    If Matrix(ThisRow, ThisCol) <> Matrix(ThisCol, ThisRow) Then
                        sMxIsSymmetric = False
                        Exit Function
                    End If
                Next

            Next

            sMxIsSymmetric = True

        End Function

        ''' <summary>
        ''' Nothing for either argument gives False before UBound is reached. Matrices of different
        ''' shape are unequal without any element being compared.
        ''' </summary>
        Public Shared Function sMxIsEqual(ByVal Matrix_A(,) As Object, ByVal Matrix_B(,) As Object) As Object

            'The function evaluates true if two matrices are equal, false otherwise.

            If IsNothing(Matrix_A) Then
                sMxIsEqual = False
                Exit Function
            End If

            If IsNothing(Matrix_B) Then
                sMxIsEqual = False
                Exit Function
            End If

            If UBound(Matrix_A, 1) <> UBound(Matrix_B, 1) Then
                sMxIsEqual = False
                Exit Function
            End If

            If UBound(Matrix_A, 2) <> UBound(Matrix_B, 2) Then
                sMxIsEqual = False
                Exit Function
            End If

            For ThisRow = 0 To UBound(Matrix_A, 1)
                ' Uses Matrix_B's column bound, which matches Matrix_A's after the checks above.
                For ThisCol = 0 To UBound(Matrix_B, 2)
                    If Matrix_A(ThisRow, ThisCol) <> Matrix_B(ThisRow, ThisCol) Then
                        sMxIsEqual = False
                        Exit Function
                    End If
                Next
            Next

            sMxIsEqual = True

        End Function

        ''' <summary>
        ''' Builds an arithmetic sequence from from_number toward to_number as a column, or as a
        ''' transposed row when AsCol is False; the step defaults to 1.
        ''' </summary>
        Public Shared Function sVecSequence(ByVal from_number As Double, ByVal to_number As Double, Optional ByVal step_number As Object = sMissing, Optional ByVal AsCol As Object = sMissing) As Object

            If sIsMissing(step_number) Then
                step_number = 1
            End If

            If sIsMissing(AsCol) Then
                AsCol = True
            End If

            ' A descending range forces a negative step whatever sign was passed, so 5 to 1 with
            ' step 2 gives 5, 3, 1.
            If from_number > to_number Then
                step_number = -Math.Abs(CDbl(step_number))
            End If

            ' Equal endpoints return the single number, not an array.
            If from_number = to_number Then
                sVecSequence = from_number
                Exit Function
            End If

            ' The last index is the floor of |range / step|, computed in Decimal so that 0 to 0.3
            ' with step 0.1 gives 3 (four entries), where Double division lands just under 3. A
            ' zero step makes the Decimal division throw. to_number is included only when the
            ' range is a whole multiple of the step.
            Dim ThisOutputMatrix(,) As Object, RowNum As Integer = Math.Floor(Math.Abs((CDec(to_number) - CDec(from_number)) / CDec(step_number)))

            ReDim ThisOutputMatrix(RowNum, 0)

            For r = 0 To RowNum
                ' Each entry is from_number plus r steps rather than a running sum, so rounding
                ' does not build up.
                ThisOutputMatrix(r, 0) = from_number + step_number * r
            Next

            If AsCol = False Then
                ThisOutputMatrix = Transpose(ThisOutputMatrix)
            End If

            sVecSequence = ThisOutputMatrix

        End Function

        ''' <summary>
        ''' Deals Vector across NumberOfPiles columns row by row, starting in 1-based pile
        ''' StartupPileNumber on the first row. First-row cells before the start and cells after the
        ''' last element get globalExcelDefaultMissingValue. A start pile beyond NumberOfPiles
        ''' returns #VALUE!.
        ''' </summary>
        Public Shared Function sVecSeparate(ByVal Vector() As Object, ByVal NumberOfPiles As Integer, Optional ByVal StartupPileNumber As Object = sMissing, Optional ByVal ColMajorOrder As Object = sMissing) As Object

            If sIsMissing(ColMajorOrder) Then
                ColMajorOrder = True
            End If

            If sIsMissing(StartupPileNumber) Then
                StartupPileNumber = 1
            End If

            If StartupPileNumber > NumberOfPiles Then

                sVecSeparate = ADXExcelError.xlErrorValue

                Exit Function

            End If

            Dim i As Integer, LenVec As Integer = UBound(Vector, 1), RowNum As Integer
            Dim ColNum As Integer

            Dim NumberOfRowsForNormalPiles As Double = (LenVec + StartupPileNumber) / NumberOfPiles

            ' LenVec + StartupPileNumber counts the cells used: LenVec + 1 elements plus
            ' StartupPileNumber - 1 skipped cells. RowNum is that count over the pile count,
            ' rounded up, minus one. With 5 elements, 3 piles and start 2, 6 cells divide evenly
            ' and RowNum is 1; with start 3, 7 cells give RowNum 2.
            If sRemainder(LenVec + StartupPileNumber, NumberOfPiles) = 0 Then
                RowNum = Math.Floor((LenVec + StartupPileNumber) / NumberOfPiles) - 1
            Else
                RowNum = Math.Floor((LenVec + StartupPileNumber) / NumberOfPiles)
            End If

            ColNum = NumberOfPiles - 1

            Dim OutputMatrix(,) As Object
            Dim ThisCol As Integer, ThisRow As Integer

            ReDim OutputMatrix(RowNum, ColNum)

            i = 0

            For ThisRow = 0 To RowNum
                For ThisCol = 0 To ColNum
                    If ThisRow = 0 And (ThisCol + 1) < StartupPileNumber Then
                        OutputMatrix(ThisRow, ThisCol) = globalExcelDefaultMissingValue
                    Else
                        ' i walks Vector in order; once it passes LenVec, the remaining cells are
                        ' padding.
                        If i <= LenVec Then
                            OutputMatrix(ThisRow, ThisCol) = Vector(i)
                            i = i + 1
                        Else
                            OutputMatrix(ThisRow, ThisCol) = globalExcelDefaultMissingValue
                        End If
                    End If
                Next
            Next

            ' With ColMajorOrder False the matrix is transposed, so each pile becomes a row.
            If ColMajorOrder = False Then
                OutputMatrix = Transpose(OutputMatrix)
            End If


            sVecSeparate = OutputMatrix

        End Function

        ''' <summary>
        ''' Returns each element's 1-based rank in sorted order, ascending unless Ascending is
        ''' False. {30, 10, 30} ascending gives {2, 1, 2}: Array.IndexOf finds the first equal
        ''' entry, so ties share the lowest rank.
        ''' </summary>
        Public Shared Function sVecOrder(ByVal Vector() As Object, Optional ByVal Ascending As Object = sMissing) As Object

            Dim SortedVector() As Object
            Dim LenVec As Integer = UBound(Vector, 1)
            ReDim SortedVector(LenVec)

            ' Sorting a copy keeps Vector in its original order for the rank lookup below.
            Vector.CopyTo(SortedVector, 0)

            If sIsMissing(Ascending) OrElse CBool(Ascending) Then
                ' Array.Sort compares the Object elements through IComparable, so a mix of text
                ' and numbers throws.
                Array.Sort(SortedVector)
            Else
                Array.Sort(SortedVector)
                Array.Reverse(SortedVector)
            End If
            Dim ThisOutputVector() As Object
            ReDim ThisOutputVector(LenVec)

            For x = 0 To LenVec
                ThisOutputVector(x) = Array.IndexOf(SortedVector, Vector(x)) + 1
            Next

            sVecOrder = ThisOutputVector

        End Function

        ''' <summary>
        ''' Sorts in place: the array reference is passed ByVal, so the caller's own array is
        ''' reordered and returned. Descending order is an ascending sort reversed.
        ''' </summary>
        Public Shared Function sVecSort(ByVal Vector() As Object, Optional ByVal Ascending As Object = sMissing) As Object

            If sIsMissing(Ascending) OrElse CBool(Ascending) Then
                Array.Sort(Vector)
            Else
                Array.Sort(Vector)
                Array.Reverse(Vector)
            End If

            sVecSort = Vector

        End Function

        ''' <summary>
        ''' Evaluates Expression once per element, with variable bound to that element, and keeps
        ''' the top-left entry of each result, giving an output of the same shape.
        ''' </summary>
        Public Shared Function sMxElementApply(ByVal Matrix(,) As Object, ByVal Expression As String, ByVal variable As String) As Object(,)

            Dim RowNum As Integer = UBound(Matrix, 1), ColNum As Integer = UBound(Matrix, 2)
            Dim OutputMatrix(,) As Object

            ReDim OutputMatrix(RowNum, ColNum)

            For ThisRow = 0 To RowNum
                For ThisCol = 0 To ColNum
                    OutputMatrix(ThisRow, ThisCol) = sEvaluateExpression(Expression, variable, Matrix(ThisRow, ThisCol))(0, 0)
                Next
            Next
            Return OutputMatrix

        End Function

        ''' <summary>
        ''' Evaluates Expression once per row, giving sMxGetRow the 1-based row number ThisRow + 1,
        ''' and stores each whole result in one cell of a single-column output.
        ''' </summary>
        Public Shared Function sMxRowApply(ByVal Matrix(,) As Object, ByVal Expression As String, ByVal variable As String) As Object

            Dim RowNum As Integer = UBound(Matrix, 1)
            Dim OutputMatrix(,) As Object

            ReDim OutputMatrix(RowNum, 0)

            For ThisRow = 0 To RowNum
                OutputMatrix(ThisRow, 0) = sEvaluateExpression(Expression, variable, sMxGetRow(Matrix, ThisRow + 1))
            Next

            sMxRowApply = OutputMatrix

        End Function

        ''' <summary>
        ''' Works like sMxRowApply but per column: sMxGetCol gets the 1-based column number, and the
        ''' results form one output row.
        ''' </summary>
        Public Shared Function sMxColApply(ByVal Matrix(,) As Object, ByVal Expression As String, ByVal variable As String) As Object

            Dim ColNum As Integer = UBound(Matrix, 2)
            Dim OutputMatrix(,) As Object
            ReDim OutputMatrix(0, ColNum)

            For ThisCol = 0 To ColNum
                OutputMatrix(0, ThisCol) = sEvaluateExpression(Expression, variable, sMxGetCol(Matrix, ThisCol + 1))
            Next
            Return OutputMatrix

        End Function

        #End Region

    End Class

#End Region

End Class
