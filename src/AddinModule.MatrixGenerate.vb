' Fills the current Excel selection with a chosen matrix pattern: ones or zeros on a diagonal or
' triangle, or a random correlation or covariance matrix. A single method reads the selection,
' anchors on its top-left cell and writes each cell by row and column offset from that anchor. The
' random cases first build a symmetric array in memory and pass it through
' XLLContainer.sMxNearestPositiveDefinite. They then write the lower triangle and diagonal as
' values and fill the upper triangle with formulas pointing at the mirrored lower cells. The Excel
' range references held along the way are released in a Finally block.
Imports System.Runtime.InteropServices
Imports AddinExpress.MSO
Imports Microsoft.Office.Core
Imports System.Windows.Forms
Imports Microsoft.Office.Interop
Imports System.Linq
Imports SAFE.RiskMeasures
Imports SAFE.OptimizationPortfolio
Imports SAFE.XOptim
Partial Public Class AddinModule
    Inherits ADXAddinModule


    ''' <summary>
    ''' Writes the pattern named by SelectedItem into the active selection, touching only the cells
    ''' the pattern covers, so any other cells keep their contents.
    ''' </summary>
    Public Sub cGeneralMatrixGenerate(ByVal SelectedItem As String)
        ' Lowercasing makes the match case-insensitive; an item matching no Case writes nothing.
        SelectedItem = LCase(SelectedItem)


        Dim XlRg As Excel.Range = Nothing
        Dim XlRg_tmp As Excel.Range = Nothing
        Try
            XlRg = ExcelApp.Selection


            Dim i As Integer
            Dim j As Integer
            Dim k As Integer
            Dim m As Integer
            ' These are zero-based last indices, so a 3-row by 4-column selection gives maxRow 2
            ' and maxColumn 3.
            Dim maxRow As Integer = XlRg.Rows.Count - 1
            Dim maxColumn As Integer = XlRg.Columns.Count - 1

            ' Both counts are at least 1, so the sum is zero only for a single-cell selection,
            ' which is left unchanged.
            If (maxRow + maxColumn = 0) Then
                Exit Sub
            End If

            ' The whole selection moves to XlRg_tmp so the Finally block still releases it, while
            ' XlRg becomes the top-left anchor for every Offset below.
            XlRg_tmp = XlRg
            XlRg = XlRg_tmp.Cells(1, 1)


            Select Case SelectedItem
                Case "ones (main diagonal)"
                    ' Only min(maxRow, maxColumn)+1 cells are written; a 3x5 selection sets (0,0),
                    ' (1,1) and (2,2).
                    For m = 0 To Math.Min(maxRow, maxColumn)
                        XlRg.Offset(m, m).Value = 1
                    Next m
                Case "ones (secondary diagonal)"
                    ' The top-left anchor is released before being replaced, because the Finally
                    ' block releases only whatever XlRg holds last.
                    Marshal.ReleaseComObject(XlRg)
                    ' The anchor moves to the top-right cell and the loop steps down-left; a 3x4
                    ' selection sets (0,3), (1,2) and (2,1).
                    XlRg = XlRg_tmp.Cells(1, maxColumn + 1)
                    For m = 0 To Math.Min(maxRow, maxColumn)
                        XlRg.Offset(m, -m).Value = 1
                    Next m
                Case "ones (lower triangular)"
                    ' (0,0) is written here and skipped by the j+k test, so together they cover
                    ' every cell whose row offset is at least its column offset.
                    XlRg.Offset(0, 0).Value = 1
                    For j = 0 To maxRow
                        For k = 0 To maxColumn
                            If (j >= k) And (j + k) <> 0 Then
                                XlRg.Offset(j, k).Value = 1
                            End If
                        Next k
                    Next j

                Case "ones (upper triangular)"
                    XlRg.Offset(0, 0).Value = 1
                    For j = 0 To maxRow
                        For k = 0 To maxColumn
                            If (j <= k) And (j + k) <> 0 Then
                                XlRg.Offset(j, k).Value = 1
                            End If
                        Next k
                    Next j

                Case "ones (strictly lower triangular)"
                    For j = 0 To maxRow
                        For k = 0 To maxColumn
                            ' (1,0) also satisfies j > k, so the result is every cell strictly
                            ' below the diagonal; the diagonal and upper cells are untouched.
                            If (j = 1) And (k = 0) Then
                                XlRg.Offset(j, k).Value = 1
                            End If
                            If (j > k) Then
                                XlRg.Offset(j, k).Value = 1
                            End If
                        Next k
                    Next j
                Case "ones (strictly upper triangular)"
                    For j = 0 To maxRow
                        For k = 0 To maxColumn
                            ' (0,1) also satisfies j < k, so this writes every cell strictly above
                            ' the diagonal.
                            If (j = 0) And (k = 1) Then
                                XlRg.Offset(j, k).Value = 1
                            End If
                            If (j < k) Then
                                XlRg.Offset(j, k).Value = 1
                            End If
                        Next k
                    Next j
                ' The zero cases follow the same cell patterns as the ones cases above, writing 0
                ' instead of 1.
                Case "zeros (main diagonal)"
                    For m = 0 To Math.Min(maxRow, maxColumn)
                        XlRg.Offset(m, m).Value = 0
                    Next m
                Case "zeros (secondary diagonal)"
                    Marshal.ReleaseComObject(XlRg)
                    XlRg = XlRg_tmp.Cells(1, maxColumn + 1)
                    For m = 0 To Math.Min(maxRow, maxColumn)
                        XlRg.Offset(m, -m).Value = 0
                    Next m
                Case "zeros (lower triangular)"
                    XlRg.Offset(0, 0).Value = 0
                    For j = 0 To maxRow
                        For k = 0 To maxColumn
                            If (j >= k) And (j + k) <> 0 Then
                                XlRg.Offset(j, k).Value = 0
                            End If
                        Next k
                    Next j

                Case "zeros (upper triangular)"
                    XlRg.Offset(0, 0).Value = 0
                    For j = 0 To maxRow
                        For k = 0 To maxColumn
                            If (j <= k) And (j + k) <> 0 Then
                                XlRg.Offset(j, k).Value = 0
                            End If
                        Next k
                    Next j

                Case "zeros (strictly lower triangular)"
                    For j = 0 To maxRow
                        For k = 0 To maxColumn
                            If (j = 1) And (k = 0) Then
                                XlRg.Offset(j, k).Value = 0
                            End If
                            If (j > k) Then
                                XlRg.Offset(j, k).Value = 0
                            End If
                        Next k
                    Next j
                Case "zeros (strictly upper triangular)"
                    For j = 0 To maxRow
                        For k = 0 To maxColumn
                            If (j = 0) And (k = 1) Then
                                XlRg.Offset(j, k).Value = 0
                            End If
                            If (j < k) Then
                                XlRg.Offset(j, k).Value = 0
                            End If
                        Next k
                    Next j
                Case "random (correlation matrix)"
                    ' Both random matrices are made square using the smaller dimension; a 3x5
                    ' selection yields a 3x3 matrix and leaves the last two columns alone.
                    maxRow = Math.Min(maxRow, maxColumn)
                    maxColumn = Math.Min(maxRow, maxColumn)
                    ' The array is declared without an element type, so it holds Object values.
                    Dim mAux(maxRow, maxColumn)
                    For j = 0 To maxRow
                        For k = 0 To maxColumn
                            If (j = 1) And (k = 0) Then
                                ' Each lower entry is Rnd() in [0,1), given a random sign and
                                ' rounded to 4 places, so it lies in (-1, 1).
                                mAux(j, k) = Math.Round(Rnd() * IIf(Rnd() > 0.5, 1, -1), 4)
                            End If
                            If (j > k) Then
                                mAux(j, k) = Math.Round(Rnd() * IIf(Rnd() > 0.5, 1, -1), 4)
                            End If
                        Next k
                    Next j

                    For m = 0 To Math.Min(maxRow, maxColumn)
                        mAux(m, m) = 1
                    Next m

                    ' Mirroring makes the array symmetric before it is adjusted.
                    For j = 0 To maxRow
                        For k = 0 To maxColumn
                            If (j = 0) And (k = 1) Then
                                mAux(j, k) = mAux(k, j)
                            End If
                            If (j < k) Then
                                mAux(j, k) = mAux(k, j)
                            End If
                        Next k
                    Next j

                    Dim mAux2(maxRow, maxColumn)
                    ' The returned array replaces the one just allocated and is read with the same
                    ' index bounds.
                    mAux2 = XLLContainer.sMxNearestPositiveDefinite(mAux)

                    ' Only the strictly lower entries of the adjusted matrix are written as
                    ' values; the diagonal is then forced to 1 regardless of what the adjustment
                    ' returned.
                    For j = 0 To maxRow
                        For k = 0 To maxColumn
                            If (j = 1) And (k = 0) Then
                                XlRg.Offset(j, k).Value = mAux2(j, k)
                            End If
                            If (j > k) Then
                                XlRg.Offset(j, k).Value = mAux2(j, k)
                            End If
                        Next k
                    Next j

                    'Ones on the main diagonal
                    For m = 0 To Math.Min(maxRow, maxColumn)
                        XlRg.Offset(m, m).Value = 1
                    Next m

                    ' Each upper cell becomes a formula referencing its mirror below, so the sheet
                    ' stays symmetric if a lower value is edited. For a selection starting at B2,
                    ' cell C2 (offset 0,1) gets "=$B$3", since Address returns an absolute
                    ' reference by default.
                    For j = 0 To maxRow
                        For k = 0 To maxColumn
                            If (j = 0) And (k = 1) Then
                                Dim RefTop As String = XlRg.Offset(k, j).Address(ReferenceStyle:=Excel.XlReferenceStyle.xlA1)
                                XlRg.Offset(j, k).Formula = "=" & RefTop
                            End If
                            If (j < k) Then
                                Dim RefTop As String = XlRg.Offset(k, j).Address(ReferenceStyle:=Excel.XlReferenceStyle.xlA1)
                                XlRg.Offset(j, k).Formula = "=" & RefTop
                            End If
                        Next k
                    Next j
                Case "random (covariance matrix)"
                    maxRow = Math.Min(maxRow, maxColumn)
                    maxColumn = Math.Min(maxRow, maxColumn)
                    Dim mAux(maxRow, maxColumn)
                    ' mVola holds the diagonal entries, which are then used as variances.
                    Dim mVola(maxRow) As Double

                    'Vola
                    For i = 0 To Math.Min(maxRow, maxColumn)
                        ' The first three arguments are the squares of 0.05, 0.12 and 0.30; each
                        ' result is stored directly as a diagonal entry.
                        mVola(i) = XLLContainer.sRAND_Triangular(5 / 100 * 5 / 100, 12 / 100 * 12 / 100, 30 / 100 * 30 / 100, 8348712389471288784L)
                        mAux(i, i) = mVola(i)
                    Next i


                    For j = 0 To maxRow
                        For k = 0 To maxColumn
                            If (j = 1) And (k = 0) Then
                                ' Each covariance is a random factor in (-1, 1) times the square
                                ' roots of the two diagonal entries. For example, factor 0.5 with
                                ' diagonals 0.0144 and 0.04 gives 0.5 × 0.12 × 0.2 = 0.012.
                                mAux(j, k) = Math.Round(Rnd() * IIf(Rnd() > 0.5, 1, -1), 4) * Math.Pow(mVola(j), 1 / 2) * Math.Pow(mVola(k), 1 / 2)
                            End If
                            If (j > k) Then
                                mAux(j, k) = Math.Round(Rnd() * IIf(Rnd() > 0.5, 1, -1), 4) * Math.Pow(mVola(j), 1 / 2) * Math.Pow(mVola(k), 1 / 2)
                            End If
                        Next k
                    Next j


                    ' Mirrors the lower triangle so the array passed for adjustment is symmetric.
                    For j = 0 To maxRow
                        For k = 0 To maxColumn
                            If (j = 0) And (k = 1) Then
                                mAux(j, k) = mAux(k, j)
                            End If
                            If (j < k) Then
                                mAux(j, k) = mAux(k, j)
                            End If
                        Next k
                    Next j

                    Dim mAux2(maxRow, maxColumn)
                    mAux2 = XLLContainer.sMxNearestPositiveDefinite(mAux)

                    ' Unlike the correlation case, the written diagonal comes from the adjusted
                    ' matrix rather than from mVola or a fixed 1.
                    For i = 0 To Math.Min(maxRow, maxColumn)
                        XlRg.Offset(i, i).Value = mAux2(i, i)
                    Next i

                    For j = 0 To maxRow
                        For k = 0 To maxColumn
                            If (j = 1) And (k = 0) Then
                                XlRg.Offset(j, k).Value = mAux2(j, k)
                            End If
                            If (j > k) Then
                                XlRg.Offset(j, k).Value = mAux2(j, k)
                            End If
                        Next k
                    Next j

                    ' Upper cells again become formulas pointing at their mirrored lower cells.
                    For j = 0 To maxRow
                        For k = 0 To maxColumn
                            If (j = 0) And (k = 1) Then
                                Dim RefTop As String = XlRg.Offset(k, j).Address(ReferenceStyle:=Excel.XlReferenceStyle.xlA1)
                                XlRg.Offset(j, k).Formula = "=" & RefTop
                            End If
                            If (j < k) Then
                                Dim RefTop As String = XlRg.Offset(k, j).Address(ReferenceStyle:=Excel.XlReferenceStyle.xlA1)
                                XlRg.Offset(j, k).Formula = "=" & RefTop
                            End If
                        Next k
                    Next j
            End Select

        Catch
        Finally
            ' The empty Catch means any error ends the work with no message, and cells already
            ' written stay written; both held references are released either way.
            If Not IsNothing(XlRg) Then _
                Marshal.ReleaseComObject(XlRg)
            If Not IsNothing(XlRg_tmp) Then _
                Marshal.ReleaseComObject(XlRg_tmp)
        End Try
    End Sub
End Class
