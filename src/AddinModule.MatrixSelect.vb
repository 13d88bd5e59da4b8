' Selects a patterned subset of the cells in the current Excel selection, such as a diagonal,
' triangle, band or alternating rows or columns. cGeneralMatrixSelect picks the pattern by name
' and walks row and column offsets from a corner cell of the selection. It grows one union range
' through cUnionRelease, which releases each intermediate COM range as it goes. The finished union
' replaces the selection, and any error leaves the selection unchanged.
Imports System.Runtime.InteropServices
Imports Microsoft.Office.Core
Imports System.Windows.Forms
Imports Microsoft.VisualBasic
Imports Microsoft.Office.Interop
Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class AddinModule
    Inherits AddinExpress.MSO.ADXAddinModule

    'Special Matrices

    Public Sub cGeneralMatrixSelect(ByVal SelectedItem As String)
        ' Lowercasing makes pattern names case-insensitive; an unmatched name leaves r Nothing, so
        ' r.Select throws and the Catch returns without changing anything.
        SelectedItem = LCase(SelectedItem)
        Dim r1 As Excel.Range = Nothing
        Dim r As Excel.Range = Nothing
        Dim ncol As Integer
        Dim nrow As Integer
        Dim i, j, k, m, n As Integer

        Try
            r1 = Me.ExcelApp.Selection
            ' nrow and ncol are zero-based maximum offsets, so a 3x4 selection gives nrow = 2 and
            ' ncol = 3.
            nrow = r1.Rows.Count - 1
            ncol = r1.Columns.Count - 1

            ' A single-cell selection has no pattern to pick, so the selection is left as is.
            If nrow + ncol = 0 Then
                Exit Sub
            End If
            Dim rSel As Excel.Range = r1
            ' The top-left cell becomes the anchor, and Offset(i, j) then addresses row i, column
            ' j of the selection; only the anchor is kept, so the full selection is released.
            r1 = rSel.Cells(1, 1)
            Marshal.ReleaseComObject(rSel)

            Select Case SelectedItem
                Case "main diagonal"
                    ' Offset(0, 0) gives r its own range object, so cUnionRelease can release it
                    ' without releasing the anchor r1.
                    r = r1.Offset(0, 0)
                    ' The diagonal stops at the shorter side, so a 3x5 selection adds offsets 1
                    ' and 2 after the anchor.
                    For k = 1 To Math.Min(nrow, ncol) Step 1
                        r = cUnionRelease(r, r1.Offset(k, k))
                    Next

                Case "secondary diagonal"
                    rSel = r1
                    ' The secondary patterns re-anchor at the top-right cell, column ncol + 1 of
                    ' the 1-based Cells, and walk leftwards with negative column offsets.
                    r1 = rSel.Cells(1, ncol + 1)
                    Marshal.ReleaseComObject(rSel)
                    r = r1.Offset(0, 0)
                    For k = 1 To Math.Min(nrow, ncol) Step 1
                        r = cUnionRelease(r, r1.Offset(k, -k))
                    Next


                Case "lower triangular"

                    r = r1.Offset(0, 0)
                    For i = 0 To nrow
                        For j = 0 To ncol
                            ' The (i + j) <> 0 test skips the anchor, which is already in r.
                            If i >= j And (i + j) <> 0 Then r = cUnionRelease(r, r1.Offset(i, j))
                        Next j
                    Next i

                Case "upper triangular"

                    r = r1.Offset(0, 0)
                    For i = 0 To nrow
                        For j = 0 To ncol
                            If i <= j And (i + j) <> 0 Then r = cUnionRelease(r, r1.Offset(i, j))
                        Next j
                    Next i

                Case "strictly lower triangular"
                    For i = 0 To nrow
                        For j = 0 To ncol
                            ' The strict triangle excludes the anchor, so r is seeded at (1, 0),
                            ' the first qualifying cell in row-major order; a one-row selection
                            ' never seeds r, and the Catch then leaves the selection unchanged.
                            If i = 1 And j = 0 Then r = r1.Offset(i, j)
                            If i > j Then r = cUnionRelease(r, r1.Offset(i, j))
                        Next j
                    Next i

                Case "strictly upper triangular"
                    For i = 0 To nrow
                        For j = 0 To ncol
                            ' This mirrors the lower case, seeding at (0, 1), the first cell right
                            ' of the diagonal.
                            If i = 0 And j = 1 Then r = r1.Offset(i, j)
                            If i < j Then r = cUnionRelease(r, r1.Offset(i, j))
                        Next j
                    Next i

                Case "alternate rows"

                    For m = 0 To nrow
                        For n = 0 To ncol
                            If m = 0 And n = 0 Then r = r1.Offset(m, n)
                            ' Rows are kept where sRemainder(m, 2) = 0, with r seeded at the
                            ' anchor before the first union.
                            If XLLModule1.XLLContainer.sRemainder(m, 2) = 0 Then r = cUnionRelease(r, r1.Offset(m, n))
                        Next n
                    Next m

                Case "alternate columns"

                    For m = 0 To nrow
                        For n = 0 To ncol
                            If m = 0 And n = 0 Then r = r1.Offset(m, n)
                            ' This is the same test as for alternate rows, applied to the column
                            ' offset n.
                            If XLLModule1.XLLContainer.sRemainder(n, 2) = 0 Then r = cUnionRelease(r, r1.Offset(m, n))
                        Next n
                    Next m


                Case "upper bidiagonal"
                    r = r1.Offset(0, 0)
                    For i = 0 To nrow
                        For k = 0 To ncol
                            ' The band is the main diagonal plus the cell just right of it (k = i
                            ' + 1).
                            If (i = k Or k = i + 1) And (i + k) <> 0 Then r = cUnionRelease(r, r1.Offset(i, k))
                        Next k
                    Next i
                Case "lower bidiagonal"
                    r = r1.Offset(0, 0)
                    For j = 0 To nrow
                        For k = 0 To ncol
                            ' The band is the main diagonal plus the cell just below it (j = k +
                            ' 1).
                            If (j = k Or j = k + 1) And (j + k) <> 0 Then r = cUnionRelease(r, r1.Offset(j, k))
                        Next k
                    Next j

                Case "tridiagonal"
                    r = r1.Offset(0, 0)
                    For i = 0 To nrow
                        For j = 0 To ncol
                            If (i = j Or i = j + 1 Or j = i + 1) And (i + j) <> 0 Then r = cUnionRelease(r, r1.Offset(i, j))
                        Next j
                    Next i

                Case "secondary upper bidiagonal"
                    rSel = r1
                    r1 = rSel.Cells(1, ncol + 1)
                    Marshal.ReleaseComObject(rSel)
                    r = r1.Offset(0, 0)
                    For i = 0 To nrow
                        For k = 0 To ncol
                            ' The pattern mirrors the upper bidiagonal leftwards from the
                            ' top-right anchor, using -k.
                            If (i = k Or k = i + 1) And (i + k) <> 0 Then r = cUnionRelease(r, r1.Offset(i, -k))
                        Next k
                    Next i

                Case "secondary lower bidiagonal"
                    rSel = r1
                    r1 = rSel.Cells(1, ncol + 1)
                    Marshal.ReleaseComObject(rSel)
                    r = r1.Offset(0, 0)
                    For j = 0 To nrow
                        For k = 0 To ncol
                            If (j = k Or j = k + 1) And (j + k) <> 0 Then r = cUnionRelease(r, r1.Offset(j, -k))
                        Next k
                    Next j

                Case "secondary tridiagonal"
                    rSel = r1
                    r1 = rSel.Cells(1, ncol + 1)
                    Marshal.ReleaseComObject(rSel)
                    r = r1.Offset(0, 0)
                    For i = 0 To nrow
                        For j = 0 To ncol
                            If (i = j Or i = j + 1 Or j = i + 1) And (i + j) <> 0 Then r = cUnionRelease(r, r1.Offset(i, -j))
                        Next j
                    Next i

            End Select

            ' Selecting the union replaces the user's selection with the chosen pattern.
            r.Select()
            Return
        Catch ex As Exception

            Return

        Finally

            ' The anchor and the final union are released here even when a Case or Select fails.
            If Not (IsNothing(r1)) Then Marshal.ReleaseComObject(r1)
            If Not (IsNothing(r)) Then Marshal.ReleaseComObject(r)

        End Try

    End Sub

    Private Function cUnionRelease(ByVal r As Excel.Range, ByVal cell As Excel.Range) As Excel.Range
        ' The new union is returned and both inputs are released, so only one live union is held
        ' per loop step; callers must not use r or cell afterwards.
        Dim u As Excel.Range = Me.ExcelApp.Union(r, cell)
        Marshal.ReleaseComObject(r)
        Marshal.ReleaseComObject(cell)
        Return u
    End Function

End Class
