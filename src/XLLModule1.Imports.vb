Option Explicit On

Imports AddinExpress.MSO
Imports AddinExpress.XL
Imports Microsoft.Office.Core

Imports Microsoft.Office.Interop.Excel

Partial Public Class XLLModule1
    Inherits AddinExpress.MSO.ADXXLLModule



End Class
