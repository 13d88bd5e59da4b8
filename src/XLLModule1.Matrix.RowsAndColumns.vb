' Row and column operations on 2-D Object arrays for the add-in's matrix worksheet functions:
' extracting, deleting, replacing and inserting rows, columns and rectangular blocks. Every row or
' column index a caller passes is 1-based and is turned into a zero-based array position by
' subtracting one. Optional bounds arrive as sMissing and default to the whole matrix, taken from
' UBound. Column insertion reuses row insertion by transposing in and out, and block replacement
' grows rows by transposing, because ReDim Preserve can resize only the last dimension.
Imports System.Runtime.InteropServices

Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Interop.Excel.XlFileFormat
Imports Microsoft.Office.Core

Imports AddinExpress.MSO
Imports AddinExpress.XL
Imports System.Windows.Forms


Partial Public Class XLLModule1
    Inherits AddinExpress.MSO.ADXXLLModule
    Partial Friend Class XLLContainer 'Matrix functions

        ''' <summary>
        ''' Returns the 1-based columns from_index through to_index, both inclusive, as a new array
        ''' with every row of Matrix.
        ''' </summary>
        Public Shared Function sMxGetCols(
            Matrix As Object(,),
            Optional ByVal from_index As Object = sMissing,
            Optional ByVal to_index As Object = sMissing) As Object
            Dim i, j, M As Integer
            Dim N As Object
            Dim ret As Object
            Dim step_by, c As Integer
            If sIsMissing(from_index) Then from_index = 1
            ' The default is UBound plus one, which is the 1-based number of the last column.
            If sIsMissing(to_index) Then to_index = UBound(Matrix, 2) + 1
            ' c is the upper index of the result, one less than the column count; for from_index 3
            ' and to_index 1, c is 2, giving three columns.
            c = Math.Abs(to_index - from_index)
            M = UBound(Matrix, 1)
            ReDim ret(M, c)
            i = 0
            step_by = 1
            ' A descending range steps backwards, so the columns come out in reverse order, for
            ' example 3, 2, 1.
            If to_index < from_index Then step_by = -1
            For N = from_index To to_index Step step_by
                For j = 0 To M
                    ' N is 1-based while Matrix is zero-based, hence N - 1; i is the next free
                    ' result column.
                    ret(j, i) = Matrix(j, N - 1)
                Next
                i += 1
            Next
            Return ret
        End Function

        ''' <summary>
        ''' Returns a copy of Matrix without the 1-based row index, so the result has one row fewer.
        ''' </summary>
        Public Shared Function sMxDeleteRow(Matrix As Object(,), index As Integer)
            Dim nc, NR, i, j, k As Integer
            Dim ret As Object
            nc = UBound(Matrix, 2)
            NR = UBound(Matrix, 1)
            ' A single-row matrix would leave nothing, so the Excel #NULL! error is returned
            ' instead of an empty array.
            If NR = 0 Then Return ADXExcelError.xlErrorNull

            ReDim ret(NR - 1, nc)

            k = 0
            For i = 0 To NR
                ' k only advances on kept rows, so the rows below the deleted one shift up by one.
                If i <> index - 1 Then
                    For j = 0 To nc
                        ret(k, j) = Matrix(i, j)
                    Next
                    k += 1
                End If
            Next
            Return ret
        End Function

        Public Shared Function sMxDeleteCol(Matrix As Object(,), index As Integer)
            Dim nc, NR, i, j, k As Integer
            Dim ret As Object
            nc = UBound(Matrix, 2)
            NR = UBound(Matrix, 1)

            ' As with rows, deleting the only column yields #NULL! instead of an array.
            If nc = 0 Then Return ADXExcelError.xlErrorNull

            ReDim ret(NR, nc - 1)

            k = 0
            For i = 0 To nc
                ' k counts the columns kept so far, closing the gap left by the skipped column.
                If i <> index - 1 Then
                    For j = 0 To NR
                        ret(j, k) = Matrix(j, i)
                    Next
                    k += 1
                End If
            Next
            Return ret
        End Function


        ''' <summary>
        ''' Copies Matrix and puts the first row of NewRow in place of the 1-based row index; NewRow
        ''' must have at least as many columns as Matrix.
        ''' </summary>
        Public Shared Function sMxReplaceRow(
            Matrix As Object(,),
            index As Integer,
            NewRow As Object(,)) As Object

            Dim i, j, x As Integer
            Dim ret As Object
            Dim nc, NR As Integer

            nc = UBound(Matrix, 2)
            NR = UBound(Matrix, 1)

            ReDim ret(NR, nc)
            x = 0
            For i = 0 To NR
                If i <> index - 1 Then
                    For j = 0 To nc
                        ret(i, j) = Matrix(i, j)
                    Next
                End If

                ' Only row 0 of NewRow is read, whatever its height.
                If i = index - 1 Then
                    For j = 0 To nc
                        ret(i, j) = NewRow(0, j)
                    Next
                End If
            Next

            Return ret
        End Function


        ''' <summary>
        ''' Column counterpart of sMxReplaceRow: the 1-based column index takes the values of the
        ''' first column of NewCol, which needs at least as many rows as Matrix.
        ''' </summary>
        Public Shared Function sMxReplaceCol(
            Matrix As Object(,),
            index As Integer,
            NewCol As Object(,)) As Object

            Dim i, j, x As Integer
            Dim ret As Object
            Dim nc, NR As Integer

            nc = UBound(Matrix, 2)
            NR = UBound(Matrix, 1)

            ReDim ret(NR, nc)

            For i = 0 To nc
                If i <> index - 1 Then
                    For j = 0 To NR
                        ret(j, i) = Matrix(j, i)
                    Next
                End If

                If i = index - 1 Then
                    For j = 0 To NR
                        ret(j, i) = NewCol(j, 0)
                    Next
                End If
            Next

            Return ret
        End Function


        ''' <summary>
        ''' Extracts the inclusive 1-based block from_row..to_row by from_col..to_col; each bound
        ''' left out extends the block to that edge of the matrix.
        ''' </summary>
        Public Shared Function sMxGetSubMatrix(
            Matrix As Object(,),
            Optional ByVal from_row As Object = sMissing,
            Optional ByVal to_row As Object = sMissing,
            Optional ByVal from_col As Object = sMissing,
            Optional ByVal to_col As Object = sMissing) As Object

            Dim i, j, ic, jc As Integer
            Dim ip, jp As Object
            Dim ret As Object

            If sIsMissing(from_row) Then from_row = 1
            If sIsMissing(to_row) Then to_row = UBound(Matrix, 1) + 1
            If sIsMissing(from_col) Then from_col = 1
            If sIsMissing(to_col) Then to_col = UBound(Matrix, 2) + 1

            Matrix = sIfEscalarToMatrix(Matrix)

            ' jc and ic are upper indices, so rows 2 to 4 give ic = 2 and three rows, read from
            ' zero-based rows 1 to 3.
            jc = to_col - from_col
            ic = to_row - from_row
            ReDim ret(ic, jc)

            i = 0
            j = 0
            For ip = from_row - 1 To to_row - 1
                j = 0
                For jp = from_col - 1 To to_col - 1
                    ret(i, j) = Matrix(ip, jp)
                    j += 1
                Next
                i += 1
            Next

            Return ret
        End Function


        ''' <summary>
        ''' Writes SubMatrix into Matrix with its top-left cell at the 1-based position begin_row,
        ''' begin_col, enlarging the result when the block extends past the right or bottom edge.
        ''' </summary>
        Public Shared Function sMxReplaceSubMatrix(ByVal Matrix As Object(,),
                        ByVal SubMatrix As Object(,),
                        ByVal begin_row As Integer,
                        ByVal begin_col As Integer) As Object

            Dim ret As Object = Matrix
            Matrix = sIfEscalarToMatrix(Matrix)
            Dim y, x, endx, endy, i, j, ip, jp As Integer

            Dim CurrentMaxCol, CurrentMaxRow As Integer
            Dim SubMatrixMaxCol, SubMatrixMaxRow As Integer
            Dim endMaxCol, endMaxRow As Integer
            CurrentMaxCol = UBound(Matrix, 2)
            CurrentMaxRow = UBound(Matrix, 1)
            SubMatrixMaxCol = UBound(SubMatrix, 2)
            SubMatrixMaxRow = UBound(SubMatrix, 1)

            y = begin_row - 1
            x = begin_col - 1

            ' endx and endy are the last zero-based column and row the block covers; for a 3x3
            ' matrix and a 2x2 block at (3, 3) both are 3, so the result grows to 4x4.
            endx = SubMatrixMaxCol + x
            endMaxCol = Math.Max(CurrentMaxCol, endx)

            endy = SubMatrixMaxRow + y
            endMaxRow = Math.Max(CurrentMaxRow, endy)

            ' ReDim Preserve keeps existing values and may change only the last dimension, which
            ' here is the column count.
            If endMaxCol > CurrentMaxCol Then
                ReDim Preserve ret(CurrentMaxRow, endMaxCol)
            End If
            ' To add rows, the array is transposed so rows become the last dimension, resized to
            ' endMaxCol by endMaxRow, and transposed back; cells added this way that the block
            ' does not cover stay Nothing.
            If endMaxRow > CurrentMaxRow Then
                Dim MatrixT(,) As Object = Transpose(ret)
                ReDim Preserve MatrixT(endMaxCol, endMaxRow)
                ret = Transpose(MatrixT)
            End If


            i = 0
            j = 0
            ' Copies the whole block; i and j walk SubMatrix from (0, 0) while ip and jp walk the
            ' target cells.
            For ip = y To endy
                j = 0
                For jp = x To endx
                    ret(ip, jp) = SubMatrix(i, j)
                    j += 1
                Next
                i += 1
            Next

            Return ret
        End Function


        ''' <summary>
        ''' Inserts the rows of rows into Matrix after the 1-based row AfterRowNumber: 0 puts them
        ''' first, and the default, the matrix's row count, appends them.
        ''' </summary>
        Public Shared Function sMxBindRows(
            Matrix As Object(,),
            rows As Object(,),
            Optional ByVal AfterRowNumber As Object = sMissing) As Object

            If sIsMissing(AfterRowNumber) Then AfterRowNumber = UBound(Matrix, 1) + 1

            Dim MatrixSize, RowsSize As Object
            MatrixSize = sMxSize(Matrix, sMissing)
            RowsSize = sMxSize(rows, sMissing)

            ' rows is passed to sMxResize with its own row count and Matrix's column count, so its
            ' width matches the copy loops that run to nc.
            rows = sMxResize(rows, RowsSize(0, 0) + 1, MatrixSize(0, 1) + 1)

            Dim NR1, NR2 As Object, nc, NEWNR As Integer
            NR1 = MatrixSize(0, 0) + 1
            NR2 = RowsSize(0, 0) + 1
            nc = MatrixSize(0, 1)
            ' The size values from sMxSize are used as zero-based upper indices, so NEWNR is the
            ' upper row index of the combined array: 4 rows plus 2 rows gives 5.
            NEWNR = NR1 + NR2 - 1
            Dim ret As Object
            ReDim ret(NEWNR, nc)
            Dim i, k As Object
            Dim j As Integer

            If AfterRowNumber = 0 Then
                For k = 0 To RowsSize(0, 0)
                    For j = 0 To nc
                        ret(k, j) = rows(k, j)
                    Next
                Next
                For i = 0 To MatrixSize(0, 0)
                    For j = 0 To nc
                        ret(i + RowsSize(0, 0) + 1, j) = Matrix(i, j)
                    Next
                Next
            End If

            ' Middle insertion: with 4 matrix rows, 2 new rows and AfterRowNumber 2, result rows
            ' 0-1 come from Matrix, rows 2-3 from rows, and rows 4-5 from Matrix rows 2-3.
            If AfterRowNumber >= 1 And AfterRowNumber < MatrixSize(0, 0) + 1 Then
                For k = 0 To AfterRowNumber - 1
                    For j = 0 To nc
                        ret(k, j) = Matrix(k, j)
                    Next
                Next
                For i = 0 To RowsSize(0, 0)
                    For j = 0 To nc
                        ret(i + AfterRowNumber, j) = rows(i, j)
                    Next
                Next
                For i = 0 To MatrixSize(0, 0) - AfterRowNumber
                    For j = 0 To nc
                        ret(i + AfterRowNumber + RowsSize(0, 0) + 1, j) = Matrix(i + AfterRowNumber, j)
                    Next
                Next
            End If

            ' Appending: the whole matrix first, then the new rows from index MatrixSize(0, 0) + 1
            ' onward.
            If AfterRowNumber = MatrixSize(0, 0) + 1 Then
                For i = 0 To MatrixSize(0, 0)
                    For j = 0 To nc
                        ret(i, j) = Matrix(i, j)
                    Next
                Next
                For k = 0 To RowsSize(0, 0)
                    For j = 0 To nc
                        ret(k + MatrixSize(0, 0) + 1, j) = rows(k, j)
                    Next
                Next
            End If


            Return ret
        End Function

        Public Shared Function sMxBindCols(
            Matrix As Object(,),
            cols As Object(,),
            Optional ByVal AfterColNumber As Object = sMissing) As Object
            Matrix = Transpose(Matrix)
            cols = Transpose(cols)
            ' After transposing, the columns are rows, so AfterColNumber is handled as a row
            ' position and its default becomes the original column count; the final transpose
            ' restores the orientation.
            Return Transpose(sMxBindRows(Matrix, cols, AfterColNumber))

        End Function


    End Class

End Class
