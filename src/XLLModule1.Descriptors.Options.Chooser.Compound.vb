' Declares event-capable fields inside the Excel XLL add-in module class that hold descriptors for
' five worksheet functions and their parameters. Each ADXExcelFunctionDescriptor field is followed
' by the ADXExcelParameterDescriptor fields whose names extend its own, so each group reads as one
' function and its parameters. Because the class is Partial, these fields become part of the same
' XLLModule1 type as the rest of the class and its base ADXXLLModule, and any member of that type
' can use them. Declaring them WithEvents lets methods in the class handle their events through
' Handles clauses. Each field is Nothing until an object is assigned to it.
Imports System.Runtime
Imports System.Math
Imports Microsoft.VisualBasic.ControlChars
Imports AddinExpress.MSO
Imports AddinExpress.XL

Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Drawing.Imaging
Imports System.Windows
Imports System.Xml.XPath

Partial Public Class XLLModule1
	Inherits AddinExpress.MSO.ADXXLLModule
#Region "Add-in Express Automatic Code"
	''' <summary>
	''' These six parameter descriptors share the TimeSwitchOption prefix, but no function
	''' descriptor field with that name is declared in this group. When changing that function's
	''' parameters, find them by that prefix.
	''' </summary>
	Friend WithEvents PramDesc_sOptions_TimeSwitchOptionTimeToMaturity As AddinExpress.MSO.ADXExcelParameterDescriptor
	Friend WithEvents PramDesc_sOptions_TimeSwitchOptionNumberTimeUnitsFulfilled As AddinExpress.MSO.ADXExcelParameterDescriptor
	Friend WithEvents PramDesc_sOptions_TimeSwitchOptionTimeInterval As AddinExpress.MSO.ADXExcelParameterDescriptor
	Friend WithEvents PramDesc_sOptions_TimeSwitchOptionRiskFreeRate As AddinExpress.MSO.ADXExcelParameterDescriptor
	Friend WithEvents PramDesc_sOptions_TimeSwitchOptionCostOfCarry As AddinExpress.MSO.ADXExcelParameterDescriptor
	Friend WithEvents PramDesc_sOptions_TimeSwitchOptionVolatility As AddinExpress.MSO.ADXExcelParameterDescriptor
	''' <summary>
	''' SimpleChooser function descriptor, followed by its seven parameter descriptors in
	''' declaration order: asset price, strike, chooser time, time to maturity, risk-free rate, cost
	''' of carry and volatility.
	''' </summary>
	Friend WithEvents FunDesc_sOptions_SimpleChooser As AddinExpress.MSO.ADXExcelFunctionDescriptor
	Friend WithEvents PramDesc_sOptions_SimpleChooserAssetPrice As AddinExpress.MSO.ADXExcelParameterDescriptor
	Friend WithEvents PramDesc_sOptions_SimpleChooserStrikePrice As AddinExpress.MSO.ADXExcelParameterDescriptor
	Friend WithEvents PramDesc_sOptions_SimpleChooserChooserTime As AddinExpress.MSO.ADXExcelParameterDescriptor
	Friend WithEvents PramDesc_sOptions_SimpleChooserTimeToMaturity As AddinExpress.MSO.ADXExcelParameterDescriptor
	''' <summary>
	''' Unlike its neighbours, this name has an underscore before RiskFreeRate. Every assignment or
	''' Handles clause must spell it exactly, because Visual Basic treats the underscore as part of
	''' the identifier.
	''' </summary>
	Friend WithEvents PramDesc_sOptions_SimpleChooser_RiskFreeRate As AddinExpress.MSO.ADXExcelParameterDescriptor
	Friend WithEvents PramDesc_sOptions_SimpleChooserCostOfCarry As AddinExpress.MSO.ADXExcelParameterDescriptor
	Friend WithEvents PramDesc_sOptions_SimpleChooserVolatility As AddinExpress.MSO.ADXExcelParameterDescriptor
	''' <summary>
	''' ComplexChooser function descriptor, followed by nine parameter descriptors. Strike and time
	''' to maturity each get separate Call and Put fields, and the TimeToMaturityPut name also has
	''' an extra underscore.
	''' </summary>
	Friend WithEvents FunDesc_sOptions_ComplexChooser As AddinExpress.MSO.ADXExcelFunctionDescriptor
	Friend WithEvents PramDesc_sOptions_ComplexChooserAssetPrice As AddinExpress.MSO.ADXExcelParameterDescriptor
	Friend WithEvents PramDesc_sOptions_ComplexChooserStrikePriceCall As AddinExpress.MSO.ADXExcelParameterDescriptor
	Friend WithEvents PramDesc_sOptions_ComplexChooserStrikePricePut As AddinExpress.MSO.ADXExcelParameterDescriptor
	Friend WithEvents PramDesc_sOptions_ComplexChooserChooserTime As AddinExpress.MSO.ADXExcelParameterDescriptor
	Friend WithEvents PramDesc_sOptions_ComplexChooserTimeToMaturityCall As AddinExpress.MSO.ADXExcelParameterDescriptor
	Friend WithEvents PramDesc_sOptions_ComplexChooser_TimeToMaturityPut As AddinExpress.MSO.ADXExcelParameterDescriptor
	Friend WithEvents PramDesc_sOptions_ComplexChooserRiskFreeRate As AddinExpress.MSO.ADXExcelParameterDescriptor
	Friend WithEvents PramDesc_sOptions_ComplexChooserCostOfCarry As AddinExpress.MSO.ADXExcelParameterDescriptor
	Friend WithEvents PramDesc_sOptions_ComplexChooserVolatility As AddinExpress.MSO.ADXExcelParameterDescriptor
	''' <summary>
	''' OptionsOnOptions function descriptor, followed by nine parameter descriptors: a type flag,
	''' an asset price, and two strikes and two maturities (one of each for the underlying option
	''' and one for the option on it). Rate, carry and volatility come last.
	''' </summary>
	Friend WithEvents FunDesc_sOptions_OptionsOnOptions As AddinExpress.MSO.ADXExcelFunctionDescriptor
	Friend WithEvents PramDesc_sOptions_OptionsOnOptionsTypeFlag As AddinExpress.MSO.ADXExcelParameterDescriptor
	Friend WithEvents PramDesc_sOptions_OptionsOnOptionsAssetPrice As AddinExpress.MSO.ADXExcelParameterDescriptor
	Friend WithEvents PramDesc_sOptions_OptionsOnOptionsStrikeUnderlyingOption As AddinExpress.MSO.ADXExcelParameterDescriptor
	Friend WithEvents PramDesc_sOptions_OptionsOnOptionsStrikeOptionOnOption As AddinExpress.MSO.ADXExcelParameterDescriptor
	Friend WithEvents PramDesc_sOptions_OptionsOnOptionsTimeToMaturityOptionOnOption As AddinExpress.MSO.ADXExcelParameterDescriptor
	Friend WithEvents PramDesc_sOptions_OptionsOnOptions_TimeToMaturityUnderlyingOption As AddinExpress.MSO.ADXExcelParameterDescriptor
	Friend WithEvents PramDesc_sOptions_OptionsOnOptionsRiskFreeRate As AddinExpress.MSO.ADXExcelParameterDescriptor
	Friend WithEvents PramDesc_sOptions_OptionsOnOptionsCostOfCarry As AddinExpress.MSO.ADXExcelParameterDescriptor
	Friend WithEvents PramDesc_sOptions_OptionsOnOptionsVolatility As AddinExpress.MSO.ADXExcelParameterDescriptor
	''' <summary>
	''' ExtendibleWriter function descriptor, followed by nine parameter descriptors. These are a
	''' call-or-put choice, an asset price, an initial and an extended strike, an initial and an
	''' extended time to maturity, then rate, carry and volatility.
	''' </summary>
	Friend WithEvents FunDesc_sOptions_ExtendibleWriter As AddinExpress.MSO.ADXExcelFunctionDescriptor
	Friend WithEvents PramDesc_sOptions_ExtendibleWriterCallOrPut As AddinExpress.MSO.ADXExcelParameterDescriptor
	Friend WithEvents PramDesc_sOptions_ExtendibleWriterAssetPrice As AddinExpress.MSO.ADXExcelParameterDescriptor
	Friend WithEvents PramDesc_sOptions_ExtendibleWriterInitialStrikePrice As AddinExpress.MSO.ADXExcelParameterDescriptor
	Friend WithEvents PramDesc_sOptions_ExtendibleWriterExtendedStrikePrice As AddinExpress.MSO.ADXExcelParameterDescriptor
	Friend WithEvents PramDesc_sOptions_ExtendibleWriterInitialTimeToMaturity As AddinExpress.MSO.ADXExcelParameterDescriptor
	Friend WithEvents PramDesc_sOptions_ExtendibleWriter_ExtendedTimeToMaturity As AddinExpress.MSO.ADXExcelParameterDescriptor
	Friend WithEvents PramDesc_sOptions_ExtendibleWriterRiskFreeRate As AddinExpress.MSO.ADXExcelParameterDescriptor
	Friend WithEvents PramDesc_sOptions_ExtendibleWriterCostOfCarry As AddinExpress.MSO.ADXExcelParameterDescriptor
	Friend WithEvents PramDesc_sOptions_ExtendibleWriterVolatility As AddinExpress.MSO.ADXExcelParameterDescriptor
	''' <summary>
	''' TwoAssetCorrelation is the largest group, with eleven parameter descriptors. It has a single
	''' call-or-put choice, time to maturity and risk-free rate, while asset price, strike, cost of
	''' carry and volatility each appear twice, numbered 1 and 2. CostOfCarry1 carries an extra
	''' underscore.
	''' </summary>
	Friend WithEvents FunDesc_sOptions_TwoAssetCorrelation As AddinExpress.MSO.ADXExcelFunctionDescriptor
	Friend WithEvents PramDesc_sOptions_TwoAssetCorrelationCallOrPut As AddinExpress.MSO.ADXExcelParameterDescriptor
	Friend WithEvents PramDesc_sOptions_TwoAssetCorrelationAssetPrice1 As AddinExpress.MSO.ADXExcelParameterDescriptor
	Friend WithEvents PramDesc_sOptions_TwoAssetCorrelationAssetPrice2 As AddinExpress.MSO.ADXExcelParameterDescriptor
	Friend WithEvents PramDesc_sOptions_TwoAssetCorrelationStrikePrice1 As AddinExpress.MSO.ADXExcelParameterDescriptor
	Friend WithEvents PramDesc_sOptions_TwoAssetCorrelationStrikePrice2 As AddinExpress.MSO.ADXExcelParameterDescriptor
	Friend WithEvents PramDesc_sOptions_TwoAssetCorrelationTimeToMaturity As AddinExpress.MSO.ADXExcelParameterDescriptor
	Friend WithEvents PramDesc_sOptions_TwoAssetCorrelation_CostOfCarry1 As AddinExpress.MSO.ADXExcelParameterDescriptor
	Friend WithEvents PramDesc_sOptions_TwoAssetCorrelationCostOfCarry2 As AddinExpress.MSO.ADXExcelParameterDescriptor
	Friend WithEvents PramDesc_sOptions_TwoAssetCorrelationRiskFreeRate As AddinExpress.MSO.ADXExcelParameterDescriptor
	Friend WithEvents PramDesc_sOptions_TwoAssetCorrelationVolatility1 As AddinExpress.MSO.ADXExcelParameterDescriptor
	Friend WithEvents PramDesc_sOptions_TwoAssetCorrelationVolatility2 As AddinExpress.MSO.ADXExcelParameterDescriptor
#End Region

End Class
