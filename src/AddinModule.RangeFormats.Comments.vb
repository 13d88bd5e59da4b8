' Applies fixed style presets to the current Excel selection, keeps formulas as cell comments, and
' adds numbered worksheets. The public routines work on ExcelApp's current selection or active
' sheet and keep each COM object they take in a local variable. They release those objects in a
' Finally block with Marshal.ReleaseComObject. Their empty Catch blocks swallow any error, so a
' step that fails leaves the steps before it applied. The comment routines select cells one at a
' time while they scan and select the original range again at the end, and cCommentsShowFormula
' and cCommentsPasteFormula move formula text into comments and back out of them.
Imports AddinExpress.MSO
Imports Microsoft.Office
Imports Microsoft.Office.Core
Imports System.Runtime.InteropServices
Imports System.Xml
Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class AddinModule
    Inherits ADXAddinModule

#Region "Shared Formatting Code"
    ''' <summary>
    ''' Heading style: a navy Verdana 11 font on the selection and, when there is a column to its
    ''' left, a Wingdings character (code 216) in that column's cells as an icon.
    ''' </summary>
    Public Sub cFormatRange_Heading1()
        Dim xlRng As Excel.Range = Nothing
        Dim xlInterior As Excel.Interior = Nothing
        Dim xlBorders As Excel.Borders = Nothing
        Dim xlBorder As Excel.Border = Nothing
        Dim xlFont As Excel.Font = Nothing
        Dim xlIcon As Excel.Range = Nothing

        Try
            ' Selection is late bound, so if a shape rather than cells is selected the assignment
            ' or the next member call throws, the empty Catch ends the routine, and nothing is
            ' formatted.
            xlRng = ExcelApp.Selection
            ' The icon goes one column left of the selection. If the selection starts in column A
            ' there is no such column, so only the selection itself is formatted.
            If xlRng.Column > 1 Then
            ' Offset(0, -1) keeps the selection's size, so a selection several rows tall gets the
            ' icon in each row of the column to its left.
            xlIcon = xlRng.Offset(0, -1)
            xlFont = xlIcon.Font
            With xlFont
                .Size = 11
                .Name = "Wingdings"
                .Color = RGB(0, 32, 96)
            End With
            xlIcon.Value = ChrW(216)
                ' The icon's Font is released and cleared before the variable is reused for the
                ' selection's Font. Without this, only the second Font would reach the Finally
                ' block and the first would never be released.
                Marshal.ReleaseComObject(xlFont)
                xlFont = Nothing
            End If
            xlFont = xlRng.Font
            With xlFont
                .Size = 11
                .Name = "Verdana"
                .Color = RGB(0, 32, 96)
            End With
        Catch
        Finally
            ' Only objects that were actually obtained are released. A failure part way through
            ' leaves the later variables Nothing, and those are skipped.
            If Not IsNothing(xlRng) Then Marshal.ReleaseComObject(xlRng)
            If Not IsNothing(xlIcon) Then Marshal.ReleaseComObject(xlIcon)
            If Not IsNothing(xlInterior) Then
                Marshal.ReleaseComObject(xlInterior)
                If Not IsNothing(xlBorders) Then Marshal.ReleaseComObject(xlBorders)
            End If
            If Not IsNothing(xlBorder) Then
                Marshal.ReleaseComObject(xlBorder)
            End If
            If Not IsNothing(xlFont) Then Marshal.ReleaseComObject(xlFont)
        End Try
    End Sub
    ''' <summary>
    ''' Second heading level: bold Calibri 11 in the same navy as Heading1, with no icon and no
    ''' fill.
    ''' </summary>
    Public Sub cFormatRange_Heading2()
        Dim xlRng As Excel.Range = Nothing
        Try
            xlRng = ExcelApp.Selection
            With xlRng
                .Font.Name = "Calibri"
                .Font.Size = 11
                .Font.Color = RGB(0, 32, 96)
                .Font.Bold = True
            End With
        Catch
        Finally
            If Not IsNothing(xlRng) Then Marshal.ReleaseComObject(xlRng)
        End Try
    End Sub
    ''' <summary>
    ''' Input value style: a pale yellow fill, white continuous borders on every edge, and Calibri
    ''' text. Passing InnerBorders = False keeps only the outline of a multi-cell block.
    ''' </summary>
    Public Sub cFormatRange_InputValue1(Optional ByVal InnerBorders As Boolean = True)
        Dim xlRng As Excel.Range = Nothing
        Try
            xlRng = ExcelApp.Selection
            With xlRng
                .Interior.Color = RGB(255, 255, 217)
                ' Setting LineStyle and Color on the whole Borders collection draws the outer
                ' edges and the inside lines alike, which is why the inside lines are cleared
                ' afterwards when they are not wanted.
                .Borders.LineStyle = 1
                .Borders.Color = RGB(255, 255, 255)
                .Font.Name = "Calibri"
            End With
            ' This step runs after the colour is set, so clearing the inside lines leaves the
            ' outer white edges in place.
            If InnerBorders = False Then
                With xlRng
                    .Borders(Excel.XlBordersIndex.xlInsideHorizontal).LineStyle = Excel.XlLineStyle.xlLineStyleNone
                    .Borders(Excel.XlBordersIndex.xlInsideVertical).LineStyle = Excel.XlLineStyle.xlLineStyleNone
                End With
            End If
        Catch
        Finally
            If Not IsNothing(xlRng) Then Marshal.ReleaseComObject(xlRng)
        End Try
    End Sub
    ''' <summary>
    ''' Same layout as cFormatRange_InputValue1 with a light grey fill (242, 242, 242).
    ''' </summary>
    Public Sub cFormatRange_ParameterValue1(Optional ByVal InnerBorders As Boolean = True)
        Dim xlRng As Excel.Range = Nothing
        Try
            xlRng = ExcelApp.Selection
            With xlRng
                .Interior.Color = RGB(242, 242, 242)
                .Borders.LineStyle = 1
                .Borders.Color = RGB(255, 255, 255)
                .Font.Name = "Calibri"
            End With
            If InnerBorders = False Then
                With xlRng
                    .Borders(Excel.XlBordersIndex.xlInsideHorizontal).LineStyle = Excel.XlLineStyle.xlLineStyleNone
                    .Borders(Excel.XlBordersIndex.xlInsideVertical).LineStyle = Excel.XlLineStyle.xlLineStyleNone
                End With
            End If
        Catch
        Finally
            If Not IsNothing(xlRng) Then Marshal.ReleaseComObject(xlRng)
        End Try
    End Sub
    ''' <summary>
    ''' Same layout as cFormatRange_InputValue1 with a darker grey fill (217, 217, 217), which sets
    ''' it apart from ParameterValue1.
    ''' </summary>
    Public Sub cFormatRange_ParameterValue2(Optional ByVal InnerBorders As Boolean = True)
        Dim xlRng As Excel.Range = Nothing
        Try
            xlRng = ExcelApp.Selection
            With xlRng
                .Interior.Color = RGB(217, 217, 217)
                .Borders.LineStyle = 1
                .Borders.Color = RGB(255, 255, 255)
                .Font.Name = "Calibri"
            End With
            If InnerBorders = False Then
                With xlRng
                    .Borders(Excel.XlBordersIndex.xlInsideHorizontal).LineStyle = Excel.XlLineStyle.xlLineStyleNone
                    .Borders(Excel.XlBordersIndex.xlInsideVertical).LineStyle = Excel.XlLineStyle.xlLineStyleNone
                End With
            End If
        Catch
        Finally
            If Not IsNothing(xlRng) Then Marshal.ReleaseComObject(xlRng)
        End Try
    End Sub
    ''' <summary>
    ''' Label style: a blue-grey fill with bold Calibri and white borders.
    ''' </summary>
    Public Sub cFormatRange_InputLabel1(Optional ByVal InnerBorders As Boolean = True)
        Dim xlRng As Excel.Range = Nothing
        Try
            xlRng = ExcelApp.Selection
            With xlRng
                .Interior.Color = RGB(214, 220, 228)
                .Borders.LineStyle = 1
                ' The inside lines are cleared here before the border colour is set, whatever
                ' InnerBorders is. The result is therefore the same for either value of the
                ' parameter.
                .Borders(Excel.XlBordersIndex.xlInsideHorizontal).LineStyle = Excel.XlLineStyle.xlLineStyleNone
                .Borders(Excel.XlBordersIndex.xlInsideVertical).LineStyle = Excel.XlLineStyle.xlLineStyleNone
                .Borders.Color = RGB(255, 255, 255)
                .Font.Bold = True
                .Font.Name = "Calibri"
            End With
            If InnerBorders = False Then
                With xlRng
                    .Borders(Excel.XlBordersIndex.xlInsideHorizontal).LineStyle = Excel.XlLineStyle.xlLineStyleNone
                    .Borders(Excel.XlBordersIndex.xlInsideVertical).LineStyle = Excel.XlLineStyle.xlLineStyleNone
                End With
            End If
        Catch
        Finally
            If Not IsNothing(xlRng) Then Marshal.ReleaseComObject(xlRng)
        End Try
    End Sub
    ''' <summary>
    ''' Darker label style (172, 185, 202). Unlike InputLabel1, its inside lines stay unless
    ''' InnerBorders is False.
    ''' </summary>
    Public Sub cFormatRange_InputLabel2(Optional ByVal InnerBorders As Boolean = True)
        Dim xlRng As Excel.Range = Nothing
        Try
            xlRng = ExcelApp.Selection
            With xlRng
                .Interior.Color = RGB(172, 185, 202)
                .Borders.LineStyle = 1
                .Borders.Color = RGB(255, 255, 255)
                .Font.Bold = True
                .Font.Name = "Calibri"
            End With
            If InnerBorders = False Then
                With xlRng
                    .Borders(Excel.XlBordersIndex.xlInsideHorizontal).LineStyle = Excel.XlLineStyle.xlLineStyleNone
                    .Borders(Excel.XlBordersIndex.xlInsideVertical).LineStyle = Excel.XlLineStyle.xlLineStyleNone
                End With
            End If
        Catch
        Finally
            If Not IsNothing(xlRng) Then Marshal.ReleaseComObject(xlRng)
        End Try
    End Sub

    ''' <summary>
    ''' Puts CommentText as a hidden comment on the cell that cGetArrayTopLeftCell returns for the
    ''' selection, styled with a navy fill and a white outline.
    ''' </summary>
    Public Sub cCommentsInsertText(CommentText As String)
        Dim xlRngFind As Excel.Range = Nothing
        Dim xlRng As Excel.Range = Nothing
        Try
            xlRng = cGetSelectedRange()
            Try
                xlRngFind = cGetArrayTopLeftCell(xlRng)
                Select Case CommentText
                    ' An empty CommentText leaves the cell and any comment it already has
                    ' untouched.
                    Case ""
                    Case Else
                        ' Range.Comment is Nothing when the cell has no comment, so Delete throws
                        ' and is ignored. The old comment has to be removed first because
                        ' AddComment fails on a cell that already has one.
                        Try
                            xlRngFind.Comment.Delete()
                        Catch ex As Exception
                        End Try
                        xlRngFind.AddComment()
                        With xlRngFind.Comment
                            .Text(Text:=CommentText)
                            ' The comment stays hidden and shows only while the cell is hovered.
                            ' AutoSize fits the box to the text.
                            .Visible = False
                            .Shape.TextFrame.AutoSize = True
                            .Shape.TextFrame.Characters.Font.ColorIndex = 2
                            .Shape.Fill.BackColor.RGB = RGB(0, 32, 96)
                            .Shape.Fill.ForeColor.RGB = RGB(0, 32, 96)
                            .Shape.Line.BackColor.RGB = RGB(255, 255, 255)
                            .Shape.Line.ForeColor.RGB = RGB(255, 255, 255)
                            .Shape.Line.Weight = 2
                        End With
                End Select
            Catch ex As Exception
            End Try
        Catch ex As Exception
        Finally
            If Not IsNothing(xlRngFind) Then Marshal.ReleaseComObject(xlRngFind)
            If Not IsNothing(xlRng) Then Marshal.ReleaseComObject(xlRng)
        End Try
    End Sub
    ''' <summary>
    ''' Copies each formula in the selection into a visible green comment on the cell that
    ''' cGetArrayTopLeftCell returns, and leaves the formula itself in place.
    ''' </summary>
    Public Sub cCommentsShowFormula()
        Dim xlAddComment As Excel.Range = Nothing
        Dim xlTempRange1 As Excel.Range = Nothing
        Dim xlTempRange2 As Excel.Range = Nothing
        Dim xlRng As Excel.Range = Nothing
        Dim Str As String
        Dim Str1 As String
        Dim lRowsCount As Integer
        Dim lColumnsCount As Integer
        Try
            xlRng = cGetSelectedRange()
            lRowsCount = xlRng.Rows.Count
            lColumnsCount = xlRng.Columns.Count
            ' The indexes are 1-based and relative to the selection. For a selection at C5 with
            ' lRow = 2 and lCol = 3, Range(Cells(2,3), Cells(2,3)) on xlRng is E6.
            For lRow = 1 To lRowsCount
                For lCol = 1 To lColumnsCount
                    Try
                        xlTempRange1 = xlRng.Range(ExcelApp.Cells(lRow, lCol), ExcelApp.Cells(lRow, lCol))
                        ' The cell is selected and read back through ActiveCell, so the worksheet
                        ' selection changes on every pass. This is why the original range is
                        ' selected again after the loop.
                        xlTempRange1.Select()
                        xlTempRange2 = ExcelApp.ActiveCell
                        xlAddComment = cGetArrayTopLeftCell(xlTempRange2)
                        Str = xlAddComment.Formula
                        ' For an empty cell Formula is "" and Substring throws before the test is
                        ' reached. The inner Catch then moves on to the next cell, so only text
                        ' starting with "=" gets a comment.
                        Str1 = Str.Substring(0, 1)
                        If Str <> "" And Str1 = "=" Then
                            Try
                                xlAddComment.Comment.Delete()
                            Catch
                            End Try
                            ' Any older comment is removed first in its own Try, so the new
                            ' comment always replaces it rather than failing.
                            xlAddComment.AddComment()
                            With xlAddComment.Comment
                                .Text(Text:=Str)
                                .Visible = True
                                .Shape.TextFrame.AutoSize = True
                                .Shape.TextFrame.Characters.Font.ColorIndex = 51
                                .Shape.Fill.BackColor.RGB = RGB(204, 255, 204)
                                .Shape.Fill.ForeColor.RGB = RGB(204, 255, 204)
                                .Shape.Line.BackColor.RGB = RGB(255, 255, 255)
                                .Shape.Line.ForeColor.RGB = RGB(255, 255, 255)
                                .Shape.Line.Weight = 2
                            End With
                        End If
                    Catch
                    End Try
                Next
            Next
            ' Restores the selection the user had before the loop moved it cell by cell.
            xlRng.Select()
        Catch
        Finally
            If Not IsNothing(xlAddComment) Then Marshal.ReleaseComObject(xlAddComment)
            If Not IsNothing(xlTempRange1) Then Marshal.ReleaseComObject(xlTempRange1)
            If Not IsNothing(xlTempRange2) Then Marshal.ReleaseComObject(xlTempRange2)
            If Not IsNothing(xlRng) Then Marshal.ReleaseComObject(xlRng)
        End Try
    End Sub
    ''' <summary>
    ''' Does what cCommentsShowFormula does, then replaces each commented formula with its current
    ''' result, so the formula text survives only in the comment.
    ''' </summary>
    Public Sub cCommentsShowFormulaPasteValues()
        Dim xlAddComment As Excel.Range = Nothing
        Dim xlTempRange1 As Excel.Range = Nothing
        Dim xlTempRange2 As Excel.Range = Nothing
        Dim xlTempRange3 As Excel.Range = Nothing
        Dim xlRng As Excel.Range = Nothing
        Dim cValue As Object
        Dim Str As String
        Dim Str1 As String
        Dim lRowsCount As Integer
        Dim lColumnsCount As Integer
        Try
            xlRng = cGetSelectedRange()
            lRowsCount = xlRng.Rows.Count
            lColumnsCount = xlRng.Columns.Count
            For lRow = 1 To lRowsCount
                For lCol = 1 To lColumnsCount
                    Try
                        xlTempRange1 = xlRng.Range(ExcelApp.Cells(lRow, lCol), ExcelApp.Cells(lRow, lCol))
                        xlTempRange1.Select()
                        xlTempRange2 = ExcelApp.ActiveCell
                        xlAddComment = cGetArrayTopLeftCell(xlTempRange2)
                        Str = xlAddComment.Formula
                        Str1 = Str.Substring(0, 1)
                        If Str <> "" And Str1 = "=" Then
                            Try
                                xlAddComment.Comment.Delete()
                            Catch
                            End Try
                            xlAddComment.AddComment()
                            With xlAddComment.Comment
                                .Text(Text:=Str)
                                .Visible = True
                                .Shape.TextFrame.AutoSize = True
                                .Shape.TextFrame.Characters.Font.ColorIndex = 51
                                .Shape.Fill.BackColor.RGB = RGB(204, 255, 204)
                                .Shape.Fill.ForeColor.RGB = RGB(204, 255, 204)
                                .Shape.Line.BackColor.RGB = RGB(255, 255, 255)
                                .Shape.Line.ForeColor.RGB = RGB(255, 255, 255)
                                .Shape.Line.Weight = 2
                            End With
                            ' Writing Value2 back onto itself turns the formulas in the range from
                            ' cGetArrayCells into constants. For example, =A1*2 showing 10 becomes
                            ' the number 10 with "=A1*2" kept in the comment.
                            xlTempRange3 = cGetArrayCells(xlAddComment)
                            cValue = xlTempRange3.Value2
                            xlTempRange3.Value2 = cValue
                        End If
                    Catch
                    End Try
                Next
            Next
            xlRng.Select()
        Catch
        Finally
            If Not IsNothing(xlAddComment) Then Marshal.ReleaseComObject(xlAddComment)
            If Not IsNothing(xlTempRange1) Then Marshal.ReleaseComObject(xlTempRange1)
            If Not IsNothing(xlTempRange2) Then Marshal.ReleaseComObject(xlTempRange2)
            If Not IsNothing(xlTempRange3) Then Marshal.ReleaseComObject(xlTempRange3)
            If Not IsNothing(xlRng) Then Marshal.ReleaseComObject(xlRng)
        End Try
    End Sub
    ''' <summary>
    ''' Reverses cCommentsShowFormula: a comment whose text starts with "=" is removed and its text
    ''' written back into the cell as a formula.
    ''' </summary>
    Public Sub cCommentsPasteFormula()
        Dim xlAddComment As Excel.Range = Nothing
        Dim xlTempRange1 As Excel.Range = Nothing
        Dim xlTempRange2 As Excel.Range = Nothing
        Dim xlRng As Excel.Range = Nothing
        Dim Str As String
        Dim lRowsCount As Integer
        Dim lColumnsCount As Integer
        Try
            xlRng = cGetSelectedRange()
            lRowsCount = xlRng.Rows.Count
            lColumnsCount = xlRng.Columns.Count
            For lRow = 1 To lRowsCount
                For lCol = 1 To lColumnsCount
                    Try
                        xlTempRange1 = xlRng.Range(ExcelApp.Cells(lRow, lCol), ExcelApp.Cells(lRow, lCol))
                        xlTempRange1.Select()
                        xlTempRange2 = ExcelApp.ActiveCell
                        xlAddComment = cGetArrayTopLeftCell(xlTempRange2)
                        ' A cell without a comment has Comment as Nothing, so this throws and the
                        ' inner Catch skips the cell. An empty comment text makes Substring throw
                        ' and is skipped the same way.
                        Str = xlAddComment.Comment.Text
                        If Str.Substring(0, 1) = "=" Then
                            ' The comment is deleted before the formula is written. If the Formula
                            ' assignment then throws, the comment is already gone and the cell
                            ' keeps its old contents.
                            xlAddComment.Comment.Delete()
                            xlAddComment.Formula = Str
                            ' Called after each formula is restored, while the restored cell is
                            ' still the active selection.
                            cMultipleValuesFormula()
                        End If
                    Catch
                    End Try
                Next
            Next
            xlRng.Select()
        Catch
        Finally
            If Not IsNothing(xlAddComment) Then Marshal.ReleaseComObject(xlAddComment)
            If Not IsNothing(xlTempRange1) Then Marshal.ReleaseComObject(xlTempRange1)
            If Not IsNothing(xlTempRange2) Then Marshal.ReleaseComObject(xlTempRange2)
            If Not IsNothing(xlRng) Then Marshal.ReleaseComObject(xlRng)
        End Try
    End Sub
    ''' <summary>
    ''' Removes the comment from every cell of the selection. Cells without a comment make Delete
    ''' throw, and that error is ignored one cell at a time so the loop continues.
    ''' </summary>
    Public Sub cCommentsDelete()
        Dim xlRng As Excel.Range = Nothing
        Dim lRowsCount As Integer = 0
        Dim lColumnsCount As Integer = 0
        Try
            xlRng = cGetSelectedRange()
            lRowsCount = xlRng.Rows.Count
            lColumnsCount = xlRng.Columns.Count
            For lRow = 1 To lRowsCount
                For lCol = 1 To lColumnsCount
                    Try
                        ' The same selection-relative indexing as in cCommentsShowFormula, but
                        ' nothing is selected, so the selection does not move during the loop.
                        xlRng.Range(ExcelApp.Cells(lRow, lCol), ExcelApp.Cells(lRow, lCol)).Comment.Delete()
                    Catch
                    End Try
                Next
            Next
            xlRng.Select()
        Catch
        Finally
            If Not IsNothing(xlRng) Then Marshal.ReleaseComObject(xlRng)
        End Try
    End Sub

    ''' <summary>
    ''' Adds a sheet after the active one, named sheetname followed by one more than the number of
    ''' sheets whose names start with sheetname, raised further while that name is already taken.
    ''' </summary>
    Public Sub cNewWorksheetWithName(ByVal sheetname As String)
        Dim xlwbs As Excel.Workbooks = Nothing
        Dim xlWb As Excel.Workbook = Nothing
        Dim totsheets As Integer = 0
        Dim totsheets2 As Integer = 0
        Dim xlSheets As Excel.Sheets = Nothing
        Dim tempstring As String = ""
        ' The prefix length used to compare the start of each existing sheet name with sheetname.
        Dim len As Integer = sheetname.Length
        Dim xlSheet As Excel.Worksheet = Nothing
        Dim xlRng As Excel.Range = Nothing
        Try
            xlwbs = ExcelApp.Workbooks
            xlWb = ExcelApp.ActiveWorkbook
            xlSheets = ExcelApp.Sheets
            xlRng = ExcelApp.ActiveCell
            totsheets = xlSheets.Count
            ' count number of worksheets with matching name
            For lSheet = 1 To totsheets
                ' The padding lets Substring(0, len) take len characters even from a sheet name
                ' shorter than sheetname, so such names are compared instead of throwing.
                tempstring = xlSheets(lSheet).name & "xxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxx"
                If tempstring.Substring(0, len) = sheetname Then
                    totsheets2 += 1
                End If
            Next
            ' cSheetNameExists ignores case, as Excel does for sheet names. For example, with
            ' "Calc1" and "Calc3" present the count is 2, "Calc3" is taken, the count rises to 3,
            ' and "Calc4" is used.
            Do While cSheetNameExists(xlSheets, sheetname & (totsheets2 + 1))
                totsheets2 += 1
            Loop
            ' add new worksheet
            xlSheet = ExcelApp.ActiveSheet
            ' Adding a sheet makes the new sheet active, so reading ActiveSheet again below
            ' returns it. The earlier reference is released first so that the variable can be
            ' reused.
            xlSheets.Add(After:=xlSheet)
            If Not IsNothing(xlSheet) Then Marshal.ReleaseComObject(xlSheet)
            xlSheet = ExcelApp.ActiveSheet
            ' With two matches the new name is sheetname & 3, for example "Calc3". If the counted
            ' name is already in use, for example only "Calc2" exists and the count is 1, the
            ' number was raised above until the name is free.
            xlSheet.Name = sheetname & (totsheets2 + 1)
        Catch
        Finally
            If Not IsNothing(xlwbs) Then Marshal.ReleaseComObject(xlwbs)
            If Not IsNothing(xlWb) Then Marshal.ReleaseComObject(xlWb)
            If Not IsNothing(xlSheets) Then Marshal.ReleaseComObject(xlSheets)
            If Not IsNothing(xlSheet) Then Marshal.ReleaseComObject(xlSheet)
            If Not IsNothing(xlRng) Then Marshal.ReleaseComObject(xlRng)
        End Try
    End Sub
    ''' <summary>
    ''' Walks the sheets collection in order and stops at the first name equal to name when case is
    ''' ignored. It returns False when no sheet matches, including when the collection is empty.
    ''' </summary>
    Private Function cSheetNameExists(ByVal xlSheets As Excel.Sheets, ByVal name As String) As Boolean
        For lSheet = 1 To xlSheets.Count
            If String.Compare(xlSheets(lSheet).Name, name, True) = 0 Then Return True
        Next
        Return False
    End Function
#End Region

End Class
