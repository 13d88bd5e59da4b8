' Turns a simulation node dropped from a tree view into worksheet cells at the spot under the
' mouse pointer. cDropTreeViewSimulations acts only on backslash paths with exactly four segments.
' It takes the simulation number from the whole path and the wanted item from the last segment. It
' then writes labels, editable index cells and a formula that refers to those cells by relative
' address. cGetSelectCellAfterDrop finds the target cell from the cursor and the active window,
' and GetNthIndex locates the separator that starts the last segment. All COM references are
' released and a garbage collection is forced before the drop handler returns.
Imports AddinExpress.MSO
Imports AddinExpress.XL
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports System.Runtime.InteropServices
Imports SAFE.UnifiedComponents
Imports System.Windows.Forms.DataVisualization.Charting


Partial Public Class AddinModule
    Inherits ADXAddinModule

#Region "SAFE: DropTreeViewSimulations Function"
    ''' <summary>
    ''' NodeFullName is the backslash-separated path of the dropped node. Any path whose segment
    ''' count is not four writes nothing, but it still reaches the COM cleanup at the end.
    ''' </summary>
    Public Sub cDropTreeViewSimulations(ByVal NodeFullName As String)
        Dim vGetAddress As String = Nothing
        Dim vNodeSim As String = Nothing
        Dim vIndex As Integer = 0
        Dim vNodesCount As String
        Dim vCheckboxRange1 As String = Nothing
        Dim vCheckboxRange As String = Nothing
        Dim vSimulationNumber As Integer = 0
        Dim vSampleSize As String = Nothing
        ' Each of these two calls reads the cursor on its own, so the two ranges are separate COM
        ' references. vTxtRange stays the anchor for every offset below. vExcelRange is reassigned
        ' by each case, and the final object it holds is the one released at the end.
        Dim vTxtRange As Excel.Range = cGetSelectCellAfterDrop()
        Dim vExcelRange As Excel.Range = cGetSelectCellAfterDrop()

        ' The segment count is the number of separators plus one, so "A\B\C\Mean" has three
        ' backslashes and four segments. The Integer result is stored in a String variable and
        ' compared with 4 through implicit conversion.
        vNodesCount = NodeFullName.Count(Function(c As Char) c = "\") + 1

        If vNodesCount = 4 Then
            ' The simulation number comes from the full path through cGetsimnumberint. It is
            ' embedded as literal text in every formula built below.
            vSimulationNumber = cGetsimnumberint(NodeFullName)
            ' With four segments the third backslash always exists, so the index is never -1 here.
            ' For "A\B\C\Mean" that backslash is at index 5, the substring starts at 6 and yields
            ' "Mean".
            vIndex = GetNthIndex(NodeFullName, "\"c, 3) + 1
            vNodeSim = NodeFullName.Substring(vIndex)
            ' Any exception raised while writing cells is swallowed, so a failure partway leaves
            ' whatever cells were already written in place. The cleanup after the If still runs.
            Try

                ' An exact string match on the last segment picks the layout. A segment that
                ' matches no case writes nothing.
                Select Case vNodeSim

                    Case "Range"

                        ' The number is concatenated into the formula text, so simulation 2
                        ' produces "=sGetSimulationRange(2)" in the anchor cell.
                        vGetAddress = "=sGetSimulationRange(" & vSimulationNumber & ")"
                        vTxtRange.Formula = vGetAddress


                    Case "Sheet"

                        vGetAddress = "=sGetSimulationSheet(" & vSimulationNumber & ")"
                        vTxtRange.Formula = vGetAddress

                    Case "Workbook"
                        vGetAddress = "=sGetSimulationWorkbook(" & vSimulationNumber & ")"
                        vTxtRange.Formula = vGetAddress

                    Case "Time"

                        vGetAddress = "=sGetSimulationTime(" & vSimulationNumber & ")"
                        vTxtRange.Formula = vGetAddress

                    Case "Elapsed Time"

                        vGetAddress = "=sGetSimulationElapsedTime(" & vSimulationNumber & ")"
                        vTxtRange.Formula = vGetAddress

                    ' This is a two-by-two block with labels on the anchor row and, below them, an
                    ' index cell seeded with 1 next to the formula. Dropped on A1, the block is A1
                    ' "Sample:", B1 "Value:", A2 1 and B2
                    ' "=sGetSimulationDataSelectedSample(2,A2)". Because the formula references
                    ' A2, editing A2 changes the result.
                    Case "Selected Sample"

                        vTxtRange.Value = "Sample:"
                        vTxtRange.Font.Italic = True
                        vTxtRange.Font.Underline = True
                        vExcelRange = vTxtRange.Offset(0, 1)
                        vExcelRange.Value = "Value:"
                        vExcelRange.Font.Italic = True
                        vExcelRange.Font.Underline = True
                        vExcelRange = vTxtRange.Offset(1, 0)
                        vExcelRange.Value = 1
                        ' Address(False, False) gives a relative reference with no $ signs, such
                        ' as "A2". The formula therefore points at the neighbouring index cell
                        ' rather than holding a fixed value.
                        vCheckboxRange = vExcelRange.Address(False, False)
                        vExcelRange = vTxtRange.Offset(1, 1)
                        vExcelRange.Formula = "=sGetSimulationDataSelectedSample(" & vSimulationNumber & "," & vCheckboxRange & ")"
                        ' The formula cell is selected first, so it is the active selection when
                        ' cMultipleValuesFormula runs.
                        vExcelRange.Select()
                        cMultipleValuesFormula()

                    ' This is the same pattern widened to three columns: a row index and a column
                    ' index, each seeded with 1, feed the formula in the third column.
                    Case "Selected Element"

                        vTxtRange.Value = "Row Number:"
                        vTxtRange.Font.Italic = True
                        vTxtRange.Font.Underline = True
                        vExcelRange = vTxtRange.Offset(0, 1)
                        vExcelRange.Value = "Col Number:"
                        vExcelRange.Font.Italic = True
                        vExcelRange.Font.Underline = True
                        vExcelRange = vTxtRange.Offset(0, 2)
                        vExcelRange.Value = "Value:"
                        vExcelRange.Font.Italic = True
                        vExcelRange.Font.Underline = True
                        vExcelRange = vTxtRange.Offset(1, 0)
                        vExcelRange.Value = 1
                        vCheckboxRange = vExcelRange.Address(False, False)
                        vExcelRange = vTxtRange.Offset(1, 1)
                        vExcelRange.Value = 1
                        vCheckboxRange1 = vExcelRange.Address(False, False)
                        vExcelRange = vTxtRange.Offset(1, 2)
                        vExcelRange.Formula = "=sGetSimulationDataSelectedElement(" & vSimulationNumber & "," & vCheckboxRange & "," & vCheckboxRange1 & ")"
                        vExcelRange.Select()
                        cMultipleValuesFormula()

                    ' This keeps the two-column layout of Selected Sample, but the single index is
                    ' passed as a row number.
                    Case "Selected Row"

                        vTxtRange.Value = "Row Number:"
                        vTxtRange.Font.Italic = True
                        vTxtRange.Font.Underline = True
                        vExcelRange = vTxtRange.Offset(0, 1)
                        vExcelRange.Value = "Values:"
                        vExcelRange.Font.Italic = True
                        vExcelRange.Font.Underline = True
                        vExcelRange = vTxtRange.Offset(1, 0)
                        vExcelRange.Value = 1
                        vCheckboxRange = vExcelRange.Address(False, False)
                        vExcelRange = vTxtRange.Offset(1, 1)
                        vExcelRange.Formula = "=sGetSimulationDataSelectedRow(" & vSimulationNumber & "," & vCheckboxRange & ")"
                        vExcelRange.Select()
                        cMultipleValuesFormula()

                    Case "Selected Column"

                        vTxtRange.Value = "Column Number:"
                        vTxtRange.Font.Italic = True
                        vTxtRange.Font.Underline = True
                        vExcelRange = vTxtRange.Offset(0, 1)
                        vExcelRange.Value = "Values:"
                        vExcelRange.Font.Italic = True
                        vExcelRange.Font.Underline = True
                        vExcelRange = vTxtRange.Offset(1, 0)
                        vExcelRange.Value = 1
                        vCheckboxRange = vExcelRange.Address(False, False)
                        vExcelRange = vTxtRange.Offset(1, 1)
                        vExcelRange.Formula = "=sGetSimulationDataSelectedCol(" & vSimulationNumber & "," & vCheckboxRange & ")"
                        vExcelRange.Select()
                        cMultipleValuesFormula()

                    ' The anchor gets one header label. The row below gets one "(col,row)" tag per
                    ' cell of the simulated range, laid out left to right. The formula goes two
                    ' rows under the anchor.
                    Case "Full Sample"

                        vExcelRange = vTxtRange.Offset(0, 0)
                        vExcelRange.Value = "Values (row,column):"
                        vExcelRange.Font.Italic = True
                        vExcelRange.Font.Underline = True
                        Dim vMaxRow As Integer
                        Dim vMaxCol As Integer
                        ' The arrays are read at vSimulationNumber - 1, so simulation 1 uses
                        ' element 0. The width value drives the outer loop and the height value
                        ' the inner loop. If either is zero, no tags are written.
                        vMaxRow = SimRangeWidth(vSimulationNumber - 1)
                        vMaxCol = SimRangeHeight(vSimulationNumber - 1)


                        Dim i As Integer
                        Dim j As Integer
                        Dim vOffSet As Integer = 0


                        ' vOffSet keeps growing across both loops, so the tags form one flat row.
                        ' With width 2 and height 3, offsets 0 to 5 receive (1,1), (2,1), (3,1),
                        ' (1,2), (2,2) and (3,2), because the inner counter j is printed first.
                        For i = 1 To vMaxRow
                            For j = 1 To vMaxCol
                                vExcelRange = vTxtRange.Offset(1, vOffSet)
                                vExcelRange.Value = "(" & j & "," & i & ")"
                                vExcelRange.Font.Italic = True
                                vOffSet = vOffSet + 1
                            Next
                        Next
                        vExcelRange = vTxtRange.Offset(2, 0)
                        vExcelRange.Formula = "=sGetSimulationDataFullSample(" & vSimulationNumber & ")"
                        vExcelRange.Select()
                        cMultipleValuesFormula()

                    ' This uses the same three-column row and column index layout as Selected
                    ' Element. The element series is wrapped in sSummary, and the wrapped formula
                    ' then goes through cMultipleValuesFormula.
                    Case "Summary"

                        vTxtRange.Value = "Row Number:"
                        vTxtRange.Font.Italic = True
                        vTxtRange.Font.Underline = True
                        vExcelRange = vTxtRange.Offset(0, 1)
                        vExcelRange.Value = "Col Number:"
                        vExcelRange.Font.Italic = True
                        vExcelRange.Font.Underline = True
                        vExcelRange = vTxtRange.Offset(0, 2)
                        vExcelRange.Value = "Summary:"
                        vExcelRange.Font.Italic = True
                        vExcelRange.Font.Underline = True
                        vExcelRange = vTxtRange.Offset(1, 0)
                        vExcelRange.Value = 1
                        vCheckboxRange = vExcelRange.Address(False, False)
                        vExcelRange = vTxtRange.Offset(1, 1)
                        vExcelRange.Value = 1
                        vCheckboxRange1 = vExcelRange.Address(False, False)
                        vExcelRange = vTxtRange.Offset(1, 2)
                        vExcelRange.Formula = "=sSummary(sGetSimulationDataSelectedElement(" & vSimulationNumber & "," & vCheckboxRange & "," & vCheckboxRange1 & "))"
                        vExcelRange.Select()
                        cMultipleValuesFormula()

                    ' Mean, Standard Deviation, Variance and Sample Size reuse the Summary layout
                    ' with a different wrapping function. These cases only select the formula cell
                    ' and do not call cMultipleValuesFormula.
                    Case "Mean"

                        vTxtRange.Value = "Row Number:"
                        vTxtRange.Font.Italic = True
                        vTxtRange.Font.Underline = True
                        vExcelRange = vTxtRange.Offset(0, 1)
                        vExcelRange.Value = "Col Number:"
                        vExcelRange.Font.Italic = True
                        vExcelRange.Font.Underline = True
                        vExcelRange = vTxtRange.Offset(0, 2)
                        vExcelRange.Value = "Mean:"
                        vExcelRange.Font.Italic = True
                        vExcelRange.Font.Underline = True
                        vExcelRange = vTxtRange.Offset(1, 0)
                        vExcelRange.Value = 1
                        vCheckboxRange = vExcelRange.Address(False, False)
                        vExcelRange = vTxtRange.Offset(1, 1)
                        vExcelRange.Value = 1
                        vCheckboxRange1 = vExcelRange.Address(False, False)
                        vExcelRange = vTxtRange.Offset(1, 2)
                        vExcelRange.Formula = "=sMxMean(sGetSimulationDataSelectedElement(" & vSimulationNumber & "," & vCheckboxRange & "," & vCheckboxRange1 & "))"
                        vExcelRange.Select()

                    Case "Standard Deviation"

                        vTxtRange.Value = "Row Number:"
                        vTxtRange.Font.Italic = True
                        vTxtRange.Font.Underline = True
                        vExcelRange = vTxtRange.Offset(0, 1)
                        vExcelRange.Value = "Col Number:"
                        vExcelRange.Font.Italic = True
                        vExcelRange.Font.Underline = True
                        vExcelRange = vTxtRange.Offset(0, 2)
                        vExcelRange.Value = "Standard Deviation:"
                        vExcelRange.Font.Italic = True
                        vExcelRange.Font.Underline = True
                        vExcelRange = vTxtRange.Offset(1, 0)
                        vExcelRange.Value = 1
                        vCheckboxRange = vExcelRange.Address(False, False)
                        vExcelRange = vTxtRange.Offset(1, 1)
                        vExcelRange.Value = 1
                        vCheckboxRange1 = vExcelRange.Address(False, False)
                        vExcelRange = vTxtRange.Offset(1, 2)
                        vExcelRange.Formula = "=sMxStandardDeviation(sGetSimulationDataSelectedElement(" & vSimulationNumber & "," & vCheckboxRange & "," & vCheckboxRange1 & "))"
                        vExcelRange.Select()

                    Case "Variance"

                        vTxtRange.Value = "Row Number:"
                        vTxtRange.Font.Italic = True
                        vTxtRange.Font.Underline = True
                        vExcelRange = vTxtRange.Offset(0, 1)
                        vExcelRange.Value = "Col Number:"
                        vExcelRange.Font.Italic = True
                        vExcelRange.Font.Underline = True
                        vExcelRange = vTxtRange.Offset(0, 2)
                        vExcelRange.Value = "Variance:"
                        vExcelRange.Font.Italic = True
                        vExcelRange.Font.Underline = True
                        vExcelRange = vTxtRange.Offset(1, 0)
                        vExcelRange.Value = 1
                        vCheckboxRange = vExcelRange.Address(False, False)
                        vExcelRange = vTxtRange.Offset(1, 1)
                        vExcelRange.Value = 1
                        vCheckboxRange1 = vExcelRange.Address(False, False)
                        vExcelRange = vTxtRange.Offset(1, 2)
                        vExcelRange.Formula = "=sMxVariance(sGetSimulationDataSelectedElement(" & vSimulationNumber & "," & vCheckboxRange & "," & vCheckboxRange1 & "))"
                        vExcelRange.Select()

                    ' The header says sample size, and the count comes from sMxCount applied to
                    ' the selected element's values.
                    Case "Sample Size"

                        vTxtRange.Value = "Row Number:"
                        vTxtRange.Font.Italic = True
                        vTxtRange.Font.Underline = True
                        vExcelRange = vTxtRange.Offset(0, 1)
                        vExcelRange.Value = "Col Number:"
                        vExcelRange.Font.Italic = True
                        vExcelRange.Font.Underline = True
                        vExcelRange = vTxtRange.Offset(0, 2)
                        vExcelRange.Value = "Sample size:"
                        vExcelRange.Font.Italic = True
                        vExcelRange.Font.Underline = True
                        vExcelRange = vTxtRange.Offset(1, 0)
                        vExcelRange.Value = 1
                        vCheckboxRange = vExcelRange.Address(False, False)
                        vExcelRange = vTxtRange.Offset(1, 1)
                        vExcelRange.Value = 1
                        vCheckboxRange1 = vExcelRange.Address(False, False)
                        vExcelRange = vTxtRange.Offset(1, 2)
                        vExcelRange.Formula = "=sMxCount(sGetSimulationDataSelectedElement(" & vSimulationNumber & "," & vCheckboxRange & "," & vCheckboxRange1 & "))"
                        vExcelRange.Select()

                    ' This adds a fourth column. The third column holds the percentile level,
                    ' seeded with 0.05, and its address is stored in vSampleSize. The formula in
                    ' the fourth column passes that address as the second argument, so editing the
                    ' level cell changes the percentile shown.
                    Case "Percentile"
                        vTxtRange.Value = "Row Number:"
                        vTxtRange.Font.Italic = True
                        vTxtRange.Font.Underline = True
                        vExcelRange = vTxtRange.Offset(0, 1)
                        vExcelRange.Value = "Col Number:"
                        vExcelRange.Font.Italic = True
                        vExcelRange.Font.Underline = True
                        vExcelRange = vTxtRange.Offset(0, 2)
                        vExcelRange.Value = "Percentile:"
                        vExcelRange.Font.Italic = True
                        vExcelRange.Font.Underline = True
                        vExcelRange = vTxtRange.Offset(0, 3)
                        vExcelRange.Value = "Value:"
                        vExcelRange.Font.Italic = True
                        vExcelRange.Font.Underline = True
                        vExcelRange = vTxtRange.Offset(1, 0)
                        vExcelRange.Value = 1
                        vCheckboxRange = vExcelRange.Address(False, False)
                        vExcelRange = vTxtRange.Offset(1, 1)
                        vExcelRange.Value = 1
                        vCheckboxRange1 = vExcelRange.Address(False, False)
                        vExcelRange = vTxtRange.Offset(1, 2)
                        vExcelRange.Value = 0.05
                        vSampleSize = vExcelRange.Address(False, False)
                        vExcelRange = vTxtRange.Offset(1, 3)
                        vExcelRange.Formula = "=sMxPercentile(sGetSimulationDataSelectedElement(" & vSimulationNumber & "," & vCheckboxRange & "," & vCheckboxRange1 & ")," & vSampleSize & ")"
                        vExcelRange.Select()
                End Select
            Catch
            End Try

        End If


        ' This runs on every path, including the wrong path depth and swallowed errors. It
        ' releases the anchor and whichever range vExcelRange refers to last, then collects the
        ' intermediate ranges and fonts that are no longer referenced.
        If Not IsNothing(vTxtRange) Then
            Marshal.ReleaseComObject(vTxtRange)
        End If
        If Not IsNothing(vExcelRange) Then
            Marshal.ReleaseComObject(vExcelRange)
        End If
        GC.Collect()
        GC.WaitForPendingFinalizers()

    End Sub

    ''' <summary>
    ''' Returns the zero-based position of the n-th occurrence of t in s. It returns -1 when s is
    ''' empty, has fewer than n occurrences, or n is zero or negative, because the count is at least
    ''' 1 by the time it is compared. For s "A\B\C\D", t "\" and n 3, the result is 5.
    ''' </summary>
    Private Function GetNthIndex(ByVal s As String, ByVal t As Char, ByVal n As Integer) As Integer
        Dim count As Integer = 0
        For i As Integer = 0 To s.Length - 1
            If s(i) = t Then
                count += 1
                If count = n Then
                    Return i
                End If
            End If
        Next
        Return -1
    End Function

    ''' <summary>
    ''' Picks the worksheet cell for a drop from the current mouse position. The cursor is read
    ''' once, on entry, and neither step reports failure. The result can be the top-left cell of
    ''' cGetSelectedRange, the cell found at the cursor point, or Nothing if both steps fail.
    ''' </summary>
    Function cGetSelectCellAfterDrop() As Excel.Range
        Dim vOutlookMouseCursorPositionX As Integer
        Dim vOutlookMouseCursorPositionY As Integer
        Dim lpPoint As Point
        ' lpPoint receives the cursor position in screen coordinates, which RangeFromPoint also
        ' takes. The return value of GetCursorPos is not checked.
        Dim vMouseCursor = NativeMethods.GetCursorPos(lpPoint)
        vOutlookMouseCursorPositionX = lpPoint.x
        vOutlookMouseCursorPositionY = lpPoint.Y
        Dim vSelectedCell As Excel.Range = Nothing
        Dim vTentatives As Integer = 3
        Dim vTimeLapse As Integer = 5
        Dim vExcelWindow As Excel.Window
        Try
            ' If there is no active window, or the point is not over a cell, the lookup, the cast
            ' or Select fails. The failure is swallowed and leaves vSelectedCell as Nothing.
            vExcelWindow = ExcelApp.ActiveWindow
            vSelectedCell = vExcelWindow.RangeFromPoint(vOutlookMouseCursorPositionX, vOutlookMouseCursorPositionY)
            vSelectedCell.Select()
        Catch ex As Exception
        End Try
        Try

            ' When this succeeds it replaces the point-based cell with the first cell of
            ' cGetSelectedRange, so a multi-cell range yields its top-left cell. When it throws,
            ' the earlier value is kept.
            vSelectedCell = cGetSelectedRange().Cells(1, 1)
        Catch ex As Exception

        End Try
        Return vSelectedCell
    End Function

#End Region


End Class
