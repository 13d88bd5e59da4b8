Partial Public Class XLLModule1
    Inherits AddinExpress.MSO.ADXXLLModule

#Region "Designer support"
#End Region

End Class
