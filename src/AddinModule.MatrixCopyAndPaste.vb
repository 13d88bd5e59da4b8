' Copies the values of the current Excel selection, which may span several areas, to an output
' range, rearranged by the layout option the caller names. Each cell's column, row and value are
' first gathered into parallel arrays in visiting order: area by area, then row by row within an
' area. Positions are then made relative to the smallest row and column, and every value is
' written with Offset from one anchor cell. All writes happen only after every cell has been read.
Imports Excel = Microsoft.Office.Interop.Excel
Imports SAFE.XLLModule1
Imports Extreme.Numerics
Imports Extreme.Statistics
Imports Extreme.Mathematics
Imports Extreme.Mathematics.Optimization
Imports Extreme.Mathematics.Curves
Imports Extreme.Statistics.Multivariate
Imports Extreme.Statistics.Distributions
Imports Extreme.Statistics.Tests
Imports Extreme.DataAnalysis
Imports Newtonsoft.Json

Partial Public Class AddinModule
    Inherits AddinExpress.MSO.ADXAddinModule

    Public Sub cGeneralMatrixCopyAndPaste(ByVal SelectedItem As String, OutputRangeAddress As String)
        ' Case labels below are lowercase, so matching ignores case; an unmatched option writes
        ' nothing.
        SelectedItem = LCase(SelectedItem)
        Dim rSelection As Excel.Range = Nothing
        Dim rTemp As Excel.Range = Nothing
        Dim rOutput As Excel.Range = Nothing

        Dim nArea As Integer
        Dim nRows As Integer
        Dim nCols As Integer

        Dim vC As Object() = Nothing
        Dim vR As Object() = Nothing
        Dim vV As Object() = Nothing
        Dim vX As Object() = Nothing

        Dim vT As Integer() = Nothing
        Dim vU As Integer() = Nothing
        Dim vM As Object() = Nothing
        Dim vN As Object() = Nothing

        Try
            rSelection = ExcelApp.Selection
            rOutput = cGetRangeFullAddress(OutputRangeAddress)
            ' Every write is an Offset from the cell returned here, so the output grows right and
            ' down from it.
            rOutput = cGetArrayTopLeftCell(rOutput)

            nArea = rSelection.Areas.Count
            For i As Integer = 1 To nArea Step 1
                ' The previous area's COM reference is released before the variable is reassigned.
                If Not IsNothing(rTemp) Then Marshal.ReleaseComObject(rTemp)
                rTemp = rSelection.Areas.Item(i)
                nRows = rTemp.Rows.Count
                nCols = rTemp.Columns.Count
                For j As Integer = 1 To nRows Step 1
                    For k As Integer = 1 To nCols Step 1
                        vC = {rTemp.Cells(j, k).column}
                        vR = {rTemp.Cells(j, k).row}
                        vV = {rTemp.Cells(j, k).value}
                        ' The very first cell seeds the three arrays; later cells go through
                        ' sVecBind, and the loops after this one index vX, vM and vN in step as
                        ' one entry per cell.
                        If i = 1 And j = 1 And k = 1 Then
                            ReDim vX(0), vM(0), vN(0)
                            vX(0) = vC(0)
                            vM(0) = vR(0)
                            vN(0) = vV(0)
                        Else
                            vX = sVecBind(vX, vC)
                            vM = sVecBind(vM, vR)
                            vN = sVecBind(vN, vV)
                        End If
                    Next k
                Next j
            Next i
            ' The three counters are reused: nCols becomes the last index (cell count minus one),
            ' nArea the smallest column and nRows the smallest row.
            nCols = UBound(vX, 1)
            nArea = vX.Min()
            nRows = vM.Min()
            ReDim vT(nCols), vU(nCols)
            For i As Integer = 0 To nCols Step 1
                ' vT and vU hold each cell's offsets from the bounding box's top-left, so gaps
                ' between separate areas are kept.
                vT(i) = vX(i) - nArea
                vU(i) = vM(i) - nRows
            Next i

            Select Case SelectedItem
                Case "as is"
                    For i As Integer = 0 To nCols Step 1
                        rOutput.Offset(vU(i), vT(i)).Value = vN(i)
                    Next i
                Case "transpose"
                    For i As Integer = 0 To nCols Step 1
                        rOutput.Offset(vT(i), vU(i)).Value = vN(i)
                    Next i
                Case "vertical (column-major order)"
                    Dim rLast As Object = vX.Max()
                    Dim cLast As Object = vM.Max()
                    ' twLast exceeds every row and column number, so a key built as a*twLast+b
                    ' separates both parts and sorts by a first, then b.
                    Dim twLast As Object = Math.Max(rLast, cLast) + 1
                    Dim vtwL(nCols) As Object
                    For i As Integer = 0 To nCols Step 1
                        vtwL(i) = vX(i) * twLast + vM(i)
                    Next i
                    ' Example: B2, C2 and B3 give twLast 4 and keys 10, 14 and 11, so the ranks
                    ' are 1, 3 and 2 and the column reads B2, B3, C2.
                    Dim vS As Object() = sVecOrder(vtwL, 8348712389471288784L)
                    For i As Integer = 0 To nCols Step 1
                        ' vS(i) is the 1-based rank of cell i, its place in the output.
                        rOutput.Offset(vS(i) - 1, 0).Value = vN(i)
                    Next i
                Case "vertical (row-major order)"
                    Dim rLast As Object = vX.Max()
                    Dim cLast As Object = vM.Max()
                    Dim twLast As Object = Math.Max(rLast, cLast) + 1
                    Dim vtwL(nCols) As Object
                    For i As Integer = 0 To nCols Step 1
                        ' Row number is now the major part; the same three cells give keys 10, 11
                        ' and 14, so the column reads B2, C2, B3.
                        vtwL(i) = vX(i) + vM(i) * twLast
                    Next i
                    Dim vS As Object() = sVecOrder(vtwL, 8348712389471288784L)
                    For i As Integer = 0 To nCols Step 1
                        rOutput.Offset(vS(i) - 1, 0).Value = vN(i)
                    Next i
                ' Same column-major keys as the vertical case, but the ranks become column offsets
                ' along one row.
                Case "horizontal (column-major order)"
                    Dim rLast As Object = vX.Max()
                    Dim cLast As Object = vM.Max()
                    Dim twLast As Object = Math.Max(rLast, cLast) + 1
                    Dim vtwL(nCols) As Object
                    For i As Integer = 0 To nCols Step 1
                        vtwL(i) = vX(i) * twLast + vM(i)
                    Next i
                    Dim vS As Object() = sVecOrder(vtwL, 8348712389471288784L)
                    For i As Integer = 0 To nCols Step 1
                        rOutput.Offset(0, vS(i) - 1).Value = vN(i)
                    Next i
                ' Row-major keys as above, laid out across one row.
                Case "horizontal (row-major order)"
                    Dim rLast As Object = vX.Max()
                    Dim cLast As Object = vM.Max()
                    Dim twLast As Object = Math.Max(rLast, cLast) + 1
                    Dim vtwL(nCols) As Object
                    For i As Integer = 0 To nCols Step 1
                        vtwL(i) = vX(i) + vM(i) * twLast
                    Next i
                    Dim vS As Object() = sVecOrder(vtwL, 8348712389471288784L)
                    For i As Integer = 0 To nCols Step 1
                        rOutput.Offset(0, vS(i) - 1).Value = vN(i)
                    Next i
                Case "flip horizontally"
                    ' Mirrors column offsets within the bounding box: offsets 0, 1 and 2 become 2,
                    ' 1 and 0, while rows are unchanged.
                    Dim nMax As Integer = vT.Max()
                    Dim vT_rev(nCols) As Object
                    For i As Integer = 0 To nCols Step 1
                        vT_rev(i) = nMax - vT(i)
                    Next i
                    For i As Integer = 0 To nCols Step 1
                        rOutput.Offset(vU(i), vT_rev(i)).Value = vN(i)
                    Next i
                Case "flip vertically"
                    ' Mirrors row offsets the same way, keeping column offsets.
                    Dim nMax As Integer = vU.Max()
                    Dim vU_rev(nCols) As Object
                    For i As Integer = 0 To nCols Step 1
                        vU_rev(i) = nMax - vU(i)
                    Next i
                    For i As Integer = 0 To nCols Step 1
                        rOutput.Offset(vU_rev(i), vT(i)).Value = vN(i)
                    Next i
            End Select

        Catch
            ' Any error ends the sub silently, and values already written stay in place.
            Exit Sub
        Finally
            ' The selection, the last area and the output anchor are released on every path,
            ' including after an error.
            If Not IsNothing(rSelection) Then Marshal.ReleaseComObject(rSelection)
            If Not IsNothing(rTemp) Then Marshal.ReleaseComObject(rTemp)
            If Not IsNothing(rOutput) Then Marshal.ReleaseComObject(rOutput)
        End Try
    End Sub

End Class
