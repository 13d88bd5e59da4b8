' Ribbon buttons in the analyses and actuarial groups drive the add-in's Excel task pane by
' clicking its controls, so the task pane's own handlers hold the actual work. Most handlers
' follow one sequence: make the pane visible and restored, locate the tab control by name, switch
' to a fixed page index, then locate a named button and raise its click. The order matters because
' a WinForms button only fires from PerformClick when it can take focus, which needs its page and
' the pane to be shown. Every handler reads the same shared pane instance from SafeTaskPane. Two
' handlers instead open a timing form or drive Excel's Insert Function dialog with keystrokes.
Imports AddinExpress.MSO
Imports AddinExpress.XL
Imports Microsoft.Office.Interop

Partial Public Class AddinModule
    Inherits AddinExpress.MSO.ADXAddinModule

#Region "Fields"
    ' Ribbon Tab 

    ' Task Pane  

#End Region

#Region "Button Tab Analyses Sensitivities Actions"
    ''' <summary>
    ''' Shows page index 4 of the pane's tab control, then clicks the button named
    ''' ButtonGeneralRunSensitivityAnalisys, so the sensitivity run starts exactly as if the user
    ''' had pressed it in the pane.
    ''' </summary>
    Private Sub AdxRibbonButton8_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonButton8.OnClick
        ' This assignment sits outside the Try, so an exception raised here reaches the ribbon
        ' event rather than the empty Catch below.
        SafeTaskPane.TaskPaneInstance.Visible = True
        Dim myButton As Button = Nothing
        Dim myTabControl As TabControl = Nothing

        ' The shared pane instance is read once and used for every lookup that follows, so all
        ' steps act on the same pane.
        Dim mytaskpaneForm As AddinExpress.XL.ADXExcelTaskPane = SafeTaskPane.TaskPaneInstance
        Try

            ' Restoring the region state to Normal brings back a pane that was collapsed, so that
            ' its controls can become visible.
            mytaskpaneForm.RegionState = AddinExpress.XL.ADXRegionState.Normal
            ' ShowTaskPane runs only when the pane still reports not visible after the assignment
            ' at the top of the handler.
            If Not mytaskpaneForm.Visible Then
                SafeTaskPane.ShowTaskPane()
            End If

            ' Controls.Find with True searches every nested child control by name. FirstOrDefault
            ' gives Nothing when no match is found, and TryCast gives Nothing when the match is
            ' not a TabControl; either case makes the next line throw, and the empty Catch then
            ' ends the handler silently.
            myTabControl = TryCast(mytaskpaneForm.Controls.Find("TabControl1", True).FirstOrDefault(), TabControl)
            ' Index 4 is the fifth page. A tab control with fewer pages throws
            ' ArgumentOutOfRangeException, which the Catch absorbs.
            myTabControl.TabPages(4).Select()
            myTabControl.TabPages(4).Show()
            ' Setting SelectedIndex is the step that actually switches the visible page. The
            ' page's controls must be shown before the button lookup, because PerformClick does
            ' nothing for a button that cannot be selected.
            myTabControl.SelectedIndex = 4

            ' The button is searched from the pane root rather than from the page, so it is found
            ' even if it lives on a nested container.
            myButton = TryCast(mytaskpaneForm.Controls.Find("ButtonGeneralRunSensitivityAnalisys", True).FirstOrDefault(), Button)
            ' PerformClick raises the button's Click event synchronously, so the pane's handler
            ' runs before this ribbon handler returns.
            myButton.PerformClick()

        Catch ex As Exception

        End Try


    End Sub
    ''' <summary>
    ''' Follows the same sequence on page 4, but clicks ButtonGeneralSensitivityJacobian.
    ''' </summary>
    Private Sub AdxRibbonButton9_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonButton9.OnClick
        SafeTaskPane.TaskPaneInstance.Visible = True
        Dim myButton As Button = Nothing
        Dim myTabControl As TabControl = Nothing

        Dim mytaskpaneForm As AddinExpress.XL.ADXExcelTaskPane = SafeTaskPane.TaskPaneInstance
        Try

            mytaskpaneForm.RegionState = AddinExpress.XL.ADXRegionState.Normal
            If Not mytaskpaneForm.Visible Then
                SafeTaskPane.ShowTaskPane()
            End If

            myTabControl = TryCast(mytaskpaneForm.Controls.Find("TabControl1", True).FirstOrDefault(), TabControl)
            myTabControl.TabPages(4).Select()
            myTabControl.TabPages(4).Show()
            myTabControl.SelectedIndex = 4

            myButton = TryCast(mytaskpaneForm.Controls.Find("ButtonGeneralSensitivityJacobian", True).FirstOrDefault(), Button)
            myButton.PerformClick()
        Catch ex As Exception

        End Try
    End Sub
#End Region

#Region "Button Tab Analyses Actuarial"

    ''' <summary>
    ''' Follows the same sequence on page 4, but clicks ButtonGeneralIntegral.
    ''' </summary>
    Private Sub AdxRibbonButton14_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonButton14.OnClick
        SafeTaskPane.TaskPaneInstance.Visible = True
        Dim myButton As Button = Nothing
        Dim myTabControl As TabControl = Nothing

        Dim mytaskpaneForm As AddinExpress.XL.ADXExcelTaskPane = SafeTaskPane.TaskPaneInstance
        Try

            mytaskpaneForm.RegionState = AddinExpress.XL.ADXRegionState.Normal
            If Not mytaskpaneForm.Visible Then
                SafeTaskPane.ShowTaskPane()
            End If

            myTabControl = TryCast(mytaskpaneForm.Controls.Find("TabControl1", True).FirstOrDefault(), TabControl)
            myTabControl.TabPages(4).Select()
            myTabControl.TabPages(4).Show()
            myTabControl.SelectedIndex = 4

            myButton = TryCast(mytaskpaneForm.Controls.Find("ButtonGeneralIntegral", True).FirstOrDefault(), Button)
            myButton.PerformClick()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Unlike its neighbours, this handler neither resets the region state nor calls ShowTaskPane.
    ''' It switches to page 0 and clicks BtnNewSimulation.
    ''' </summary>
    Private Sub AdxRibbonButton16_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonButton16.OnClick
        SafeTaskPane.TaskPaneInstance.Visible = True
        Dim myButton As Button = Nothing
        Dim myTabControl As TabControl = Nothing

        Dim mytaskpaneForm As AddinExpress.XL.ADXExcelTaskPane = SafeTaskPane.TaskPaneInstance
        Try

            ' Visibility is set directly here, so a pane left in a collapsed region state stays
            ' collapsed. In that case the button may not be selectable, and the click is skipped.
            If Not mytaskpaneForm.Visible Then
                mytaskpaneForm.Visible = True
            End If

            ' The lookup behaves as in the other handlers: a missing control or a wrong type leads
            ' to a NullReferenceException that the Catch discards.
            myTabControl = TryCast(mytaskpaneForm.Controls.Find("TabControl1", True).FirstOrDefault(), TabControl)
            myTabControl.TabPages(0).Select()
            myTabControl.TabPages(0).Show()
            myTabControl.SelectedIndex = 0

            myButton = TryCast(mytaskpaneForm.Controls.Find("BtnNewSimulation", True).FirstOrDefault(), Button)
            myButton.PerformClick()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Follows the same restore-and-show sequence, then switches to page 1 and clicks
    ''' ButtonActuarialView.
    ''' </summary>
    Private Sub AdxRibbonButton15_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonButton15.OnClick
        SafeTaskPane.TaskPaneInstance.Visible = True
        Dim myButton As Button = Nothing
        Dim myTabControl As TabControl = Nothing

        Dim mytaskpaneForm As AddinExpress.XL.ADXExcelTaskPane = SafeTaskPane.TaskPaneInstance
        Try

            mytaskpaneForm.RegionState = AddinExpress.XL.ADXRegionState.Normal
            If Not mytaskpaneForm.Visible Then
                SafeTaskPane.ShowTaskPane()
            End If

            myTabControl = TryCast(mytaskpaneForm.Controls.Find("TabControl1", True).FirstOrDefault(), TabControl)
            myTabControl.TabPages(1).Select()
            myTabControl.TabPages(1).Show()
            myTabControl.SelectedIndex = 1

            myButton = TryCast(mytaskpaneForm.Controls.Find("ButtonActuarialView", True).FirstOrDefault(), Button)
            myButton.PerformClick()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Page index 2 is shared by this handler and the four after it; each clicks a different named
    ''' button on that page, here ButtonFinanceRealTimeQuotes.
    ''' </summary>
    Private Sub AdxRibbonButton18_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonButton18.OnClick
        SafeTaskPane.TaskPaneInstance.Visible = True
        Dim myButton As Button = Nothing
        Dim myTabControl As TabControl = Nothing

        Dim mytaskpaneForm As AddinExpress.XL.ADXExcelTaskPane = SafeTaskPane.TaskPaneInstance
        Try

            mytaskpaneForm.RegionState = AddinExpress.XL.ADXRegionState.Normal
            If Not mytaskpaneForm.Visible Then
                SafeTaskPane.ShowTaskPane()
            End If

            myTabControl = TryCast(mytaskpaneForm.Controls.Find("TabControl1", True).FirstOrDefault(), TabControl)
            myTabControl.TabPages(2).Select()
            myTabControl.TabPages(2).Show()
            myTabControl.SelectedIndex = 2

            myButton = TryCast(mytaskpaneForm.Controls.Find("ButtonFinanceRealTimeQuotes", True).FirstOrDefault(), Button)
            myButton.PerformClick()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub AdxRibbonButton17_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonButton17.OnClick
        SafeTaskPane.TaskPaneInstance.Visible = True
        Dim myButton As Button = Nothing
        Dim myTabControl As TabControl = Nothing

        Dim mytaskpaneForm As AddinExpress.XL.ADXExcelTaskPane = SafeTaskPane.TaskPaneInstance
        Try

            mytaskpaneForm.RegionState = AddinExpress.XL.ADXRegionState.Normal
            If Not mytaskpaneForm.Visible Then
                SafeTaskPane.ShowTaskPane()
            End If

            myTabControl = TryCast(mytaskpaneForm.Controls.Find("TabControl1", True).FirstOrDefault(), TabControl)
            myTabControl.TabPages(2).Select()
            myTabControl.TabPages(2).Show()
            myTabControl.SelectedIndex = 2

            myButton = TryCast(mytaskpaneForm.Controls.Find("ButtonYahoo", True).FirstOrDefault(), Button)
            myButton.PerformClick()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The _1 suffix belongs only to the method name; the Handles clause binds it to
    ''' AdxRibbonButton11. It clicks ButtonMarkowitz on page 2.
    ''' </summary>
    Private Sub AdxRibbonButton11_OnClick_1(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonButton11.OnClick
        SafeTaskPane.TaskPaneInstance.Visible = True
        Dim myButton As Button = Nothing
        Dim myTabControl As TabControl = Nothing

        Dim mytaskpaneForm As AddinExpress.XL.ADXExcelTaskPane = SafeTaskPane.TaskPaneInstance
        Try

            mytaskpaneForm.RegionState = AddinExpress.XL.ADXRegionState.Normal
            If Not mytaskpaneForm.Visible Then
                SafeTaskPane.ShowTaskPane()
            End If

            myTabControl = TryCast(mytaskpaneForm.Controls.Find("TabControl1", True).FirstOrDefault(), TabControl)
            myTabControl.TabPages(2).Select()
            myTabControl.TabPages(2).Show()
            myTabControl.SelectedIndex = 2

            myButton = TryCast(mytaskpaneForm.Controls.Find("ButtonMarkowitz", True).FirstOrDefault(), Button)
            myButton.PerformClick()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Clicks ButtonCVaR on page 2, using the same lookup and failure behaviour as the other page-2
    ''' handlers.
    ''' </summary>
    Private Sub AdxRibbonButton19_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonButton19.OnClick
        SafeTaskPane.TaskPaneInstance.Visible = True
        Dim myButton As Button = Nothing
        Dim myTabControl As TabControl = Nothing

        Dim mytaskpaneForm As AddinExpress.XL.ADXExcelTaskPane = SafeTaskPane.TaskPaneInstance
        Try

            mytaskpaneForm.RegionState = AddinExpress.XL.ADXRegionState.Normal
            If Not mytaskpaneForm.Visible Then
                SafeTaskPane.ShowTaskPane()
            End If

            myTabControl = TryCast(mytaskpaneForm.Controls.Find("TabControl1", True).FirstOrDefault(), TabControl)
            myTabControl.TabPages(2).Select()
            myTabControl.TabPages(2).Show()
            myTabControl.SelectedIndex = 2

            myButton = TryCast(mytaskpaneForm.Controls.Find("ButtonCVaR", True).FirstOrDefault(), Button)
            myButton.PerformClick()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Clicks ButtonBL on page 2. If that name is renamed in the pane designer, the lookup returns
    ''' Nothing and the ribbon button silently does nothing.
    ''' </summary>
    Private Sub AdxRibbonButton20_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonButton20.OnClick
        SafeTaskPane.TaskPaneInstance.Visible = True
        Dim myButton As Button = Nothing
        Dim myTabControl As TabControl = Nothing

        Dim mytaskpaneForm As AddinExpress.XL.ADXExcelTaskPane = SafeTaskPane.TaskPaneInstance
        Try

            mytaskpaneForm.RegionState = AddinExpress.XL.ADXRegionState.Normal
            If Not mytaskpaneForm.Visible Then
                SafeTaskPane.ShowTaskPane()
            End If

            myTabControl = TryCast(mytaskpaneForm.Controls.Find("TabControl1", True).FirstOrDefault(), TabControl)
            myTabControl.TabPages(2).Select()
            myTabControl.TabPages(2).Show()
            myTabControl.SelectedIndex = 2

            myButton = TryCast(mytaskpaneForm.Controls.Find("ButtonBL", True).FirstOrDefault(), Button)
            myButton.PerformClick()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Although named like a button-21 handler, its Handles clause binds it to
    ''' AdxRibbonButtonComputationalTime.
    ''' </summary>
    Private Sub AdxRibbonButton21_OnClick_1(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonButtonComputationalTime.OnClick
        Dim myForm As New FormComputationalTime
        ' Show opens the form modelessly, so Excel stays usable. Each click creates a new
        ' instance, so repeated clicks open several windows.
        myForm.Show()
    End Sub

    ''' <summary>
    ''' No Handles clause is attached, so this method runs only when it is wired up or called
    ''' elsewhere.
    ''' </summary>
    Private Sub AdxRibbonButton21_OnClick_2(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean)
        Try
            ' Any exception from the helper is caught and discarded here, so the ribbon sees no
            ' error.
            cInsertFormulaAndOpenFunctionWizard()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Opens Excel's function search by simulating keystrokes rather than calling an API.
    ''' </summary>
    Private Sub AdxRibbonButtonSafeFunctions_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonButtonSafeFunctions.OnClick
        ' Shift+F3 opens Excel's Insert Function dialog. The two Tab presses move focus inside the
        ' dialog, SAFE is typed into whichever control then has focus, and Enter submits it.
        ' Passing True makes Excel wait until the keys are processed, so the outcome depends on
        ' the dialog's focus order at that moment.
        Me.ExcelApp.Application.SendKeys("+{F3}{TAB}{TAB}SAFE{ENTER}", True)
    End Sub

#End Region

End Class
