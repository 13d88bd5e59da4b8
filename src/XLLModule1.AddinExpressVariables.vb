Imports AddinExpress.MSO
Imports AddinExpress.XL
Imports System.Windows.Forms
Imports System.Drawing
Imports AddinExpress
Imports Microsoft.Office.Core
Imports System.Runtime.InteropServices.Marshal
Imports System.Runtime.InteropServices
Imports Microsoft.Office.Interop


Partial Public Class XLLModule1
    Inherits AddinExpress.MSO.ADXXLLModule

#Region " Add-in Express Automatic Code "


#Region " Add-in Express Variables "

    ' This whole section is required by Add-in Express 
    ' Do not change it in the code view.

#End Region

#End Region

End Class
