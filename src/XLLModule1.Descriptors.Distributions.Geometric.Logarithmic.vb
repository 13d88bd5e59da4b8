' Declares the Add-in Express descriptor fields behind a set of Excel worksheet functions:
' hypergeometric, geometric and logarithmic distribution functions, multivariate normal random
' draws, distribution ranking, a counter and a lag. Each function descriptor (FunDesc_) is
' followed by its parameter descriptors (PramDesc_), one per worksheet argument, named by the
' function name followed by the argument name. The fields are Friend WithEvents, so code in any
' part of the partial class can attach handlers to them with Handles clauses, and code anywhere in
' the same assembly can reach them. None is assigned here, so each field holds Nothing until it is
' assigned.
Imports SAFE.TSMath
Imports SAFE.SAFEMath
Imports System.Runtime.InteropServices.Marshal
Imports AddinExpress.MSO
Imports AddinExpress.XL
Imports System.Math
Imports Newtonsoft.Json
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Threading.Thread
Imports System.Windows.Forms
Imports System.Windows.Forms.DataVisualization.Charting
Imports Extreme.Mathematics
Imports SAFE.ArrayMath
Imports SAFE.TimingTest
Imports YahooFinanceAPI
Imports Cursor = System.Windows.Forms.Cursors
Imports System.Drawing


Partial Public Class XLLModule1
    Inherits ADXXLLModule

#Region "Statistics-Distributions-Hypergeometric"


    '=========================================
    Friend WithEvents PramDesc_sINV_Hypergeometricnumber_of_target_itens As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The hypergeometric inverse, random and log-likelihood groups each declare their own copy of
    ''' the three population arguments, so editing one group's fields leaves the other groups
    ''' unchanged.
    ''' </summary>
    Friend WithEvents PramDesc_sINV_Hypergeometricnumber_of_samples_drawn As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sINV_Hypergeometricsize_of_population As AddinExpress.MSO.ADXExcelParameterDescriptor

    Friend WithEvents FunDesc_sRAND_Hypergeometric As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sRAND_Hypergeometricnumber_of_target_itens As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sRAND_Hypergeometricnumber_of_samples_drawn As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sRAND_Hypergeometricsize_of_population As AddinExpress.MSO.ADXExcelParameterDescriptor

    ''' <summary>
    ''' Besides the three population arguments, the random-draw group declares a UniformRandom
    ''' argument descriptor; the geometric and logarithmic random groups carry the same extra
    ''' argument.
    ''' </summary>
    Friend WithEvents PramDesc_sRAND_HypergeometricUniformRandom As AddinExpress.MSO.ADXExcelParameterDescriptor
    '=========================================

    '=========================================
    ' sLOGLIK_Hypergeometric
    Friend WithEvents FunDesc_sLOGLIK_Hypergeometric As AddinExpress.MSO.ADXExcelFunctionDescriptor

    ''' <summary>
    ''' The log-likelihood group declares a data argument before the distribution parameters, and
    ''' the geometric and logarithmic log-likelihood groups repeat this pattern.
    ''' </summary>
    Friend WithEvents PramDesc_sLOGLIK_Hypergeometricdata As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sLOGLIK_Hypergeometricnumber_of_target_itens As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sLOGLIK_Hypergeometricnumber_of_samples_drawn As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sLOGLIK_Hypergeometricsize_of_population As AddinExpress.MSO.ADXExcelParameterDescriptor

#End Region

#Region "Statistics-Distributions-Geometric"

    ' sPDF_Geometric
    Friend WithEvents FunDesc_sPDF_Geometric As AddinExpress.MSO.ADXExcelFunctionDescriptor

    ''' <summary>
    ''' The geometric density and cumulative groups each pair an x argument with
    ''' probabilityOfSuccess, their only distribution parameter.
    ''' </summary>
    Friend WithEvents PramDesc_sPDF_Geometricx As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPDF_GeometricprobabilityOfSuccess As AddinExpress.MSO.ADXExcelParameterDescriptor

    '=========================================
    ' sCDF_Geometric
    Friend WithEvents FunDesc_sCDF_Geometric As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents PramDesc_sCDF_Geometricx As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sCDF_GeometricprobabilityOfSuccess As AddinExpress.MSO.ADXExcelParameterDescriptor

    '=========================================
    ' sINV_Geometric
    Friend WithEvents FunDesc_sINV_Geometric As AddinExpress.MSO.ADXExcelFunctionDescriptor

    ''' <summary>
    ''' The inverse group takes a probability argument where the density and cumulative groups take
    ''' x, and keeps probabilityOfSuccess as its second argument.
    ''' </summary>
    Friend WithEvents PramDesc_sINV_Geometricprobability As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sINV_GeometricprobabilityOfSuccess As AddinExpress.MSO.ADXExcelParameterDescriptor

    '=========================================
    ' sRAND_Geometric
    Friend WithEvents FunDesc_sRAND_Geometric As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents PramDesc_sRAND_GeometricprobabilityOfSuccess As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sRAND_GeometricUniformRandom As AddinExpress.MSO.ADXExcelParameterDescriptor

    '=========================================
    ' sLOGLIK_Geometric
    Friend WithEvents FunDesc_sLOGLIK_Geometric As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents PramDesc_sLOGLIK_Geometricdata As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sLOGLIK_GeometricprobabilityOfSuccess As AddinExpress.MSO.ADXExcelParameterDescriptor

    '=========================================
    ' sFIT_Geometric
    Friend WithEvents FunDesc_sFIT_Geometric As AddinExpress.MSO.ADXExcelFunctionDescriptor

    ''' <summary>
    ''' The fit group declares only a data argument, while every other geometric group also carries
    ''' probabilityOfSuccess.
    ''' </summary>
    Friend WithEvents PramDesc_sFIT_Geometricdata As AddinExpress.MSO.ADXExcelParameterDescriptor

#End Region

#Region "Statistics-Distributions-Logarithmic"

    ' sPDF_Logarithmic
    Friend WithEvents FunDesc_sPDF_Logarithmic As AddinExpress.MSO.ADXExcelFunctionDescriptor

    ''' <summary>
    ''' The logarithmic groups mirror the geometric ones field for field, with the same argument
    ''' names in the same order, so the two regions can be compared line by line when a function is
    ''' added to either.
    ''' </summary>
    Friend WithEvents PramDesc_sPDF_Logarithmicx As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPDF_LogarithmicprobabilityOfSuccess As AddinExpress.MSO.ADXExcelParameterDescriptor

    '=========================================
    ' sCDF_Logarithmic
    Friend WithEvents FunDesc_sCDF_Logarithmic As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents PramDesc_sCDF_Logarithmicx As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sCDF_LogarithmicprobabilityOfSuccess As AddinExpress.MSO.ADXExcelParameterDescriptor

    '=========================================
    ' sINV_Logarithmic
    Friend WithEvents FunDesc_sINV_Logarithmic As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents PramDesc_sINV_Logarithmicprobability As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sINV_LogarithmicprobabilityOfSuccess As AddinExpress.MSO.ADXExcelParameterDescriptor

    '=========================================
    ' sRAND_Logarithmic
    Friend WithEvents FunDesc_sRAND_Logarithmic As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents PramDesc_sRAND_LogarithmicprobabilityOfSuccess As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sRAND_LogarithmicUniformRandom As AddinExpress.MSO.ADXExcelParameterDescriptor

    '=========================================
    ' sLOGLIK_Logarithmic
    Friend WithEvents FunDesc_sLOGLIK_Logarithmic As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents PramDesc_sLOGLIK_Logarithmicdata As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sLOGLIK_LogarithmicprobabilityOfSuccess As AddinExpress.MSO.ADXExcelParameterDescriptor

    '=========================================
    ' sFIT_Logarithmic
    Friend WithEvents FunDesc_sFIT_Logarithmic As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents PramDesc_sFIT_Logarithmicdata As AddinExpress.MSO.ADXExcelParameterDescriptor

#End Region


#Region "Statistics-Distributions-MultivariateNormal"

    ' sRAND_MultivariateNormal
    Friend WithEvents FunDesc_sRAND_MultivariateNormal As AddinExpress.MSO.ADXExcelFunctionDescriptor

    ''' <summary>
    ''' Multivariate normal random generation declares a mean vector, a covariance matrix and a
    ''' sample size, and has no UniformRandom argument, unlike the univariate random groups.
    ''' </summary>
    Friend WithEvents PramDesc_sRAND_MultivariateNormalMeanVector As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sRAND_MultivariateNormalCovarianceMatrix As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sRAND_MultivariateNormalSampleSize As AddinExpress.MSO.ADXExcelParameterDescriptor

#End Region


#Region "Statistics-Distributions-Rank Distributions"

    ''' <summary>
    ''' Distribution ranking declares two parameter descriptors: a data argument and a list of the
    ''' distributions to test.
    ''' </summary>
    Friend WithEvents FunDesc_sRankDistributions As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sRankDistributionsdata As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sRankDistributionsListOfDistributionsToTest As AddinExpress.MSO.ADXExcelParameterDescriptor

#End Region

#Region "Statistics-Counter-Counter"

    ''' <summary>
    ''' The counter group declares four argument descriptors, CounterNumber, CounterInicialValue,
    ''' LoopCounterAfterNumber and Increment, in that order.
    ''' </summary>
    Friend WithEvents FunDesc_sCounter As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents PramDesc_sCounterCounterNumber As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sCounterCounterInicialValue As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sCounterLoopCounterAfterNumber As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sCounterIncrement As AddinExpress.MSO.ADXExcelParameterDescriptor

#End Region

#Region "Statistics-Counter-Lag"

    ''' <summary>
    ''' Lag declares a single Target argument descriptor, making it one of the three one-argument
    ''' groups in this file along with the two fit groups.
    ''' </summary>
    Friend WithEvents FunDesc_sLag As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents PramDesc_sLagTarget As AddinExpress.MSO.ADXExcelParameterDescriptor

#End Region

End Class
