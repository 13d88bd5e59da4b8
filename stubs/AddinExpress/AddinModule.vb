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

    Public Interface IRibbonControl
        ReadOnly Property Id As String
        ReadOnly Property Tag As String
        ReadOnly Property Context As Object
    End Interface

    Friend Class RibbonControlRef
        Implements IRibbonControl
        Private ReadOnly _id, _tag As String, _ctx As Object
        Sub New(id As String, tag As String, ctx As Object)
            _id = id : _tag = tag : _ctx = ctx
        End Sub
        ReadOnly Property Id As String Implements IRibbonControl.Id
            Get
                Return _id
            End Get
        End Property
        ReadOnly Property Tag As String Implements IRibbonControl.Tag
            Get
                Return _tag
            End Get
        End Property
        ReadOnly Property Context As Object Implements IRibbonControl.Context
            Get
                Return _ctx
            End Get
        End Property
    End Class

    Public Class ADXSendMessageEventArgs
        Inherits EventArgs
        Public ReadOnly Message As Integer, WParam As IntPtr, LParam As IntPtr
        Sub New(message As Integer, wParam As IntPtr, lParam As IntPtr)
            Me.Message = message : Me.WParam = wParam : Me.LParam = lParam
        End Sub
    End Class

    ''' <summary>A control of the ribbon or of a command bar: what the designer sets, and its children.</summary>
    Public MustInherit Class ADXControlBase
        Inherits Component
        Sub New()
        End Sub
        Sub New(container As IContainer)
            container.Add(Me)
        End Sub
        Public Property Caption As String
        Public Property Image As Integer = -1
        Public Property ImageList As System.Windows.Forms.ImageList
        Public Property ImageTransparentColor As System.Drawing.Color
        Public Property Enabled As Boolean = True
        Public Property Visible As Boolean = True
        Public Property Tag As String
        ''' <summary>Raises the control's click event as the host does when the user clicks it.</summary>
        Public Overridable Sub PerformClick()
        End Sub
        Public Overridable ReadOnly Property Children As IEnumerable(Of ADXControlBase)
            Get
                Return New ADXControlBase() {}
            End Get
        End Property
    End Class

    Public Class ADXRibbonControl
        Inherits ADXControlBase
        Sub New()
        End Sub
        Sub New(container As IContainer)
            MyBase.New(container)
        End Sub
        Public Property Id As String
        Public Property Ribbons As ADXRibbons
        Public Property ScreenTip As String
        Public Property SuperTip As String
        Public Property ShowCaption As Boolean = True
        Public Property Size As ADXRibbonXControlSize
        Public ReadOnly Property Controls As New List(Of ADXRibbonControl)
        Public Overrides ReadOnly Property Children As IEnumerable(Of ADXControlBase)
            Get
                Return Controls
            End Get
        End Property
    End Class

    Public Delegate Sub ADXRibbonOnAction_EventHandler(sender As Object, control As IRibbonControl, pressed As Boolean)

    Public Class ADXRibbonTab
        Inherits ADXRibbonControl
        Sub New()
        End Sub
        Sub New(container As IContainer)
            MyBase.New(container)
        End Sub
    End Class

    Public Class ADXRibbonGroup
        Inherits ADXRibbonControl
        Sub New()
        End Sub
        Sub New(container As IContainer)
            MyBase.New(container)
        End Sub
    End Class

    Public Class ADXRibbonGallery
        Inherits ADXRibbonControl
        Sub New()
        End Sub
        Sub New(container As IContainer)
            MyBase.New(container)
        End Sub
    End Class

    Public Class ADXRibbonSeparator
        Inherits ADXRibbonControl
        Sub New()
        End Sub
        Sub New(container As IContainer)
            MyBase.New(container)
        End Sub
    End Class

    Public Class ADXRibbonButton
        Inherits ADXRibbonControl
        Sub New()
        End Sub
        Sub New(container As IContainer)
            MyBase.New(container)
        End Sub
        Public Event OnClick As ADXRibbonOnAction_EventHandler
        Public Overrides Sub PerformClick()
            Dim m = ADXAddinModule.CurrentInstance
            RaiseEvent OnClick(Me, New RibbonControlRef(Id, Tag, If(m Is Nothing, Nothing, m.HostApplication)), False)
        End Sub
    End Class

    Public Class ADXCommandBarControl
        Inherits ADXControlBase
        Sub New()
        End Sub
        Sub New(container As IContainer)
            MyBase.New(container)
        End Sub
        Public Property ControlTag As String
        Public Property TooltipText As String
        Public Property Temporary As Boolean
        Public Property UpdateCounter As Integer
        Public ReadOnly Property Controls As New List(Of ADXCommandBarControl)
        Public Overrides ReadOnly Property Children As IEnumerable(Of ADXControlBase)
            Get
                Return Controls
            End Get
        End Property
    End Class

    Public Delegate Sub ADXClick_EventHandler(sender As Object)

    Public Class ADXCommandBarButton
        Inherits ADXCommandBarControl
        Sub New()
        End Sub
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
        Sub New()
        End Sub
        Sub New(container As IContainer)
            MyBase.New(container)
        End Sub
    End Class

    ''' <summary>A context menu of the host (CommandBarName "Cell" is the cell menu).</summary>
    Public Class ADXContextMenu
        Inherits ADXCommandBarControl
        Sub New()
        End Sub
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
        Sub New()
        End Sub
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
        Public Shared ReadOnly RegisteredTypes As New List(Of Type)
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

        Public Shared Sub ADXRegister(t As Type)
            If Not RegisteredTypes.Contains(t) Then RegisteredTypes.Add(t)
        End Sub
        Public Shared Sub ADXUnregister(t As Type)
            RegisteredTypes.Remove(t)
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
                If String.Equals(c.Caption, caption, StringComparison.OrdinalIgnoreCase) AndAlso Not c.Children.Any() Then Return c
                Dim r = Find(c.Children, caption)
                If r IsNot Nothing Then Return r
            Next
            Return Nothing
        End Function

        ''' <summary>Excel worksheet functions called from the add-in (handed on to the host application as the XLL module does).</summary>
        Public Function CallWorksheetFunction(fn As ADXExcelWorksheetFunction, ParamArray args() As Object) As Object
            Return ADXXLLModule.CallWorksheetFunction(HostApplication, fn, args)
        End Function

        Public Sub SendMessage(message As Integer, Optional wParam As IntPtr = Nothing, Optional lParam As IntPtr = Nothing)
            RaiseEvent OnSendMessage(Me, New ADXSendMessageEventArgs(message, wParam, lParam))
        End Sub
    End Class

End Namespace
