Option Explicit  On
Imports Microsoft.Office.Interop.Excel
Imports AddinExpress
Imports AddinExpress.XL
Imports Microsoft.VisualBasic
Imports Microsoft.Office.Interop
Imports System.Math
Imports System.Runtime.InteropServices
Imports System.Windows.Forms

Partial Public Class XLLModule1
    Inherits AddinExpress.MSO.ADXXLLModule

#Region " Add-in Express automatic code, modify using Add-in Express Manager "




























































#End Region

End Class
