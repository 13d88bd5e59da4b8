' Stand-in for Add-in Express (AddinExpress.XL): Excel task panes, their manager and items.
Imports AddinExpress.MSO

Namespace AddinExpress.XL

    Public Enum ADXRegionState
        Normal = 0
        Restored = 0
    End Enum

    Public Enum ADXExcelTaskPanePosition
        Right = 3
    End Enum

    <Flags> Public Enum ADXExcelAllowedDropPositions
        Right = 4
        Bottom = 8
    End Enum

    ''' <summary>A task pane docked in the Excel window: a form that the host shows beside the sheet.</summary>
    Public Class ADXExcelTaskPane
        Inherits System.Windows.Forms.Form
        Public Property RegionState As ADXRegionState
        ''' <summary>The add-in module that owns the pane (typed loosely: the callers reach their own module's members through it).</summary>
        Public Property AddinModule As Object
        Sub New()
            AddinModule = ADXAddinModule.CurrentInstance
            ShowInTaskbar = False
        End Sub
    End Class

    Public Class ADXExcelTaskPanesCollectionItem
        Inherits Component
        Private _instance As ADXExcelTaskPane
        Private _enabled As Boolean = True
        Sub New(container As IContainer)
            container.Add(Me)
        End Sub
        Friend Manager As ADXExcelTaskPanesManager
        Public Property TaskPaneClassName As String
        Public Property Position As ADXExcelTaskPanePosition
        Public Property AllowedDropPositions As ADXExcelAllowedDropPositions
        Public Property IsDragDropAllowed As Boolean
        Public Property AlwaysShowHeader As Boolean
        Public Property UseOfficeThemeForBackground As Boolean
        Public Property Enabled As Boolean
            Get
                Return _enabled
            End Get
            Set(value As Boolean)
                _enabled = value
                If Not value AndAlso _instance IsNot Nothing Then _instance.Hide()
            End Set
        End Property

        ''' <summary>The pane of the Excel window, created from TaskPaneClassName on first use; Nothing while the item is disabled.</summary>
        Public ReadOnly Property TaskPaneInstance As ADXExcelTaskPane
            Get
                If _instance Is Nothing AndAlso _enabled Then
                    Dim owner As ADXAddinModule = If(Manager IsNot Nothing AndAlso Manager.Owner IsNot Nothing, Manager.Owner, ADXAddinModule.CurrentInstance)
                    _instance = CType(Activator.CreateInstance(owner.GetType().Assembly.GetType(TaskPaneClassName, True)), ADXExcelTaskPane)
                    _instance.AddinModule = owner
                End If
                Return _instance
            End Get
        End Property

        Public Sub ShowTaskPane()
            If Not _enabled Then Return
            Dim p = TaskPaneInstance
            p.RegionState = ADXRegionState.Normal
            p.Show()
        End Sub
    End Class

    Public Class ADXExcelTaskPanesCollection
        Inherits System.Collections.ObjectModel.Collection(Of ADXExcelTaskPanesCollectionItem)
        Private ReadOnly _manager As ADXExcelTaskPanesManager
        Sub New(manager As ADXExcelTaskPanesManager)
            _manager = manager
        End Sub
        Protected Overrides Sub InsertItem(index As Integer, item As ADXExcelTaskPanesCollectionItem)
            item.Manager = _manager
            MyBase.InsertItem(index, item)
        End Sub
    End Class

    Public Class ADXExcelTaskPanesManager
        Inherits Component
        Sub New(container As IContainer)
            Items = New ADXExcelTaskPanesCollection(Me)
            container.Add(Me)
        End Sub
        Public ReadOnly Property Items As ADXExcelTaskPanesCollection
        Public ReadOnly Property Owner As ADXAddinModule
        Public Sub SetOwner(owner As ADXAddinModule)
            _Owner = owner
            If Not owner.ExcelTaskPanesManagers.Contains(Me) Then owner.ExcelTaskPanesManagers.Add(Me)
        End Sub
    End Class

End Namespace
