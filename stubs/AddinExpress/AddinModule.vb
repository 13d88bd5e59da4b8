' Stand-in for Add-in Express (AddinExpress.MSO): the COM add-in module, its ribbon/command-bar controls and enums.

Namespace AddinExpress.MSO

    Public Enum ADXOfficeHostApp
        ohaExcel = 1
    End Enum

    <Flags> Public Enum ADXRibbons
        msrExcelWorkbook = 524288
    End Enum

    Public Enum ADXRibbonXControlSize
        Regular = 0
        Large = 1
    End Enum

    ''' <summary>The control a ribbon event comes from (the handlers read nothing of it).</summary>
    Public Interface IRibbonControl
    End Interface

    ''' <summary>A message posted to the add-in's window (nothing in the stand-in host posts one).</summary>
    Public Class ADXSendMessageEventArgs
        Inherits EventArgs
        Public ReadOnly Message As Integer
    End Class

    ''' <summary>A control of the ribbon or of a command bar: what the designer sets, and its children.</summary>
    Public MustInherit Class ADXControlBase
        Inherits Component
        Sub New(container As IContainer)
            container.Add(Me)
        End Sub
        Public Property Caption As String
        Public Property Image As Integer = -1
        Public Property ImageList As System.Windows.Forms.ImageList
        Public Property ImageTransparentColor As System.Drawing.Color
        Public Property Enabled As Boolean = True
        Public Property Visible As Boolean = True
        ''' <summary>Raises the control's click event as the host does when the user clicks it.</summary>
        Public Overridable Sub PerformClick()
        End Sub
        Public ReadOnly Property Controls As New List(Of ADXControlBase)
    End Class

    Public Class ADXRibbonControl
        Inherits ADXControlBase
        Implements IRibbonControl
        Sub New(container As IContainer)
            MyBase.New(container)
        End Sub
        Public Property Id As String
        Public Property Ribbons As ADXRibbons
        Public Property ScreenTip As String
        Public Property SuperTip As String
        Public Property ShowCaption As Boolean = True
        Public Property Size As ADXRibbonXControlSize
    End Class

    Public Delegate Sub ADXRibbonOnAction_EventHandler(sender As Object, control As IRibbonControl, pressed As Boolean)

    Public Class ADXRibbonTab
        Inherits ADXRibbonControl
        Sub New(container As IContainer)
            MyBase.New(container)
        End Sub
    End Class

    Public Class ADXRibbonGroup
        Inherits ADXRibbonControl
        Sub New(container As IContainer)
            MyBase.New(container)
        End Sub
    End Class

    Public Class ADXRibbonGallery
        Inherits ADXRibbonControl
        Sub New(container As IContainer)
            MyBase.New(container)
        End Sub
    End Class

    Public Class ADXRibbonSeparator
        Inherits ADXRibbonControl
        Sub New(container As IContainer)
            MyBase.New(container)
        End Sub
    End Class

    Public Class ADXRibbonButton
        Inherits ADXRibbonControl
        Sub New(container As IContainer)
            MyBase.New(container)
        End Sub
        Public Event OnClick As ADXRibbonOnAction_EventHandler
        Public Overrides Sub PerformClick()
            RaiseEvent OnClick(Me, Me, False)
        End Sub
    End Class

    Public Class ADXCommandBarControl
        Inherits ADXControlBase
        Sub New(container As IContainer)
            MyBase.New(container)
        End Sub
        Public Property ControlTag As String
        Public Property TooltipText As String
        Public Property Temporary As Boolean
        Public Property UpdateCounter As Integer
    End Class

    Public Delegate Sub ADXClick_EventHandler(sender As Object)

    Public Class ADXCommandBarButton
        Inherits ADXCommandBarControl
        Sub New(container As IContainer)
            MyBase.New(container)
        End Sub
        Public Event Click As ADXClick_EventHandler
        Public Overrides Sub PerformClick()
            RaiseEvent Click(Me)
        End Sub
    End Class

    Public Class ADXCommandBarPopup
        Inherits ADXCommandBarControl
        Sub New(container As IContainer)
            MyBase.New(container)
        End Sub
    End Class

    ''' <summary>A context menu of the host (CommandBarName "Cell" is the cell menu).</summary>
    Public Class ADXContextMenu
        Inherits ADXCommandBarControl
        Sub New(container As IContainer)
            MyBase.New(container)
        End Sub
        Public Property CommandBarName As String
        Public Property CommandBarTag As String
        Public Property SupportedApp As ADXOfficeHostApp
        Public Property SupportedApps As ADXOfficeHostApp
    End Class

    Public Class ADXTaskPane
        Inherits Component
        Sub New(container As IContainer)
            container.Add(Me)
        End Sub
        Public Property ControlProgID As String
    End Class

    Public Class ADXTaskPanes
        Inherits List(Of ADXTaskPane)
    End Class

    ''' <summary>The COM add-in module. The host creates it, then calls OnConnection with its Application;
    ''' the ribbon and context menus are built then from the controls still in the module's container.</summary>
    Public Class ADXAddinModule
        Inherits Component
        Private Shared _current As ADXAddinModule
        Public Shared ReadOnly Property CurrentInstance As ADXAddinModule
            Get
                Return _current
            End Get
        End Property
        Public Property HostApplication As Object
        Public Property AddinName As String
        Public Property HandleShortcuts As Boolean
        Public Property SupportedApps As ADXOfficeHostApp
        Public ReadOnly Property TaskPanes As New ADXTaskPanes
        Public ReadOnly Property ExcelTaskPanesManagers As New List(Of AddinExpress.XL.ADXExcelTaskPanesManager)
        ''' <summary>The ribbon tabs and context menus shown in the host (filled by OnConnection).</summary>
        Public ReadOnly Property Ribbon As New List(Of ADXRibbonTab)
        Public ReadOnly Property ContextMenus As New List(Of ADXContextMenu)
        Public Event OnSendMessage(sender As Object, e As ADXSendMessageEventArgs)

        Sub New()
            _current = Me
        End Sub

        Public Overridable Function GetContainer() As IContainer
            Return Nothing
        End Function

        ' COM registration with Office: the stand-in host loads the module directly, so there is nothing to register.
        Public Shared Sub ADXRegister(t As Type)
        End Sub
        Public Shared Sub ADXUnregister(t As Type)
        End Sub

        Public Sub OnConnection(application As Object)
            HostApplication = application
            UninstallControls()
            Dim c = GetContainer()
            If c Is Nothing Then Return
            For Each comp In c.Components
                If TypeOf comp Is ADXRibbonTab Then Ribbon.Add(comp)
                If TypeOf comp Is ADXContextMenu Then ContextMenus.Add(comp)
            Next
        End Sub

        ''' <summary>Removes the add-in's controls from the host.</summary>
        Public Overridable Sub UninstallControls()
            Ribbon.Clear() : ContextMenus.Clear()
        End Sub

        ''' <summary>The shown control (ribbon first, then context menus) with this caption; only controls still
        ''' sited in the module's container are shown.</summary>
        Public Function FindControl(caption As String) As ADXControlBase
            Dim roots As IEnumerable(Of ADXControlBase) = Ribbon.Cast(Of ADXControlBase)().Concat(ContextMenus)
            Return Find(roots, caption)
        End Function
        Private Function Find(list As IEnumerable(Of ADXControlBase), caption As String) As ADXControlBase
            For Each c In list
                If c.Site Is Nothing OrElse Not c.Visible Then Continue For
                If String.Equals(c.Caption, caption, StringComparison.OrdinalIgnoreCase) AndAlso c.Controls.Count = 0 Then Return c
                Dim r = Find(c.Controls, caption)
                If r IsNot Nothing Then Return r
            Next
            Return Nothing
        End Function

        ''' <summary>Excel worksheet functions called from the add-in (handed on to the host application as the XLL module does).</summary>
        Public Function CallWorksheetFunction(fn As ADXExcelWorksheetFunction, ParamArray args() As Object) As Object
            Return ADXXLLModule.CallWorksheetFunction(HostApplication, fn, args)
        End Function
    End Class

End Namespace
