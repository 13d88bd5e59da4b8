' Excel add-in code that ties ribbon and command-bar buttons, a hover overlay that follows the
' mouse, and a reference-picking input box to the rest of the add-in. Most button handlers only
' forward to shared routines, or open the SAFETaskPane, switch its TabControl1 to a page and click
' a named button on it. The hover routine works with the border and calculation helpers through
' module fields. It keeps PreviousRangeAddress, PreviousCaixaDeTexto and
' PreviousExcelCalculationState, so only one text box stays on the sheet and the calculation mode
' can be put back. cRefEditOpenInputBox and CheckAddress turn the user's InputBox choice into a
' sheet-qualified address for a WinForms text box.
Imports AddinExpress.MSO
Imports System.Runtime.InteropServices
Imports AddinExpress.XL
Imports System.Windows.Forms
Imports Microsoft.Office.Core
Imports System.Linq
Imports System.Diagnostics
Imports Extreme
Imports Microsoft.Office.Interop.Excel
Imports System.Security.Permissions

Partial Public Class AddinModule
    Inherits ADXAddinModule

    ' ========================================================================
    ' ===================== Create your custom members here =================
    ' ========================================================================

    '=====================================================================================================================
    '================================ SAFETaskPane SECTION ===============================================================
    '=====================================================================================================================

    Public Sub cInsertFormulaAndOpenFunctionWizard()
        ' Starts as Nothing so the Finally block can tell whether a COM reference was ever taken.
        Dim rg As Range = Nothing
        ' Any failure, such as having no active cell, is swallowed, so the wizard just does not
        ' open.
        Try
            rg = ExcelApp.ActiveCell
            rg.FunctionWizard()
        Catch
        Finally
            ' Releasing in Finally frees the ActiveCell wrapper even when FunctionWizard throws.
            If Not IsNothing(rg) Then Marshal.ReleaseComObject(rg)
        End Try
    End Sub

    Private Sub showSimulationsTaskPane(ByVal sender As System.Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean)
    End Sub

    ''' <summary>
    ''' Each call reads the value of A1 on the active sheet through late binding and writes it back
    ''' plus one.
    ''' </summary>
    Public Sub testeMouseMove()
        Dim x = ExcelApp.Range("A1").Value
        ExcelApp.Range("A1").Value = x + 1
    End Sub

    ''' <summary>
    ''' Meant to be called again and again while the pointer moves. It selects a block of cells
    ''' under the mouse and labels it with a floating text box naming its address.
    ''' </summary>
    Public Sub SelectedMouseCell()

        Try
            ' A held left button ends hover mode: the task pane timer is stopped, the label is
            ' removed and the saved calculation mode is restored. The code below still runs for
            ' this same call.
            Dim LeftButtonState As Boolean = (System.Windows.Input.Mouse.LeftButton = System.Windows.Input.MouseButtonState.Pressed)
            If LeftButtonState Then
                Global.SAFE.SAFETaskPane.aTimer.Enabled = False
                Global.SAFE.SAFETaskPane.aTimer.Stop()
                ' Deleting and clearing the field keeps the hover code from deleting the same
                ' shape a second time later.
                If Not IsNothing(PreviousCaixaDeTexto) Then PreviousCaixaDeTexto.Delete()
                PreviousCaixaDeTexto = Nothing
                ' Puts back the mode that SetExcelCalculationToManual saved, if that was called
                ' before.
                SetExcelCalculationToPrevious()
            End If
        Catch
        End Try

        ' CursorPoint receives the pointer position. Its x and y are passed to RangeFromPoint,
        ' which takes screen pixel coordinates. The converted return value is not read.
        Dim CursorPoint As Point, PointerXPosition As Long = CLng(NativeMethods.GetCursorPos(CursorPoint))
        Dim x As Integer = CursorPoint.x, y As Integer = CursorPoint.y, OffsetRowName As Integer = 3, OffsetColumnName = 5

        Try
            Dim activeWindow As Microsoft.Office.Interop.Excel.Window = ExcelApp.ActiveWindow
            Dim rgeTarget As Microsoft.Office.Interop.Excel.Range
            ' Range(Cells(1,1), Cells(5,3)) is relative to the cell under the pointer. It gives a
            ' block five rows tall and three columns wide with that cell at its top-left, e.g. C4
            ' gives C4:E8.
            rgeTarget = activeWindow.RangeFromPoint(x, y).Range(ExcelApp.Cells(1, 1), ExcelApp.Cells(OffsetColumnName, OffsetRowName))
            ' The address with "$" signs is the key used to spot a change of block. A failure
            ' here, such as the pointer outside the grid, lands in the empty Catch.
            Dim sAddress As String = rgeTarget.Address(, , XlReferenceStyle.xlA1)
            ' Only a new block is re-selected and relabelled, so staying in one block causes no
            ' flicker and no extra shapes.
            If sAddress <> PreviousRangeAddress Then
                PreviousRangeAddress = sAddress
                rgeTarget.Select()
                If Not IsNothing(PreviousCaixaDeTexto) Then PreviousCaixaDeTexto.Delete()
                SetCaixaDeTextoRange(rgeTarget)
            End If

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Adds the text box that labels a hovered block and stores it in PreviousCaixaDeTexto, so the
    ''' next hover or a click can delete it.
    ''' </summary>
    Private Sub SetCaixaDeTextoRange(TargetRange As Microsoft.Office.Interop.Excel.Range)
        Dim xlSheet As Object = ExcelApp.ActiveSheet
        Dim xlShapes As Microsoft.Office.Interop.Excel.Shapes = xlSheet.Shapes
        Dim myShape As Microsoft.Office.Interop.Excel.Shape
        ' The "$" signs are taken out so the label shows a short address, e.g. "$C$4:$E$8" becomes
        ' "C4:E8".
        Dim Formula As String = Replace(TargetRange.Address(, , XlReferenceStyle.xlA1), "$", "")

        ' Places the box 8 points right of the block's right edge and 8 points below its top, in
        ' sheet points.
        Dim x As Long = TargetRange.Left + TargetRange.Width + 8
        Dim y As Long = TargetRange.Top + 8
        ' The width grows at 6 points per character, with a fixed height of 15. For "C4:E8", 5
        ' characters give a width of 30 points.
        myShape = xlShapes.AddTextbox(MsoTextOrientation.msoTextOrientationHorizontal, x, y, Formula.Length * 6, 15)
        With myShape
            .TextFrame2.TextRange.Characters(-1, -1).Text = Formula
            ' Margins near zero let the short address fit in the narrow box.
            .TextFrame2.MarginLeft = 1
            .TextFrame2.MarginRight = 0
            .TextFrame2.MarginTop = 0
            .TextFrame2.MarginBottom = 0
        End With
        PreviousCaixaDeTexto = myShape
    End Sub

    ''' <summary>
    ''' Saves the line style of the block's four outer edges in module fields, then draws all four
    ''' as continuous lines. RestoreOutterRangeBorders needs these fields, so the same range must be
    ''' passed to both. A second call before a restore overwrites what was saved.
    ''' </summary>
    Private Sub SetOutterRangeBorders(TargetRange As Microsoft.Office.Interop.Excel.Range)
        PreviousBordersEdgeLeftLineStyle = TargetRange.Borders(XlBordersIndex.xlEdgeLeft).LineStyle
        PreviousBordersEdgeRightLineStyle = TargetRange.Borders(XlBordersIndex.xlEdgeRight).LineStyle
        PreviousBordersEdgeBottomLineStyle = TargetRange.Borders(XlBordersIndex.xlEdgeBottom).LineStyle
        PreviousBordersEdgeTopLineStyle = TargetRange.Borders(XlBordersIndex.xlEdgeTop).LineStyle
        With TargetRange
            .Borders(XlBordersIndex.xlEdgeLeft).LineStyle = XlLineStyle.xlContinuous
            .Borders(XlBordersIndex.xlEdgeRight).LineStyle = XlLineStyle.xlContinuous
            .Borders(XlBordersIndex.xlEdgeBottom).LineStyle = XlLineStyle.xlContinuous
            .Borders(XlBordersIndex.xlEdgeTop).LineStyle = XlLineStyle.xlContinuous
        End With
    End Sub

    ''' <summary>
    ''' Writes back the four edge styles saved by SetOutterRangeBorders. Called without a save
    ''' first, it applies whatever the fields hold.
    ''' </summary>
    Private Sub RestoreOutterRangeBorders(TargetRange As Microsoft.Office.Interop.Excel.Range)
        With TargetRange
            .Borders(XlBordersIndex.xlEdgeLeft).LineStyle = PreviousBordersEdgeLeftLineStyle
            .Borders(XlBordersIndex.xlEdgeRight).LineStyle = PreviousBordersEdgeRightLineStyle
            .Borders(XlBordersIndex.xlEdgeBottom).LineStyle = PreviousBordersEdgeBottomLineStyle
            .Borders(XlBordersIndex.xlEdgeTop).LineStyle = PreviousBordersEdgeTopLineStyle
        End With
    End Sub

    ''' <summary>
    ''' Records the current calculation mode and then switches Excel to manual. Only the three modes
    ''' checked here are recorded. Any other value leaves the field as it was.
    ''' </summary>
    Public Sub SetExcelCalculationToManual()
        If ExcelApp.Calculation = XlCalculation.xlCalculationManual Then
            PreviousExcelCalculationState = XlCalculation.xlCalculationManual
        End If
        If ExcelApp.Calculation = XlCalculation.xlCalculationAutomatic Then
            PreviousExcelCalculationState = XlCalculation.xlCalculationAutomatic
        End If
        If ExcelApp.Calculation = XlCalculation.xlCalculationSemiautomatic Then
            PreviousExcelCalculationState = XlCalculation.xlCalculationSemiautomatic
        End If
        ExcelApp.Calculation = XlCalculation.xlCalculationManual
    End Sub

    ''' <summary>
    ''' Puts back the mode recorded by SetExcelCalculationToManual. It writes the field as it
    ''' stands, so calling it twice is harmless.
    ''' </summary>
    Public Sub SetExcelCalculationToPrevious()
        ExcelApp.Calculation = PreviousExcelCalculationState
    End Sub
    Public Sub TesteRefEdit()
        Dim frm As New FormRefEdit
        frm.Show()
    End Sub

    ''' <summary>
    ''' Lets a WinForms dialog pick a range the way a RefEdit control would. The dialog can hide
    ''' itself while Excel's InputBox takes the selection, and the checked address goes into the
    ''' given text box.
    ''' </summary>
    Public Sub cRefEditOpenInputBox(CurrentFormRefEdit As System.Windows.Forms.Form, CurrentTextBoxRefEdit As System.Windows.Forms.TextBox, HideForm As Boolean, Optional RefEditHeader1 As String = Nothing, Optional RefEditHeader2 As String = Nothing)
        Dim vResult As Object
        If HideForm Then CurrentFormRefEdit.Hide()
        ' Nothing means the caller gave no heading, so default prompt and title texts are used.
        If IsNothing(RefEditHeader1) Then RefEditHeader1 = "Select the range containing your data"
        If IsNothing(RefEditHeader2) Then RefEditHeader2 = "Select Data"

        Try
            ' The current text box value is the default answer. The box opens just left-aligned
            ' with the form and 86 points above it. Type:=0 asks for a formula, which comes back
            ' as text.
            vResult = ExcelApp.InputBox(RefEditHeader1, RefEditHeader2, CurrentTextBoxRefEdit.Text, CurrentFormRefEdit.Left + 2, CurrentFormRefEdit.Top - 86, Type:=0)
            ' Cancel returns the Boolean False rather than a string, so this check leaves the text
            ' box as it was on cancel.
            If TypeName(vResult) = "String" Then CheckAddress(vResult, CurrentFormRefEdit, CurrentTextBoxRefEdit)
        Catch ex As Exception
        End Try
        If HideForm Then
            ' The form is shown again whatever the outcome. DoEvents lets it repaint before
            ' control goes back to the caller.
            CurrentFormRefEdit.Show()
            System.Windows.Forms.Application.DoEvents()
        End If
    End Sub

    ''' <summary>
    ''' Turns the formula text from the InputBox into a sheet-qualified A1 address. It activates
    ''' that sheet and writes the address into the text box. Text that does not resolve to a range
    ''' leaves the text box as it was.
    ''' </summary>
    Private Sub CheckAddress(ByVal sAddress As String, CurrentFormRefEdit As System.Windows.Forms.Form, CurrentTextBoxRefEdit As System.Windows.Forms.TextBox)
        Dim Target As Microsoft.Office.Interop.Excel.Range = Nothing
        Dim sTgt2 As String
        Dim VarSheet1 As Microsoft.Office.Interop.Excel.Worksheet = Nothing
        ' Strips a leading "=" and then one pair of surrounding double quotes, e.g. "=Data!R1C1"
        ' becomes "Data!R1C1".
        If Left(sAddress, 1) = "=" Then
            sAddress = Mid(sAddress, 2, 256)
        End If
        If Left(sAddress, 1) = Chr(34) Then
            sAddress = Mid(sAddress, 2, 255)
        End If
        If Right(sAddress, 1) = Chr(34) Then
            sAddress = Left(sAddress, Len(sAddress) - 1)
        End If
        ' From here on, a failing statement is skipped instead of raising. A conversion that fails
        ' leaves sAddress unchanged, and Target stays Nothing.
        On Error Resume Next
        ' Converts an R1C1 reference to A1 style, e.g. "Data!R1C1:R5C2" becomes "Data!$A$1:$B$5".
        sAddress = ExcelApp.ConvertFormula(sAddress, XlReferenceStyle.xlR1C1, XlReferenceStyle.xlA1)
        If CObj(ExcelApp).IsRange(sAddress) Then
            Target = ExcelApp.Range(sAddress)
        End If
        If Not Target Is Nothing Then
            ' External:=True adds the workbook and sheet names in the current reference style,
            ' e.g. "'[Book 1.xlsx]My Data'!$A$1:$B$5".
            sTgt2 = Target.Address(, , ExcelApp.ReferenceStyle, True)
            ' The opening quote comes before the "[" and would be lost when the text up to "]" is
            ' dropped, so it is put back on its own.
            If Left(sTgt2, 1) = "'" Then
                sAddress = "'"
            Else
                sAddress = ""
            End If
            ' Keeps the text after "]", so the example becomes "'My Data'!$A$1:$B$5", and a name
            ' without spaces gives "Data!$A$1:$B$5".
            sAddress = sAddress & Mid(sTgt2, InStr(sTgt2, "]") + 1)
            VarSheet1 = Target.Parent
            ' Activating the sheet that holds the range keeps Excel's view on the chosen data.
            VarSheet1.Activate()
            CurrentTextBoxRefEdit.Text = sAddress
        End If
        ' Both COM references are released whether or not the address resolved, since each is
        ' checked for Nothing.
        If Not IsNothing(Target) Then Marshal.ReleaseComObject(Target)
        If Not IsNothing(VarSheet1) Then Marshal.ReleaseComObject(VarSheet1)
    End Sub

    Private Sub SubTeste(sender As System.Object, control As AddinExpress.MSO.IRibbonControl, pressed As Boolean)

        cMultipleValuesFormula()

    End Sub

    Private Sub cbtnMultipleValuesFormula(sender As System.Object) Handles AdxCommandBarButton4.Click
        cMultipleValuesFormula()
    End Sub

    Private Sub cbtnCommentsShowFormula(sender As System.Object) Handles AdxCommandBarButton1.Click
        cCommentsShowFormula()
    End Sub

    Private Sub btnCommentsDelete(sender As System.Object) Handles AdxCommandBarButton5.Click
        cCommentsDelete()
    End Sub

    Private Sub btnCommentsShowFormulaPasteValues(sender As System.Object) Handles AdxCommandBarButton2.Click
        cCommentsShowFormulaPasteValues()
    End Sub

    Private Sub bntCommentsPasteFormula(sender As System.Object) Handles AdxCommandBarButton3.Click
        cCommentsPasteFormula()
    End Sub

    ''' <summary>
    ''' Opens the quick-intro page with the system's default handler for web addresses.
    ''' </summary>
    Private Sub AdxRibbonButtonQuickIntro_OnClick(sender As Object, control As AddinExpress.MSO.IRibbonControl, pressed As Boolean) Handles AdxRibbonButtonQuickIntro.OnClick
        Process.Start("http://learning.example/slearncenter.html")
    End Sub

    Private Sub AdxRibbonButtonAbout_OnClick(sender As Object, control As AddinExpress.MSO.IRibbonControl, pressed As Boolean) Handles AdxRibbonButtonAbout.OnClick

        Dim frm As New FormAbout
        frm.Show()
    End Sub

    Private Sub AdxRibbonButtonMultipleValuesFormula_OnClick(sender As Object, control As AddinExpress.MSO.IRibbonControl, pressed As Boolean) Handles AdxRibbonButtonMultipleValuesFormula.OnClick
        cMultipleValuesFormula()
    End Sub

    Private Sub AdxRibbonButton1_OnClick(sender As Object, control As AddinExpress.MSO.IRibbonControl, pressed As Boolean) Handles AdxRibbonButton1.OnClick
        cCommentsShowFormula()
    End Sub

    Private Sub AdxRibbonButton2_OnClick(sender As Object, control As AddinExpress.MSO.IRibbonControl, pressed As Boolean) Handles AdxRibbonButton2.OnClick
        cCommentsShowFormulaPasteValues()
    End Sub

    Private Sub AdxRibbonButton3_OnClick(sender As Object, control As AddinExpress.MSO.IRibbonControl, pressed As Boolean) Handles AdxRibbonButton3.OnClick
        cCommentsDelete()
    End Sub

    Private Sub AdxRibbonButton4_OnClick(sender As Object, control As AddinExpress.MSO.IRibbonControl, pressed As Boolean) Handles AdxRibbonButton4.OnClick
        cCommentsPasteFormula()
    End Sub

    ''' <summary>
    ''' Opens the task pane on its first tab and clicks its BtnStartSimulation button, so the ribbon
    ''' runs the same code as the pane.
    ''' </summary>
    Private Sub AdxRibbonButton5_OnClick(sender As Object, control As AddinExpress.MSO.IRibbonControl, pressed As Boolean) Handles AdxRibbonButton5.OnClick
        SAFETaskPane.TaskPaneInstance.Visible = True

        Dim BtnStartSimulation As System.Windows.Forms.Button = Nothing, TabControl1 As TabControl = Nothing
        With SAFETaskPane.TaskPaneInstance
            Try
                ' A minimized pane is restored first, so the tab and button below can be reached.
                .RegionState = ADXRegionState.Restored
                If Not .Visible Then SAFETaskPane.ShowTaskPane()
                ' Controls.Find searches all nested controls by name. A missing control leaves
                ' Nothing, and the next member call throws into the empty Catch without any
                ' message.
                TabControl1 = TryCast(.Controls.Find("TabControl1", True).FirstOrDefault(), TabControl)
                TabControl1.TabPages.Item(0).Select()
                TabControl1.TabPages.Item(0).Show()
                ' Selecting index 0 is what actually switches the page. The Select and Show calls
                ' before it do not change the selected tab.
                TabControl1.SelectedIndex = 0
                TabControl1.Focus()
                BtnStartSimulation = TryCast(.Controls.Find("BtnStartSimulation", True).FirstOrDefault(), System.Windows.Forms.Button)
                ' PerformClick raises the button's Click handler as if the user had clicked it.
                BtnStartSimulation.PerformClick()
            Catch ex As Exception
            End Try
        End With

    End Sub

    ''' <summary>
    ''' Same steps as the simulation button, but on the first tab it clicks BtnInsertSimulation. No
    ''' Focus call is made here.
    ''' </summary>
    Private Sub AdxRibbonButton6_OnClick(sender As Object, control As AddinExpress.MSO.IRibbonControl, pressed As Boolean) Handles AdxRibbonButton6.OnClick
        SAFETaskPane.TaskPaneInstance.Visible = True

        Dim BtnInsertSimulation As System.Windows.Forms.Button = Nothing, TabControl1 As TabControl = Nothing
        With SAFETaskPane.TaskPaneInstance
            Try
                .RegionState = ADXRegionState.Restored
                If Not .Visible Then SAFETaskPane.ShowTaskPane()
                TabControl1 = TryCast(.Controls.Find("TabControl1", True).FirstOrDefault(), TabControl)
                TabControl1.TabPages.Item(0).Select()
                TabControl1.TabPages.Item(0).Show()
                TabControl1.SelectedIndex = 0
                BtnInsertSimulation = TryCast(.Controls.Find("BtnInsertSimulation", True).FirstOrDefault(), System.Windows.Forms.Button)
                BtnInsertSimulation.PerformClick()
            Catch ex As Exception
            End Try
        End With
    End Sub

    ''' <summary>
    ''' Goes to the first tab and clicks BtnFitDistribution. Any missing control is silently
    ''' ignored.
    ''' </summary>
    Private Sub AdxRibbonButton10_OnClick(sender As Object, control As AddinExpress.MSO.IRibbonControl, pressed As Boolean) Handles AdxRibbonButton10.OnClick
        SAFETaskPane.TaskPaneInstance.Visible = True

        Dim BtnFitDistribution As System.Windows.Forms.Button = Nothing, TabControl1 As TabControl = Nothing
        With SAFETaskPane.TaskPaneInstance
            Try
                .RegionState = ADXRegionState.Restored
                If Not .Visible Then SAFETaskPane.ShowTaskPane()
                TabControl1 = TryCast(.Controls.Find("TabControl1", True).FirstOrDefault(), TabControl)
                TabControl1.TabPages.Item(0).Select()
                TabControl1.TabPages.Item(0).Show()
                TabControl1.SelectedIndex = 0
                BtnFitDistribution = TryCast(.Controls.Find("BtnFitDistribution", True).FirstOrDefault(), System.Windows.Forms.Button)
                BtnFitDistribution.PerformClick()
            Catch ex As Exception
            End Try
        End With
    End Sub

    ''' <summary>
    ''' Goes to the third tab, index 2, and clicks ButtonYahoo, with the same lookup-by-name steps
    ''' as the other pane buttons.
    ''' </summary>
    Private Sub AdxRibbonButton11_OnClick(sender As Object, control As AddinExpress.MSO.IRibbonControl, pressed As Boolean)
        SAFETaskPane.TaskPaneInstance.Visible = True

        Dim ButtonYahoo As System.Windows.Forms.Button = Nothing, TabControl1 As TabControl = Nothing
        With SAFETaskPane.TaskPaneInstance
            Try
                .RegionState = ADXRegionState.Restored
                If Not .Visible Then SAFETaskPane.ShowTaskPane()
                TabControl1 = TryCast(.Controls.Find("TabControl1", True).FirstOrDefault(), TabControl)
                TabControl1.TabPages.Item(2).Select()
                TabControl1.TabPages.Item(2).Show()
                TabControl1.SelectedIndex = 2
                ButtonYahoo = TryCast(.Controls.Find("ButtonYahoo", True).FirstOrDefault(), System.Windows.Forms.Button)
                ButtonYahoo.PerformClick()
            Catch ex As Exception
            End Try
        End With
    End Sub

    ''' <summary>
    ''' Also targets index 2, but looks up btnFinanceAmortizationSchedule. The local variable name
    ''' does not match the control it finds.
    ''' </summary>
    Private Sub AdxRibbonButton12_OnClick(sender As Object, control As AddinExpress.MSO.IRibbonControl, pressed As Boolean) Handles AdxRibbonButton12.OnClick
        SAFETaskPane.TaskPaneInstance.Visible = True

        Dim ButtonYahoo As System.Windows.Forms.Button = Nothing, TabControl1 As TabControl = Nothing
        With SAFETaskPane.TaskPaneInstance
            Try
                .RegionState = ADXRegionState.Restored
                If Not .Visible Then SAFETaskPane.ShowTaskPane()
                TabControl1 = TryCast(.Controls.Find("TabControl1", True).FirstOrDefault(), TabControl)
                TabControl1.TabPages.Item(2).Select()
                TabControl1.TabPages.Item(2).Show()
                TabControl1.SelectedIndex = 2
                ButtonYahoo = TryCast(.Controls.Find("btnFinanceAmortizationSchedule", True).FirstOrDefault(), System.Windows.Forms.Button)
                ButtonYahoo.PerformClick()
            Catch ex As Exception
            End Try
        End With
    End Sub

    ''' <summary>
    ''' Goes to the third tab and clicks BtnFinanceConversion. A renamed control or a moved tab
    ''' makes this do nothing.
    ''' </summary>
    Private Sub AdxRibbonButton13_OnClick(sender As Object, control As AddinExpress.MSO.IRibbonControl, pressed As Boolean) Handles AdxRibbonButton13.OnClick
        SAFETaskPane.TaskPaneInstance.Visible = True

        Dim BtnFinanceConversion As System.Windows.Forms.Button = Nothing, TabControl1 As TabControl = Nothing
        With SAFETaskPane.TaskPaneInstance
            Try
                .RegionState = ADXRegionState.Restored
                If Not .Visible Then SAFETaskPane.ShowTaskPane()
                TabControl1 = TryCast(.Controls.Find("TabControl1", True).FirstOrDefault(), TabControl)
                TabControl1.TabPages.Item(2).Select()
                TabControl1.TabPages.Item(2).Show()
                TabControl1.SelectedIndex = 2
                BtnFinanceConversion = TryCast(.Controls.Find("BtnFinanceConversion", True).FirstOrDefault(), System.Windows.Forms.Button)
                BtnFinanceConversion.PerformClick()
            Catch ex As Exception
            End Try
        End With
    End Sub

    ''' <summary>
    ''' Goes to the fourth tab, index 3, and clicks btnEconometricRunQuick. A pane with fewer tabs
    ''' makes Item(3) throw into the empty Catch.
    ''' </summary>
    Private Sub AdxRibbonButton7_OnClick(sender As Object, control As AddinExpress.MSO.IRibbonControl, pressed As Boolean) Handles AdxRibbonButton7.OnClick
        SAFETaskPane.TaskPaneInstance.Visible = True

        Dim btnEconometricRunQuick As System.Windows.Forms.Button = Nothing, TabControl1 As TabControl = Nothing
        With SAFETaskPane.TaskPaneInstance
            Try
                .RegionState = ADXRegionState.Restored
                If Not .Visible Then SAFETaskPane.ShowTaskPane()
                TabControl1 = TryCast(.Controls.Find("TabControl1", True).FirstOrDefault(), TabControl)
                TabControl1.TabPages.Item(3).Select()
                TabControl1.TabPages.Item(3).Show()
                TabControl1.SelectedIndex = 3
                btnEconometricRunQuick = TryCast(.Controls.Find("btnEconometricRunQuick", True).FirstOrDefault(), System.Windows.Forms.Button)
                btnEconometricRunQuick.PerformClick()
            Catch ex As Exception
            End Try
        End With
    End Sub

End Class
