Imports AddinExpress.MSO
Imports AddinExpress.XL
Imports System.Windows.Forms

Imports SAFE.Global_Variables
Imports SAFE.HelperFunctions


Partial Public Class XLLModule1
    Inherits ADXXLLModule


#Region "RAND strategies "

#Region "sActuarial.RandomNumberGeneration.BenefitsLiability.CashFlowsVector"

#End Region

#Region "sActuarial.RandomNumberGeneration.BenefitsLiability.BenefitsLiabilitiesVector"

#End Region

#End Region


#Region "RAND strategies"



#End Region

End Class
