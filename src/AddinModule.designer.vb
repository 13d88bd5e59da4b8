Imports Microsoft.Office.Core
Imports AddinExpress.MSO
Imports Microsoft.Office.Interop.Excel
Imports AddinExpress.XL
Imports System

Partial Public Class AddinModule
    Inherits AddinExpress.MSO.ADXAddinModule

    Friend WithEvents AdxRibbonButton12 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton13 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonSeparator1 As AddinExpress.MSO.ADXRibbonSeparator
    Friend WithEvents ImageList2 As System.Windows.Forms.ImageList
    Friend WithEvents AdxRibbonSeparator5 As AddinExpress.MSO.ADXRibbonSeparator
    Friend WithEvents AdxRibbonButton14 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonSeparator6 As AddinExpress.MSO.ADXRibbonSeparator
    Friend WithEvents AdxRibbonButton15 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton16 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonGallery1 As AddinExpress.MSO.ADXRibbonGallery
    Friend WithEvents AdxRibbonButton17 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton18 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonGallery2 As AddinExpress.MSO.ADXRibbonGallery
    Friend WithEvents AdxRibbonButton11 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton19 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButton20 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonGallery3 As AddinExpress.MSO.ADXRibbonGallery
    Friend WithEvents AdxRibbonButtonComputationalTime As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonGroup1 As AddinExpress.MSO.ADXRibbonGroup
    Friend WithEvents AdxRibbonButtonSafeFunctions As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents ImageList3 As System.Windows.Forms.ImageList
    Friend WithEvents AdxRibbonButtonMultipleValuesFormula, AdxRibbonButton1, AdxRibbonButton2, AdxRibbonButton4, AdxRibbonButton3, AdxRibbonButton5, AdxRibbonButton6, AdxRibbonButton10, AdxRibbonButton7, AdxRibbonButton8, AdxRibbonButton9, AdxRibbonButtonQuickIntro, AdxRibbonButtonAbout As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents AdxRibbonGroup3, AdxRibbonGroupLearningCenter, AdxRibbonGroupAbout As AddinExpress.MSO.ADXRibbonGroup
    Friend WithEvents AdxRibbonSeparator2 As AddinExpress.MSO.ADXRibbonSeparator
    Friend WithEvents TaskPanesManager As AddinExpress.XL.ADXExcelTaskPanesManager
    Friend WithEvents AdxTaskPane1 As AddinExpress.MSO.ADXTaskPane
    Friend WithEvents ExcelCommandBarContextMenu As AddinExpress.MSO.ADXContextMenu
    Friend WithEvents AdxCommandBarPopup1 As AddinExpress.MSO.ADXCommandBarPopup
    Friend WithEvents AdxCommandBarButton1, AdxCommandBarButton2, AdxCommandBarButton3, AdxCommandBarButton5, AdxCommandBarButton4 As AddinExpress.MSO.ADXCommandBarButton
End Class
