Imports AddinExpress.MSO
Imports Microsoft.Office.Interop.Excel
Imports System.Reflection.Emit
Imports YahooFinanceAPI
Imports System.Math
Imports Extreme.Mathematics
Imports SAFE.SpecializedFunctions
Imports SAFE.ProbabilityFunctions
Imports Extreme.Statistics
Imports Extreme.Statistics.DataTransformations
Imports Extreme.Statistics.Tests
Imports System.ComponentModel
Imports System.Xml.Serialization
Imports System.Data.OleDb
Imports SAFE.StatisticalFunctions
Imports System.Runtime.CompilerServices
Imports SAFE.SAFEData

Partial Public Class XLLModule1
    Inherits AddinExpress.MSO.ADXXLLModule

#Region "Component Designer generated code"

    Private Sub InitializeComponentPart13()

        ' sPDF_GeneralizedPareto
        FunDesc_sPDF_GeneralizedPareto.ParameterDescriptors.Add(PramDesc_sPDF_GeneralizedParetoscale)
        FunDesc_sPDF_GeneralizedPareto.ParameterDescriptors.Add(PramDesc_sPDF_GeneralizedParetolocation)

        ' sCDF_GeneralizedPareto
        FunDesc_sCDF_GeneralizedPareto.Description = "Returns the cumulative density function of the distribution."
        FunDesc_sCDF_GeneralizedPareto.FunctionName = "sCDF_GeneralizedPareto"
        FunDesc_sCDF_GeneralizedPareto.ParameterDescriptors.Add(PramDesc_sCDF_GeneralizedParetox)
        FunDesc_sCDF_GeneralizedPareto.ParameterDescriptors.Add(PramDesc_sCDF_GeneralizedParetoshape)
        FunDesc_sCDF_GeneralizedPareto.ParameterDescriptors.Add(PramDesc_sCDF_GeneralizedParetoscale)
        FunDesc_sCDF_GeneralizedPareto.ParameterDescriptors.Add(PramDesc_sCDF_GeneralizedParetolocation)

        ' sINV_GeneralizedPareto
        FunDesc_sINV_GeneralizedPareto.Description = "Returns the  inverse cumulative density function of the distribution."
        FunDesc_sINV_GeneralizedPareto.FunctionName = "sINV_GeneralizedPareto"
        FunDesc_sINV_GeneralizedPareto.ParameterDescriptors.Add(PramDesc_sINV_GeneralizedParetoprobability)
        FunDesc_sINV_GeneralizedPareto.ParameterDescriptors.Add(PramDesc_sINV_GeneralizedParetoshape)
        FunDesc_sINV_GeneralizedPareto.ParameterDescriptors.Add(PramDesc_sINV_GeneralizedParetoscale)
        FunDesc_sINV_GeneralizedPareto.ParameterDescriptors.Add(PramDesc_sINV_GeneralizedParetolocation)

        ' sRAND_GeneralizedPareto
        FunDesc_sRAND_GeneralizedPareto.Description = "Returns a random sample of the distribution."
        FunDesc_sRAND_GeneralizedPareto.FunctionName = "sRAND_GeneralizedPareto"
        FunDesc_sRAND_GeneralizedPareto.ParameterDescriptors.Add(PramDesc_sRAND_GeneralizedParetoshape)
        FunDesc_sRAND_GeneralizedPareto.ParameterDescriptors.Add(PramDesc_sRAND_GeneralizedParetoscale)
        FunDesc_sRAND_GeneralizedPareto.ParameterDescriptors.Add(PramDesc_sRAND_GeneralizedParetolocation)
        FunDesc_sRAND_GeneralizedPareto.ParameterDescriptors.Add(PramDesc_sRAND_GeneralizedParetoUniformRandom)


        ' sLOGLIK_GeneralizedPareto
        FunDesc_sLOGLIK_GeneralizedPareto.Description = "Returns the log likelihood that data was sampled from the distribution."
        FunDesc_sLOGLIK_GeneralizedPareto.FunctionName = "sLOGLIK_GeneralizedPareto"
        FunDesc_sLOGLIK_GeneralizedPareto.ParameterDescriptors.Add(PramDesc_sLOGLIK_GeneralizedParetodata)
        FunDesc_sLOGLIK_GeneralizedPareto.ParameterDescriptors.Add(PramDesc_sLOGLIK_GeneralizedParetoshape)
        FunDesc_sLOGLIK_GeneralizedPareto.ParameterDescriptors.Add(PramDesc_sLOGLIK_GeneralizedParetoscale)
        FunDesc_sLOGLIK_GeneralizedPareto.ParameterDescriptors.Add(PramDesc_sLOGLIK_GeneralizedParetolocation)

        ' sFIT_GeneralizedPareto
        FunDesc_sFIT_GeneralizedPareto.Description = "Returns the parameters of the distribution in the order they appear in related functions."
        FunDesc_sFIT_GeneralizedPareto.FunctionName = "sFIT_GeneralizedPareto"
        FunDesc_sFIT_GeneralizedPareto.ParameterDescriptors.Add(PramDesc_sFIT_GeneralizedParetodata)

        ' sPDF_ChiSquare
        FunDesc_sPDF_ChiSquare.Description = "Returns the probability density function of the distribution."
        FunDesc_sPDF_ChiSquare.FunctionName = "sPDF_ChiSquare"
        FunDesc_sPDF_ChiSquare.ParameterDescriptors.Add(PramDesc_sPDF_ChiSquarex)
        FunDesc_sPDF_ChiSquare.ParameterDescriptors.Add(PramDesc_sPDF_ChiSquaredegrees_of_freedom)

        ' sCDF_ChiSquare
        FunDesc_sCDF_ChiSquare.Description = "Returns the cumulative density function of the distribution."
        FunDesc_sCDF_ChiSquare.FunctionName = "sCDF_ChiSquare"
        FunDesc_sCDF_ChiSquare.ParameterDescriptors.Add(PramDesc_sCDF_ChiSquarex)
        FunDesc_sCDF_ChiSquare.ParameterDescriptors.Add(PramDesc_sCDF_ChiSquaredegrees_of_freedom)

        ' sINV_ChiSquare
        FunDesc_sINV_ChiSquare.Description = "Returns the  inverse cumulative density function of the distribution."
        FunDesc_sINV_ChiSquare.FunctionName = "sINV_ChiSquare"
        FunDesc_sINV_ChiSquare.ParameterDescriptors.Add(PramDesc_sINV_ChiSquareprobability)
        FunDesc_sINV_ChiSquare.ParameterDescriptors.Add(PramDesc_sINV_ChiSquaredegrees_of_freedom)

        ' sRAND_ChiSquare
        FunDesc_sRAND_ChiSquare.Description = "Returns a random sample of the distribution."
        FunDesc_sRAND_ChiSquare.FunctionName = "sRAND_ChiSquare"
        FunDesc_sRAND_ChiSquare.ParameterDescriptors.Add(PramDesc_sRAND_ChiSquaredegrees_of_freedom)
        FunDesc_sRAND_ChiSquare.ParameterDescriptors.Add(PramDesc_sRAND_ChiSquareUniformRandom)


        ' sLOGLIK_ChiSquare
        FunDesc_sLOGLIK_ChiSquare.Description = "Returns the log likelihood that data was sampled from the distribution."
        FunDesc_sLOGLIK_ChiSquare.FunctionName = "sLOGLIK_ChiSquare"
        FunDesc_sLOGLIK_ChiSquare.ParameterDescriptors.Add(PramDesc_sLOGLIK_ChiSquaredata)
        FunDesc_sLOGLIK_ChiSquare.ParameterDescriptors.Add(PramDesc_sLOGLIK_ChiSquaredegrees_of_freedom)

        ' sFIT_ChiSquare
        FunDesc_sFIT_ChiSquare.Description = "Returns the parameters of the distribution in the order they appear in related functions."
        FunDesc_sFIT_ChiSquare.FunctionName = "sFIT_ChiSquare"
        FunDesc_sFIT_ChiSquare.ParameterDescriptors.Add(PramDesc_sFIT_ChiSquaredata)

        ' sPDF_Erlang
        FunDesc_sPDF_Erlang.Description = "Returns the probability density function of the distribution."
        FunDesc_sPDF_Erlang.FunctionName = "sPDF_Erlang"
        FunDesc_sPDF_Erlang.ParameterDescriptors.Add(PramDesc_sPDF_Erlangx)
        FunDesc_sPDF_Erlang.ParameterDescriptors.Add(PramDesc_sPDF_Erlangnumber_of_occurrences)
        FunDesc_sPDF_Erlang.ParameterDescriptors.Add(PramDesc_sPDF_Erlangwaiting_time)

        ' sCDF_Erlang
        FunDesc_sCDF_Erlang.Description = "Returns the cumulative density function of the distribution."
        FunDesc_sCDF_Erlang.FunctionName = "sCDF_Erlang"
        FunDesc_sCDF_Erlang.ParameterDescriptors.Add(PramDesc_sCDF_Erlangx)
        FunDesc_sCDF_Erlang.ParameterDescriptors.Add(PramDesc_sCDF_Erlangnumber_of_occurrences)
        FunDesc_sCDF_Erlang.ParameterDescriptors.Add(PramDesc_sCDF_Erlangwaiting_time)

        ' sINV_Erlang
        FunDesc_sINV_Erlang.Description = "Returns the  inverse cumulative density function of the distribution."
        FunDesc_sINV_Erlang.FunctionName = "sINV_Erlang"
        FunDesc_sINV_Erlang.ParameterDescriptors.Add(PramDesc_sINV_Erlangprobability)
        FunDesc_sINV_Erlang.ParameterDescriptors.Add(PramDesc_sINV_Erlangnumber_of_occurrences)
        FunDesc_sINV_Erlang.ParameterDescriptors.Add(PramDesc_sINV_Erlangwaiting_time)

        ' sRAND_Erlang
        FunDesc_sRAND_Erlang.Description = "Returns a random sample of the distribution."
        FunDesc_sRAND_Erlang.FunctionName = "sRAND_Erlang"
        FunDesc_sRAND_Erlang.ParameterDescriptors.Add(PramDesc_sRAND_Erlangnumber_of_occurrences)
        FunDesc_sRAND_Erlang.ParameterDescriptors.Add(PramDesc_sRAND_Erlangwaiting_time)
        FunDesc_sRAND_Erlang.ParameterDescriptors.Add(PramDesc_sRAND_ErlangUniformRandom)


        ' sLOGLIK_Erlang
        FunDesc_sLOGLIK_Erlang.Description = "Returns the log likelihood that data was sampled from the distribution."
        FunDesc_sLOGLIK_Erlang.FunctionName = "sLOGLIK_Erlang"
        FunDesc_sLOGLIK_Erlang.ParameterDescriptors.Add(PramDesc_sLOGLIK_Erlangdata)
        FunDesc_sLOGLIK_Erlang.ParameterDescriptors.Add(PramDesc_sLOGLIK_Erlangnumber_of_occurrences)
        FunDesc_sLOGLIK_Erlang.ParameterDescriptors.Add(PramDesc_sLOGLIK_Erlangwaiting_time)

        ' sFIT_Erlang
        FunDesc_sFIT_Erlang.Description = "Returns the parameters of the distribution in the order they appear in related functions."
        FunDesc_sFIT_Erlang.FunctionName = "sFIT_Erlang"
        FunDesc_sFIT_Erlang.ParameterDescriptors.Add(PramDesc_sFIT_Erlangdata)

        ' sPDF_Exponential
        FunDesc_sPDF_Exponential.Description = "Returns the probability density function of the distribution."
        FunDesc_sPDF_Exponential.FunctionName = "sPDF_Exponential"
        FunDesc_sPDF_Exponential.ParameterDescriptors.Add(PramDesc_sPDF_Exponentialx)
        FunDesc_sPDF_Exponential.ParameterDescriptors.Add(PramDesc_sPDF_Exponentialrate)

        ' sCDF_Exponential
        FunDesc_sCDF_Exponential.Description = "Returns the cumulative density function of the distribution."
        FunDesc_sCDF_Exponential.FunctionName = "sCDF_Exponential"
        FunDesc_sCDF_Exponential.ParameterDescriptors.Add(PramDesc_sCDF_Exponentialx)
        FunDesc_sCDF_Exponential.ParameterDescriptors.Add(PramDesc_sCDF_Exponentialrate)

        ' sINV_Exponential
        FunDesc_sINV_Exponential.Description = "Returns the  inverse cumulative density function of the distribution."
        FunDesc_sINV_Exponential.FunctionName = "sINV_Exponential"
        FunDesc_sINV_Exponential.ParameterDescriptors.Add(PramDesc_sINV_Exponentialprobability)
        FunDesc_sINV_Exponential.ParameterDescriptors.Add(PramDesc_sINV_Exponentialrate)

        ' sRAND_Exponential
        FunDesc_sRAND_Exponential.Description = "Returns a random sample of the distribution."
        FunDesc_sRAND_Exponential.FunctionName = "sRAND_Exponential"
        FunDesc_sRAND_Exponential.ParameterDescriptors.Add(PramDesc_sRAND_Exponentialrate)
        FunDesc_sRAND_Exponential.ParameterDescriptors.Add(PramDesc_sRAND_ExponentialUniformRandom)


        ' sLOGLIK_Exponential
        FunDesc_sLOGLIK_Exponential.Description = "Returns the log likelihood that data was sampled from the distribution."
        FunDesc_sLOGLIK_Exponential.FunctionName = "sLOGLIK_Exponential"
        FunDesc_sLOGLIK_Exponential.ParameterDescriptors.Add(PramDesc_sLOGLIK_Exponentialdata)
        FunDesc_sLOGLIK_Exponential.ParameterDescriptors.Add(PramDesc_sLOGLIK_Exponentialrate)

        ' sFIT_Exponential
        FunDesc_sFIT_Exponential.Description = "Returns the parameters of the distribution in the order they appear in related functions."
        FunDesc_sFIT_Exponential.FunctionName = "sFIT_Exponential"
        FunDesc_sFIT_Exponential.ParameterDescriptors.Add(PramDesc_sFIT_Exponentialdata)

        ' sPDF_F
        FunDesc_sPDF_F.Description = "Returns the probability density function of the distribution."
        FunDesc_sPDF_F.FunctionName = "sPDF_F"
        FunDesc_sPDF_F.ParameterDescriptors.Add(PramDesc_sPDF_Fx)
        FunDesc_sPDF_F.ParameterDescriptors.Add(PramDesc_sPDF_Fnumerator_degrees_of_freedom)
        FunDesc_sPDF_F.ParameterDescriptors.Add(PramDesc_sPDF_Fdenominator_degrees_of_freedom)

        ' sCDF_F
        FunDesc_sCDF_F.Description = "Returns the cumulative density function of the distribution."
        FunDesc_sCDF_F.FunctionName = "sCDF_F"
        FunDesc_sCDF_F.ParameterDescriptors.Add(PramDesc_sCDF_Fx)
        FunDesc_sCDF_F.ParameterDescriptors.Add(PramDesc_sCDF_Fnumerator_degrees_of_freedom)
        FunDesc_sCDF_F.ParameterDescriptors.Add(PramDesc_sCDF_Fdenominator_degrees_of_freedom)

        ' sINV_F
        FunDesc_sINV_F.Description = "Returns the  inverse cumulative density function of the distribution."
        FunDesc_sINV_F.FunctionName = "sINV_F"
        FunDesc_sINV_F.ParameterDescriptors.Add(PramDesc_sINV_Fprobability)
        FunDesc_sINV_F.ParameterDescriptors.Add(PramDesc_sINV_Fnumerator_degrees_of_freedom)
        FunDesc_sINV_F.ParameterDescriptors.Add(PramDesc_sINV_Fdenominator_degrees_of_freedom)

        ' sRAND_F
        FunDesc_sRAND_F.Description = "Returns a random sample of the distribution."
        FunDesc_sRAND_F.FunctionName = "sRAND_F"
        FunDesc_sRAND_F.ParameterDescriptors.Add(PramDesc_sRAND_Fnumerator_degrees_of_freedom)
        FunDesc_sRAND_F.ParameterDescriptors.Add(PramDesc_sRAND_Fdenominator_degrees_of_freedom)
        FunDesc_sRAND_F.ParameterDescriptors.Add(PramDesc_sRAND_FUniformRandom)


        ' sLOGLIK_F
        FunDesc_sLOGLIK_F.Description = "Returns the log likelihood that data was sampled from the distribution."
        FunDesc_sLOGLIK_F.FunctionName = "sLOGLIK_F"
        FunDesc_sLOGLIK_F.ParameterDescriptors.Add(PramDesc_sLOGLIK_Fdata)
        FunDesc_sLOGLIK_F.ParameterDescriptors.Add(PramDesc_sLOGLIK_Fnumerator_degrees_of_freedom)
        FunDesc_sLOGLIK_F.ParameterDescriptors.Add(PramDesc_sLOGLIK_Fdenominator_degrees_of_freedom)

        ' sFIT_F
        FunDesc_sFIT_F.Description = "Returns the parameters of the distribution in the order they appear in related functions."
        FunDesc_sFIT_F.FunctionName = "sFIT_F"
        FunDesc_sFIT_F.ParameterDescriptors.Add(PramDesc_sFIT_Fdata)

        ' sPDF_Gamma
        FunDesc_sPDF_Gamma.Description = "Returns the probability density function of the distribution."
        FunDesc_sPDF_Gamma.FunctionName = "sPDF_Gamma"
        FunDesc_sPDF_Gamma.ParameterDescriptors.Add(PramDesc_sPDF_Gammax)
        FunDesc_sPDF_Gamma.ParameterDescriptors.Add(PramDesc_sPDF_Gammashape)
        FunDesc_sPDF_Gamma.ParameterDescriptors.Add(PramDesc_sPDF_Gammascale)
        FunDesc_sPDF_Gamma.ParameterDescriptors.Add(PramDesc_sPDF_Gammalocation)

        ' sCDF_Gamma
        FunDesc_sCDF_Gamma.Description = "Returns the cumulative density function of the distribution."
        FunDesc_sCDF_Gamma.FunctionName = "sCDF_Gamma"
        FunDesc_sCDF_Gamma.ParameterDescriptors.Add(PramDesc_sCDF_Gammax)
        FunDesc_sCDF_Gamma.ParameterDescriptors.Add(PramDesc_sCDF_Gammashape)
        FunDesc_sCDF_Gamma.ParameterDescriptors.Add(PramDesc_sCDF_Gammascale)
        FunDesc_sCDF_Gamma.ParameterDescriptors.Add(PramDesc_sCDF_Gammalocation)

        ' sINV_Gamma
        FunDesc_sINV_Gamma.Description = "Returns the  inverse cumulative density function of the distribution."
        FunDesc_sINV_Gamma.FunctionName = "sINV_Gamma"
        FunDesc_sINV_Gamma.ParameterDescriptors.Add(PramDesc_sINV_Gammaprobability)
        FunDesc_sINV_Gamma.ParameterDescriptors.Add(PramDesc_sINV_Gammashape)
        FunDesc_sINV_Gamma.ParameterDescriptors.Add(PramDesc_sINV_Gammascale)
        FunDesc_sINV_Gamma.ParameterDescriptors.Add(PramDesc_sINV_Gammalocation)

        ' sRAND_Gamma
        FunDesc_sRAND_Gamma.Description = "Returns a random sample of the distribution."
        FunDesc_sRAND_Gamma.FunctionName = "sRAND_Gamma"
        FunDesc_sRAND_Gamma.ParameterDescriptors.Add(PramDesc_sRAND_Gammashape)
        FunDesc_sRAND_Gamma.ParameterDescriptors.Add(PramDesc_sRAND_Gammascale)
        FunDesc_sRAND_Gamma.ParameterDescriptors.Add(PramDesc_sRAND_Gammalocation)
        FunDesc_sRAND_Gamma.ParameterDescriptors.Add(PramDesc_sRAND_GammaUniformRandom)


        ' sLOGLIK_Gamma
        FunDesc_sLOGLIK_Gamma.Description = "Returns the log likelihood that data was sampled from the distribution."
        FunDesc_sLOGLIK_Gamma.FunctionName = "sLOGLIK_Gamma"
        FunDesc_sLOGLIK_Gamma.ParameterDescriptors.Add(PramDesc_sLOGLIK_Gammadata)
        FunDesc_sLOGLIK_Gamma.ParameterDescriptors.Add(PramDesc_sLOGLIK_Gammashape)
        FunDesc_sLOGLIK_Gamma.ParameterDescriptors.Add(PramDesc_sLOGLIK_Gammascale)
        FunDesc_sLOGLIK_Gamma.ParameterDescriptors.Add(PramDesc_sLOGLIK_Gammalocation)

        ' sFIT_Gamma
        FunDesc_sFIT_Gamma.Description = "Returns the parameters of the distribution in the order they appear in related functions."
        FunDesc_sFIT_Gamma.FunctionName = "sFIT_Gamma"
        FunDesc_sFIT_Gamma.ParameterDescriptors.Add(PramDesc_sFIT_Gammadata)

        ' sPDF_Laplace
        FunDesc_sPDF_Laplace.Description = "Returns the probability density function of the distribution."
        FunDesc_sPDF_Laplace.FunctionName = "sPDF_Laplace"
        FunDesc_sPDF_Laplace.ParameterDescriptors.Add(PramDesc_sPDF_Laplacex)
        FunDesc_sPDF_Laplace.ParameterDescriptors.Add(PramDesc_sPDF_Laplacelocation)
        FunDesc_sPDF_Laplace.ParameterDescriptors.Add(PramDesc_sPDF_Laplacescale)

        ' sCDF_Laplace
        FunDesc_sCDF_Laplace.Description = "Returns the cumulative density function of the distribution."
        FunDesc_sCDF_Laplace.FunctionName = "sCDF_Laplace"
        FunDesc_sCDF_Laplace.ParameterDescriptors.Add(PramDesc_sCDF_Laplacex)
        FunDesc_sCDF_Laplace.ParameterDescriptors.Add(PramDesc_sCDF_Laplacelocation)
        FunDesc_sCDF_Laplace.ParameterDescriptors.Add(PramDesc_sCDF_Laplacescale)

        ' sINV_Laplace
        FunDesc_sINV_Laplace.Description = "Returns the  inverse cumulative density function of the distribution."
        FunDesc_sINV_Laplace.FunctionName = "sINV_Laplace"
        FunDesc_sINV_Laplace.ParameterDescriptors.Add(PramDesc_sINV_Laplaceprobability)
        FunDesc_sINV_Laplace.ParameterDescriptors.Add(PramDesc_sINV_Laplacelocation)
        FunDesc_sINV_Laplace.ParameterDescriptors.Add(PramDesc_sINV_Laplacescale)

        ' sRAND_Laplace
        FunDesc_sRAND_Laplace.Description = "Returns a random sample of the distribution."
        FunDesc_sRAND_Laplace.FunctionName = "sRAND_Laplace"
        FunDesc_sRAND_Laplace.ParameterDescriptors.Add(PramDesc_sRAND_Laplacelocation)
        FunDesc_sRAND_Laplace.ParameterDescriptors.Add(PramDesc_sRAND_Laplacescale)
        FunDesc_sRAND_Laplace.ParameterDescriptors.Add(PramDesc_sRAND_LaplaceUniformRandom)


        ' sLOGLIK_Laplace
        FunDesc_sLOGLIK_Laplace.Description = "Returns the log likelihood that data was sampled from the distribution."
        FunDesc_sLOGLIK_Laplace.FunctionName = "sLOGLIK_Laplace"
        FunDesc_sLOGLIK_Laplace.ParameterDescriptors.Add(PramDesc_sLOGLIK_Laplacedata)
        FunDesc_sLOGLIK_Laplace.ParameterDescriptors.Add(PramDesc_sLOGLIK_Laplacelocation)
        FunDesc_sLOGLIK_Laplace.ParameterDescriptors.Add(PramDesc_sLOGLIK_Laplacescale)

        ' sFIT_Laplace
        FunDesc_sFIT_Laplace.Description = "Returns the parameters of the distribution in the order they appear in related functions."
        FunDesc_sFIT_Laplace.FunctionName = "sFIT_Laplace"
        FunDesc_sFIT_Laplace.ParameterDescriptors.Add(PramDesc_sFIT_Laplacedata)

        ' sPDF_Logistic
        FunDesc_sPDF_Logistic.Description = "Returns the probability density function of the distribution."
        FunDesc_sPDF_Logistic.FunctionName = "sPDF_Logistic"
        FunDesc_sPDF_Logistic.ParameterDescriptors.Add(PramDesc_sPDF_Logisticx)
        FunDesc_sPDF_Logistic.ParameterDescriptors.Add(PramDesc_sPDF_Logisticlocation)
        FunDesc_sPDF_Logistic.ParameterDescriptors.Add(PramDesc_sPDF_Logisticscale)

        ' sCDF_Logistic
        FunDesc_sCDF_Logistic.Description = "Returns the cumulative density function of the distribution."
        FunDesc_sCDF_Logistic.FunctionName = "sCDF_Logistic"
        FunDesc_sCDF_Logistic.ParameterDescriptors.Add(PramDesc_sCDF_Logisticx)
        FunDesc_sCDF_Logistic.ParameterDescriptors.Add(PramDesc_sCDF_Logisticlocation)
        FunDesc_sCDF_Logistic.ParameterDescriptors.Add(PramDesc_sCDF_Logisticscale)

        ' sINV_Logistic
        FunDesc_sINV_Logistic.Description = "Returns the  inverse cumulative density function of the distribution."
        FunDesc_sINV_Logistic.FunctionName = "sINV_Logistic"
        FunDesc_sINV_Logistic.ParameterDescriptors.Add(PramDesc_sINV_Logisticprobability)
        FunDesc_sINV_Logistic.ParameterDescriptors.Add(PramDesc_sINV_Logisticlocation)
        FunDesc_sINV_Logistic.ParameterDescriptors.Add(PramDesc_sINV_Logisticscale)

        ' sRAND_Logistic
        FunDesc_sRAND_Logistic.Description = "Returns a random sample of the distribution."
        FunDesc_sRAND_Logistic.FunctionName = "sRAND_Logistic"
        FunDesc_sRAND_Logistic.ParameterDescriptors.Add(PramDesc_sRAND_Logisticlocation)
        FunDesc_sRAND_Logistic.ParameterDescriptors.Add(PramDesc_sRAND_Logisticscale)
        FunDesc_sRAND_Logistic.ParameterDescriptors.Add(PramDesc_sRAND_LogisticUniformRandom)


        ' sLOGLIK_Logistic
        FunDesc_sLOGLIK_Logistic.Description = "Returns the log likelihood that data was sampled from the distribution."
        FunDesc_sLOGLIK_Logistic.FunctionName = "sLOGLIK_Logistic"
        FunDesc_sLOGLIK_Logistic.ParameterDescriptors.Add(PramDesc_sLOGLIK_Logisticdata)
        FunDesc_sLOGLIK_Logistic.ParameterDescriptors.Add(PramDesc_sLOGLIK_Logisticlocation)
        FunDesc_sLOGLIK_Logistic.ParameterDescriptors.Add(PramDesc_sLOGLIK_Logisticscale)

        ' sFIT_Logistic
        FunDesc_sFIT_Logistic.Description = "Returns the parameters of the distribution in the order they appear in related functions."
        FunDesc_sFIT_Logistic.FunctionName = "sFIT_Logistic"
        FunDesc_sFIT_Logistic.ParameterDescriptors.Add(PramDesc_sFIT_Logisticdata)

        ' sPDF_Rayleigh
        FunDesc_sPDF_Rayleigh.Description = "Returns the probability density function of the distribution."
        FunDesc_sPDF_Rayleigh.FunctionName = "sPDF_Rayleigh"
        FunDesc_sPDF_Rayleigh.ParameterDescriptors.Add(PramDesc_sPDF_Rayleighx)
        FunDesc_sPDF_Rayleigh.ParameterDescriptors.Add(PramDesc_sPDF_Rayleighscale)

        ' sCDF_Rayleigh
        FunDesc_sCDF_Rayleigh.Description = "Returns the cumulative density function of the distribution."
        FunDesc_sCDF_Rayleigh.FunctionName = "sCDF_Rayleigh"
        FunDesc_sCDF_Rayleigh.ParameterDescriptors.Add(PramDesc_sCDF_Rayleighx)
        FunDesc_sCDF_Rayleigh.ParameterDescriptors.Add(PramDesc_sCDF_Rayleighscale)

        ' sINV_Rayleigh
        FunDesc_sINV_Rayleigh.Description = "Returns the  inverse cumulative density function of the distribution."
        FunDesc_sINV_Rayleigh.FunctionName = "sINV_Rayleigh"
        FunDesc_sINV_Rayleigh.ParameterDescriptors.Add(PramDesc_sINV_Rayleighprobability)
        FunDesc_sINV_Rayleigh.ParameterDescriptors.Add(PramDesc_sINV_Rayleighscale)

        ' sRAND_Rayleigh
        FunDesc_sRAND_Rayleigh.Description = "Returns a random sample of the distribution."
        FunDesc_sRAND_Rayleigh.FunctionName = "sRAND_Rayleigh"
        FunDesc_sRAND_Rayleigh.ParameterDescriptors.Add(PramDesc_sRAND_Rayleighscale)
        FunDesc_sRAND_Rayleigh.ParameterDescriptors.Add(PramDesc_sRAND_RayleighUniformRandom)


        ' sLOGLIK_Rayleigh
        FunDesc_sLOGLIK_Rayleigh.Description = "Returns the log likelihood that data was sampled from the distribution."
        FunDesc_sLOGLIK_Rayleigh.FunctionName = "sLOGLIK_Rayleigh"
        FunDesc_sLOGLIK_Rayleigh.ParameterDescriptors.Add(PramDesc_sLOGLIK_Rayleighdata)
        FunDesc_sLOGLIK_Rayleigh.ParameterDescriptors.Add(PramDesc_sLOGLIK_Rayleighscale)

        ' sFIT_Rayleigh
        FunDesc_sFIT_Rayleigh.Description = "Returns the parameters of the distribution in the order they appear in related functions."
        FunDesc_sFIT_Rayleigh.FunctionName = "sFIT_Rayleigh"
        FunDesc_sFIT_Rayleigh.ParameterDescriptors.Add(PramDesc_sFIT_Rayleighdata)

        '''' BETA FAMILY

        ' sPDF_TransformedBeta

        FunDesc_sPDF_TransformedBeta.Description = "Returns the probability density function of the distribution."
        FunDesc_sPDF_TransformedBeta.FunctionName = "sPDF_TransformedBeta"
        FunDesc_sPDF_TransformedBeta.ParameterDescriptors.Add(PramDesc_sPDF_TransformedBetax)
        FunDesc_sPDF_TransformedBeta.ParameterDescriptors.Add(PramDesc_sPDF_TransformedBetashape_a)
        FunDesc_sPDF_TransformedBeta.ParameterDescriptors.Add(PramDesc_sPDF_TransformedBetashape_b)
        FunDesc_sPDF_TransformedBeta.ParameterDescriptors.Add(PramDesc_sPDF_TransformedBetashape_c)
        FunDesc_sPDF_TransformedBeta.ParameterDescriptors.Add(PramDesc_sPDF_TransformedBetascale)

        ' sCDF_TransformedBeta
        FunDesc_sCDF_TransformedBeta.Description = "Returns the cumulative density function of the distribution."
        FunDesc_sCDF_TransformedBeta.FunctionName = "sCDF_TransformedBeta"
        FunDesc_sCDF_TransformedBeta.ParameterDescriptors.Add(PramDesc_sCDF_TransformedBetax)
        FunDesc_sCDF_TransformedBeta.ParameterDescriptors.Add(PramDesc_sCDF_TransformedBetashape_a)
        FunDesc_sCDF_TransformedBeta.ParameterDescriptors.Add(PramDesc_sCDF_TransformedBetashape_b)
        FunDesc_sCDF_TransformedBeta.ParameterDescriptors.Add(PramDesc_sCDF_TransformedBetashape_c)
        FunDesc_sCDF_TransformedBeta.ParameterDescriptors.Add(PramDesc_sCDF_TransformedBetascale)

        ' sINV_TransformedBeta
        FunDesc_sINV_TransformedBeta.Description = "Returns the  inverse cumulative density function of the distribution."
        FunDesc_sINV_TransformedBeta.FunctionName = "sINV_TransformedBeta"
        FunDesc_sINV_TransformedBeta.ParameterDescriptors.Add(PramDesc_sINV_TransformedBetaprobability)
        FunDesc_sINV_TransformedBeta.ParameterDescriptors.Add(PramDesc_sINV_TransformedBetashape_a)
        FunDesc_sINV_TransformedBeta.ParameterDescriptors.Add(PramDesc_sINV_TransformedBetashape_b)
        FunDesc_sINV_TransformedBeta.ParameterDescriptors.Add(PramDesc_sINV_TransformedBetashape_c)
        FunDesc_sINV_TransformedBeta.ParameterDescriptors.Add(PramDesc_sINV_TransformedBetascale)

        ' sRAND_TransformedBeta
        FunDesc_sRAND_TransformedBeta.Description = "Returns a random sample of the distribution."
        FunDesc_sRAND_TransformedBeta.FunctionName = "sRAND_TransformedBeta"
        FunDesc_sRAND_TransformedBeta.ParameterDescriptors.Add(PramDesc_sRAND_TransformedBetashape_a)
        FunDesc_sRAND_TransformedBeta.ParameterDescriptors.Add(PramDesc_sRAND_TransformedBetashape_b)
        FunDesc_sRAND_TransformedBeta.ParameterDescriptors.Add(PramDesc_sRAND_TransformedBetashape_c)
        FunDesc_sRAND_TransformedBeta.ParameterDescriptors.Add(PramDesc_sRAND_TransformedBetascale)
        FunDesc_sRAND_TransformedBeta.ParameterDescriptors.Add(PramDesc_sRAND_TransformedBetaUniformRandom)


        ' sLOGLIK_TransformedBeta
        FunDesc_sLOGLIK_TransformedBeta.Description = "Returns the log likelihood that data was sampled from the distribution."
        FunDesc_sLOGLIK_TransformedBeta.FunctionName = "sLOGLIK_TransformedBeta"
        FunDesc_sLOGLIK_TransformedBeta.ParameterDescriptors.Add(PramDesc_sLOGLIK_TransformedBetadata)
        FunDesc_sLOGLIK_TransformedBeta.ParameterDescriptors.Add(PramDesc_sLOGLIK_TransformedBetashape_a)
        FunDesc_sLOGLIK_TransformedBeta.ParameterDescriptors.Add(PramDesc_sLOGLIK_TransformedBetashape_b)
        FunDesc_sLOGLIK_TransformedBeta.ParameterDescriptors.Add(PramDesc_sLOGLIK_TransformedBetashape_c)
        FunDesc_sLOGLIK_TransformedBeta.ParameterDescriptors.Add(PramDesc_sLOGLIK_TransformedBetascale)

        ' sFIT_TransformedBeta
        FunDesc_sFIT_TransformedBeta.Description = "Returns the parameters of the distribution in the order they appear in related functions."
        FunDesc_sFIT_TransformedBeta.FunctionName = "sFIT_TransformedBeta"
        FunDesc_sFIT_TransformedBeta.ParameterDescriptors.Add(PramDesc_sFIT_TransformedBetadata)

        ' sPDF_Burr
        FunDesc_sPDF_Burr.Description = "Returns the probability density function of the distribution."
        FunDesc_sPDF_Burr.FunctionName = "sPDF_Burr"
        FunDesc_sPDF_Burr.ParameterDescriptors.Add(PramDesc_sPDF_Burrx)
        FunDesc_sPDF_Burr.ParameterDescriptors.Add(PramDesc_sPDF_Burrshape_a)
        FunDesc_sPDF_Burr.ParameterDescriptors.Add(PramDesc_sPDF_Burrshape_b)
        FunDesc_sPDF_Burr.ParameterDescriptors.Add(PramDesc_sPDF_Burrscale)

        ' sCDF_Burr
        FunDesc_sCDF_Burr.Description = "Returns the cumulative density function of the distribution."
        FunDesc_sCDF_Burr.FunctionName = "sCDF_Burr"
        FunDesc_sCDF_Burr.ParameterDescriptors.Add(PramDesc_sCDF_Burrx)
        FunDesc_sCDF_Burr.ParameterDescriptors.Add(PramDesc_sCDF_Burrshape_a)
        FunDesc_sCDF_Burr.ParameterDescriptors.Add(PramDesc_sCDF_Burrshape_b)
        FunDesc_sCDF_Burr.ParameterDescriptors.Add(PramDesc_sCDF_Burrscale)

        ' sINV_Burr
        FunDesc_sINV_Burr.Description = "Returns the  inverse cumulative density function of the distribution."
        FunDesc_sINV_Burr.FunctionName = "sINV_Burr"
        FunDesc_sINV_Burr.ParameterDescriptors.Add(PramDesc_sINV_Burrprobability)
        FunDesc_sINV_Burr.ParameterDescriptors.Add(PramDesc_sINV_Burrshape_a)
        FunDesc_sINV_Burr.ParameterDescriptors.Add(PramDesc_sINV_Burrshape_b)
        FunDesc_sINV_Burr.ParameterDescriptors.Add(PramDesc_sINV_Burrscale)

        ' sRAND_Burr
        FunDesc_sRAND_Burr.Description = "Returns a random sample of the distribution."
        FunDesc_sRAND_Burr.FunctionName = "sRAND_Burr"
        FunDesc_sRAND_Burr.ParameterDescriptors.Add(PramDesc_sRAND_Burrshape_a)
        FunDesc_sRAND_Burr.ParameterDescriptors.Add(PramDesc_sRAND_Burrshape_b)
        FunDesc_sRAND_Burr.ParameterDescriptors.Add(PramDesc_sRAND_Burrscale)
        FunDesc_sRAND_Burr.ParameterDescriptors.Add(PramDesc_sRAND_BurrUniformRandom)


        ' sLOGLIK_Burr
        FunDesc_sLOGLIK_Burr.Description = "Returns the log likelihood that data was sampled from the distribution."
        FunDesc_sLOGLIK_Burr.FunctionName = "sLOGLIK_Burr"
        FunDesc_sLOGLIK_Burr.ParameterDescriptors.Add(PramDesc_sLOGLIK_Burrdata)
        FunDesc_sLOGLIK_Burr.ParameterDescriptors.Add(PramDesc_sLOGLIK_Burrshape_a)
        FunDesc_sLOGLIK_Burr.ParameterDescriptors.Add(PramDesc_sLOGLIK_Burrshape_b)
        FunDesc_sLOGLIK_Burr.ParameterDescriptors.Add(PramDesc_sLOGLIK_Burrscale)

        ' sFIT_Burr
        FunDesc_sFIT_Burr.Description = "Returns the parameters of the distribution in the order they appear in related functions."
        FunDesc_sFIT_Burr.FunctionName = "sFIT_Burr"
        FunDesc_sFIT_Burr.ParameterDescriptors.Add(PramDesc_sFIT_Burrdata)

        ' sPDF_InverseBurr
        FunDesc_sPDF_InverseBurr.Description = "Returns the probability density function of the distribution."
        FunDesc_sPDF_InverseBurr.FunctionName = "sPDF_InverseBurr"
        FunDesc_sPDF_InverseBurr.ParameterDescriptors.Add(PramDesc_sPDF_InverseBurrx)
        FunDesc_sPDF_InverseBurr.ParameterDescriptors.Add(PramDesc_sPDF_InverseBurrshape_b)
        FunDesc_sPDF_InverseBurr.ParameterDescriptors.Add(PramDesc_sPDF_InverseBurrshape_c)
        FunDesc_sPDF_InverseBurr.ParameterDescriptors.Add(PramDesc_sPDF_InverseBurrscale)

        ' sCDF_InverseBurr
        FunDesc_sCDF_InverseBurr.Description = "Returns the cumulative density function of the distribution."
        FunDesc_sCDF_InverseBurr.FunctionName = "sCDF_InverseBurr"
        FunDesc_sCDF_InverseBurr.ParameterDescriptors.Add(PramDesc_sCDF_InverseBurrx)
        FunDesc_sCDF_InverseBurr.ParameterDescriptors.Add(PramDesc_sCDF_InverseBurrshape_b)
        FunDesc_sCDF_InverseBurr.ParameterDescriptors.Add(PramDesc_sCDF_InverseBurrshape_c)
        FunDesc_sCDF_InverseBurr.ParameterDescriptors.Add(PramDesc_sCDF_InverseBurrscale)

        ' sINV_InverseBurr
        FunDesc_sINV_InverseBurr.Description = "Returns the  inverse cumulative density function of the distribution."
        FunDesc_sINV_InverseBurr.FunctionName = "sINV_InverseBurr"
        FunDesc_sINV_InverseBurr.ParameterDescriptors.Add(PramDesc_sINV_InverseBurrprobability)
        FunDesc_sINV_InverseBurr.ParameterDescriptors.Add(PramDesc_sINV_InverseBurrshape_b)
        FunDesc_sINV_InverseBurr.ParameterDescriptors.Add(PramDesc_sINV_InverseBurrshape_c)
        FunDesc_sINV_InverseBurr.ParameterDescriptors.Add(PramDesc_sINV_InverseBurrscale)

        ' sRAND_InverseBurr
        FunDesc_sRAND_InverseBurr.Description = "Returns a random sample of the distribution."
        FunDesc_sRAND_InverseBurr.FunctionName = "sRAND_InverseBurr"
        FunDesc_sRAND_InverseBurr.ParameterDescriptors.Add(PramDesc_sRAND_InverseBurrshape_b)
        FunDesc_sRAND_InverseBurr.ParameterDescriptors.Add(PramDesc_sRAND_InverseBurrshape_c)
        FunDesc_sRAND_InverseBurr.ParameterDescriptors.Add(PramDesc_sRAND_InverseBurrscale)
        FunDesc_sRAND_InverseBurr.ParameterDescriptors.Add(PramDesc_sRAND_InverseBurrUniformRandom)


        ' sLOGLIK_InverseBurr
        FunDesc_sLOGLIK_InverseBurr.Description = "Returns the log likelihood that data was sampled from the distribution."
        FunDesc_sLOGLIK_InverseBurr.FunctionName = "sLOGLIK_InverseBurr"
        FunDesc_sLOGLIK_InverseBurr.ParameterDescriptors.Add(PramDesc_sLOGLIK_InverseBurrdata)
        FunDesc_sLOGLIK_InverseBurr.ParameterDescriptors.Add(PramDesc_sLOGLIK_InverseBurrshape_b)
        FunDesc_sLOGLIK_InverseBurr.ParameterDescriptors.Add(PramDesc_sLOGLIK_InverseBurrshape_c)
        FunDesc_sLOGLIK_InverseBurr.ParameterDescriptors.Add(PramDesc_sLOGLIK_InverseBurrscale)

        ' sFIT_InverseBurr
        FunDesc_sFIT_InverseBurr.Description = "Returns the parameters of the distribution in the order they appear in related functions."
        FunDesc_sFIT_InverseBurr.FunctionName = "sFIT_InverseBurr"
        FunDesc_sFIT_InverseBurr.ParameterDescriptors.Add(PramDesc_sFIT_InverseBurrdata)

        ' sPDF_InversePareto
        FunDesc_sPDF_InversePareto.Description = "Returns the probability density function of the distribution."
        FunDesc_sPDF_InversePareto.FunctionName = "sPDF_InversePareto"
        FunDesc_sPDF_InversePareto.ParameterDescriptors.Add(PramDesc_sPDF_InverseParetox)
        FunDesc_sPDF_InversePareto.ParameterDescriptors.Add(PramDesc_sPDF_InverseParetoshape_c)
        FunDesc_sPDF_InversePareto.ParameterDescriptors.Add(PramDesc_sPDF_InverseParetoscale)

        ' sCDF_InversePareto
        FunDesc_sCDF_InversePareto.Description = "Returns the cumulative density function of the distribution."
        FunDesc_sCDF_InversePareto.FunctionName = "sCDF_InversePareto"
        FunDesc_sCDF_InversePareto.ParameterDescriptors.Add(PramDesc_sCDF_InverseParetox)
        FunDesc_sCDF_InversePareto.ParameterDescriptors.Add(PramDesc_sCDF_InverseParetoshape_c)
        FunDesc_sCDF_InversePareto.ParameterDescriptors.Add(PramDesc_sCDF_InverseParetoscale)

        ' sINV_InversePareto
        FunDesc_sINV_InversePareto.Description = "Returns the  inverse cumulative density function of the distribution."
        FunDesc_sINV_InversePareto.FunctionName = "sINV_InversePareto"
        FunDesc_sINV_InversePareto.ParameterDescriptors.Add(PramDesc_sINV_InverseParetoprobability)
        FunDesc_sINV_InversePareto.ParameterDescriptors.Add(PramDesc_sINV_InverseParetoshape_c)
        FunDesc_sINV_InversePareto.ParameterDescriptors.Add(PramDesc_sINV_InverseParetoscale)

        ' sRAND_InversePareto
        FunDesc_sRAND_InversePareto.Description = "Returns a random sample of the distribution."
        FunDesc_sRAND_InversePareto.FunctionName = "sRAND_InversePareto"
        FunDesc_sRAND_InversePareto.ParameterDescriptors.Add(PramDesc_sRAND_InverseParetoshape_c)
        FunDesc_sRAND_InversePareto.ParameterDescriptors.Add(PramDesc_sRAND_InverseParetoscale)
        FunDesc_sRAND_InversePareto.ParameterDescriptors.Add(PramDesc_sRAND_InverseParetoUniformRandom)


        ' sLOGLIK_InversePareto
        FunDesc_sLOGLIK_InversePareto.Description = "Returns the log likelihood that data was sampled from the distribution."
        FunDesc_sLOGLIK_InversePareto.FunctionName = "sLOGLIK_InversePareto"
        FunDesc_sLOGLIK_InversePareto.ParameterDescriptors.Add(PramDesc_sLOGLIK_InverseParetodata)
        FunDesc_sLOGLIK_InversePareto.ParameterDescriptors.Add(PramDesc_sLOGLIK_InverseParetoshape_c)
        FunDesc_sLOGLIK_InversePareto.ParameterDescriptors.Add(PramDesc_sLOGLIK_InverseParetoscale)

        ' sFIT_InversePareto
        FunDesc_sFIT_InversePareto.Description = "Returns the parameters of the distribution in the order they appear in related functions."
        FunDesc_sFIT_InversePareto.FunctionName = "sFIT_InversePareto"
        FunDesc_sFIT_InversePareto.ParameterDescriptors.Add(PramDesc_sFIT_InverseParetodata)

        ' sPDF_LogLogistic
        FunDesc_sPDF_LogLogistic.Description = "Returns the probability density function of the distribution."
        FunDesc_sPDF_LogLogistic.FunctionName = "sPDF_LogLogistic"
        FunDesc_sPDF_LogLogistic.ParameterDescriptors.Add(PramDesc_sPDF_LogLogisticx)
        FunDesc_sPDF_LogLogistic.ParameterDescriptors.Add(PramDesc_sPDF_LogLogisticshape)
        FunDesc_sPDF_LogLogistic.ParameterDescriptors.Add(PramDesc_sPDF_LogLogisticscale)
        FunDesc_sPDF_LogLogistic.ParameterDescriptors.Add(PramDesc_sPDF_LogLogisticlocation)

        ' sCDF_LogLogistic
        FunDesc_sCDF_LogLogistic.Description = "Returns the cumulative density function of the distribution."
        FunDesc_sCDF_LogLogistic.FunctionName = "sCDF_LogLogistic"
        FunDesc_sCDF_LogLogistic.ParameterDescriptors.Add(PramDesc_sCDF_LogLogisticx)
        FunDesc_sCDF_LogLogistic.ParameterDescriptors.Add(PramDesc_sCDF_LogLogisticshape)
        FunDesc_sCDF_LogLogistic.ParameterDescriptors.Add(PramDesc_sCDF_LogLogisticscale)
        FunDesc_sCDF_LogLogistic.ParameterDescriptors.Add(PramDesc_sCDF_LogLogisticlocation)

        ' sINV_LogLogistic
        FunDesc_sINV_LogLogistic.Description = "Returns the  inverse cumulative density function of the distribution."
        FunDesc_sINV_LogLogistic.FunctionName = "sINV_LogLogistic"
        FunDesc_sINV_LogLogistic.ParameterDescriptors.Add(PramDesc_sINV_LogLogisticprobability)
        FunDesc_sINV_LogLogistic.ParameterDescriptors.Add(PramDesc_sINV_LogLogisticshape)
        FunDesc_sINV_LogLogistic.ParameterDescriptors.Add(PramDesc_sINV_LogLogisticscale)
        FunDesc_sINV_LogLogistic.ParameterDescriptors.Add(PramDesc_sINV_LogLogisticlocation)

        ' sRAND_LogLogistic
        FunDesc_sRAND_LogLogistic.Description = "Returns a random sample of the distribution."
        FunDesc_sRAND_LogLogistic.FunctionName = "sRAND_LogLogistic"
        FunDesc_sRAND_LogLogistic.ParameterDescriptors.Add(PramDesc_sRAND_LogLogisticshape)
        FunDesc_sRAND_LogLogistic.ParameterDescriptors.Add(PramDesc_sRAND_LogLogisticscale)
        FunDesc_sRAND_LogLogistic.ParameterDescriptors.Add(PramDesc_sRAND_LogLogisticlocation)
        FunDesc_sRAND_LogLogistic.ParameterDescriptors.Add(PramDesc_sRAND_LogLogisticUniformRandom)


        ' sLOGLIK_LogLogistic
        FunDesc_sLOGLIK_LogLogistic.Description = "Returns the log likelihood that data was sampled from the distribution."
        FunDesc_sLOGLIK_LogLogistic.FunctionName = "sLOGLIK_LogLogistic"
        FunDesc_sLOGLIK_LogLogistic.ParameterDescriptors.Add(PramDesc_sLOGLIK_LogLogisticdata)
        FunDesc_sLOGLIK_LogLogistic.ParameterDescriptors.Add(PramDesc_sLOGLIK_LogLogisticshape)
        FunDesc_sLOGLIK_LogLogistic.ParameterDescriptors.Add(PramDesc_sLOGLIK_LogLogisticscale)
        FunDesc_sLOGLIK_LogLogistic.ParameterDescriptors.Add(PramDesc_sLOGLIK_LogLogisticlocation)

        ' sFIT_LogLogistic
        FunDesc_sFIT_LogLogistic.Description = "Returns the parameters of the distribution in the order they appear in related functions."
        FunDesc_sFIT_LogLogistic.FunctionName = "sFIT_LogLogistic"
        FunDesc_sFIT_LogLogistic.ParameterDescriptors.Add(PramDesc_sFIT_LogLogisticdata)

        ' sPDF_Paralogistic
        FunDesc_sPDF_Paralogistic.Description = "Returns the probability density function of the distribution."
        FunDesc_sPDF_Paralogistic.FunctionName = "sPDF_Paralogistic"
        FunDesc_sPDF_Paralogistic.ParameterDescriptors.Add(PramDesc_sPDF_Paralogisticx)
        FunDesc_sPDF_Paralogistic.ParameterDescriptors.Add(PramDesc_sPDF_Paralogisticshape_b)
        FunDesc_sPDF_Paralogistic.ParameterDescriptors.Add(PramDesc_sPDF_Paralogisticshape_c)
        FunDesc_sPDF_Paralogistic.ParameterDescriptors.Add(PramDesc_sPDF_Paralogisticscale)

        ' sCDF_Paralogistic
        FunDesc_sCDF_Paralogistic.Description = "Returns the cumulative density function of the distribution."
        FunDesc_sCDF_Paralogistic.FunctionName = "sCDF_Paralogistic"
        FunDesc_sCDF_Paralogistic.ParameterDescriptors.Add(PramDesc_sCDF_Paralogisticx)
        FunDesc_sCDF_Paralogistic.ParameterDescriptors.Add(PramDesc_sCDF_Paralogisticshape_b)
        FunDesc_sCDF_Paralogistic.ParameterDescriptors.Add(PramDesc_sCDF_Paralogisticshape_c)
        FunDesc_sCDF_Paralogistic.ParameterDescriptors.Add(PramDesc_sCDF_Paralogisticscale)

        ' sINV_Paralogistic
        FunDesc_sINV_Paralogistic.Description = "Returns the  inverse cumulative density function of the distribution."
        FunDesc_sINV_Paralogistic.FunctionName = "sINV_Paralogistic"
        FunDesc_sINV_Paralogistic.ParameterDescriptors.Add(PramDesc_sINV_Paralogisticprobability)
        FunDesc_sINV_Paralogistic.ParameterDescriptors.Add(PramDesc_sINV_Paralogisticshape_b)
        FunDesc_sINV_Paralogistic.ParameterDescriptors.Add(PramDesc_sINV_Paralogisticshape_c)
        FunDesc_sINV_Paralogistic.ParameterDescriptors.Add(PramDesc_sINV_Paralogisticscale)

        ' sRAND_Paralogistic
        FunDesc_sRAND_Paralogistic.Description = "Returns a random sample of the distribution."
        FunDesc_sRAND_Paralogistic.FunctionName = "sRAND_Paralogistic"
        FunDesc_sRAND_Paralogistic.ParameterDescriptors.Add(PramDesc_sRAND_Paralogisticshape_b)
        FunDesc_sRAND_Paralogistic.ParameterDescriptors.Add(PramDesc_sRAND_Paralogisticshape_c)
        FunDesc_sRAND_Paralogistic.ParameterDescriptors.Add(PramDesc_sRAND_Paralogisticscale)
        FunDesc_sRAND_Paralogistic.ParameterDescriptors.Add(PramDesc_sRAND_ParalogisticUniformRandom)


        ' sLOGLIK_Paralogistic
        FunDesc_sLOGLIK_Paralogistic.Description = "Returns the log likelihood that data was sampled from the distribution."
        FunDesc_sLOGLIK_Paralogistic.FunctionName = "sLOGLIK_Paralogistic"
        FunDesc_sLOGLIK_Paralogistic.ParameterDescriptors.Add(PramDesc_sLOGLIK_Paralogisticdata)
        FunDesc_sLOGLIK_Paralogistic.ParameterDescriptors.Add(PramDesc_sLOGLIK_Paralogisticshape_b)
        FunDesc_sLOGLIK_Paralogistic.ParameterDescriptors.Add(PramDesc_sLOGLIK_Paralogisticshape_c)
        FunDesc_sLOGLIK_Paralogistic.ParameterDescriptors.Add(PramDesc_sLOGLIK_Paralogisticscale)

        ' sFIT_Paralogistic
        FunDesc_sFIT_Paralogistic.Description = "Returns the parameters of the distribution in the order they appear in related functions."
        FunDesc_sFIT_Paralogistic.FunctionName = "sFIT_Paralogistic"
        FunDesc_sFIT_Paralogistic.ParameterDescriptors.Add(PramDesc_sFIT_Paralogisticdata)

        ' sPDF_Weibull
        FunDesc_sPDF_Weibull.Description = "Returns the probability density function of the distribution."
        FunDesc_sPDF_Weibull.FunctionName = "sPDF_Weibull"
        FunDesc_sPDF_Weibull.ParameterDescriptors.Add(PramDesc_sPDF_Weibullx)
        FunDesc_sPDF_Weibull.ParameterDescriptors.Add(PramDesc_sPDF_Weibullshape)
        FunDesc_sPDF_Weibull.ParameterDescriptors.Add(PramDesc_sPDF_Weibullscale)
        FunDesc_sPDF_Weibull.ParameterDescriptors.Add(PramDesc_sPDF_Weibulllocation)

        ' sCDF_Weibull
        FunDesc_sCDF_Weibull.Description = "Returns the cumulative density function of the distribution."
        FunDesc_sCDF_Weibull.FunctionName = "sCDF_Weibull"
        FunDesc_sCDF_Weibull.ParameterDescriptors.Add(PramDesc_sCDF_Weibullx)
        FunDesc_sCDF_Weibull.ParameterDescriptors.Add(PramDesc_sCDF_Weibullshape)
        FunDesc_sCDF_Weibull.ParameterDescriptors.Add(PramDesc_sCDF_Weibullscale)
        FunDesc_sCDF_Weibull.ParameterDescriptors.Add(PramDesc_sCDF_Weibulllocation)

        ' sINV_Weibull
        FunDesc_sINV_Weibull.Description = "Returns the  inverse cumulative density function of the distribution."
        FunDesc_sINV_Weibull.FunctionName = "sINV_Weibull"
        FunDesc_sINV_Weibull.ParameterDescriptors.Add(PramDesc_sINV_Weibullprobability)
        FunDesc_sINV_Weibull.ParameterDescriptors.Add(PramDesc_sINV_Weibullshape)
        FunDesc_sINV_Weibull.ParameterDescriptors.Add(PramDesc_sINV_Weibullscale)
        FunDesc_sINV_Weibull.ParameterDescriptors.Add(PramDesc_sINV_Weibulllocation)

        ' sRAND_Weibull
        FunDesc_sRAND_Weibull.Description = "Returns a random sample of the distribution."
        FunDesc_sRAND_Weibull.FunctionName = "sRAND_Weibull"
        FunDesc_sRAND_Weibull.ParameterDescriptors.Add(PramDesc_sRAND_Weibullshape)
        FunDesc_sRAND_Weibull.ParameterDescriptors.Add(PramDesc_sRAND_Weibullscale)
        FunDesc_sRAND_Weibull.ParameterDescriptors.Add(PramDesc_sRAND_Weibulllocation)
        FunDesc_sRAND_Weibull.ParameterDescriptors.Add(PramDesc_sRAND_WeibullUniformRandom)


        ' sLOGLIK_Weibull
        FunDesc_sLOGLIK_Weibull.Description = "Returns the log likelihood that data was sampled from the distribution."
        FunDesc_sLOGLIK_Weibull.FunctionName = "sLOGLIK_Weibull"
        FunDesc_sLOGLIK_Weibull.ParameterDescriptors.Add(PramDesc_sLOGLIK_Weibulldata)
        FunDesc_sLOGLIK_Weibull.ParameterDescriptors.Add(PramDesc_sLOGLIK_Weibullshape)
        FunDesc_sLOGLIK_Weibull.ParameterDescriptors.Add(PramDesc_sLOGLIK_Weibullscale)
        FunDesc_sLOGLIK_Weibull.ParameterDescriptors.Add(PramDesc_sLOGLIK_Weibulllocation)

        ' sFIT_Weibull
        FunDesc_sFIT_Weibull.Description = "Returns the parameters of the distribution in the order they appear in related functions."
        FunDesc_sFIT_Weibull.FunctionName = "sFIT_Weibull"
        FunDesc_sFIT_Weibull.ParameterDescriptors.Add(PramDesc_sFIT_Weibulldata)

        ' sPDF_Hyperbolic
        FunDesc_sPDF_Hyperbolic.Description = "Returns the probability density function of the distribution."
        FunDesc_sPDF_Hyperbolic.FunctionName = "sPDF_Hyperbolic"
        FunDesc_sPDF_Hyperbolic.ParameterDescriptors.Add(PramDesc_sPDF_Hyperbolicx)
        FunDesc_sPDF_Hyperbolic.ParameterDescriptors.Add(PramDesc_sPDF_Hyperboliclocation)
        FunDesc_sPDF_Hyperbolic.ParameterDescriptors.Add(PramDesc_sPDF_HyperbolictailHeaviness)
        FunDesc_sPDF_Hyperbolic.ParameterDescriptors.Add(PramDesc_sPDF_Hyperbolicasymmetry)
        FunDesc_sPDF_Hyperbolic.ParameterDescriptors.Add(PramDesc_sPDF_Hyperbolicscale)

        ' sCDF_Hyperbolic
        FunDesc_sCDF_Hyperbolic.Description = "Returns the cumulative density function of the distribution."
        FunDesc_sCDF_Hyperbolic.FunctionName = "sCDF_Hyperbolic"
        FunDesc_sCDF_Hyperbolic.ParameterDescriptors.Add(PramDesc_sCDF_Hyperbolicx)
        FunDesc_sCDF_Hyperbolic.ParameterDescriptors.Add(PramDesc_sCDF_Hyperboliclocation)
        FunDesc_sCDF_Hyperbolic.ParameterDescriptors.Add(PramDesc_sCDF_HyperbolictailHeaviness)
        FunDesc_sCDF_Hyperbolic.ParameterDescriptors.Add(PramDesc_sCDF_Hyperbolicasymmetry)
        FunDesc_sCDF_Hyperbolic.ParameterDescriptors.Add(PramDesc_sCDF_Hyperbolicscale)

        ' sINV_Hyperbolic
        FunDesc_sINV_Hyperbolic.Description = "Returns the  inverse cumulative density function of the distribution."
        FunDesc_sINV_Hyperbolic.FunctionName = "sINV_Hyperbolic"
        FunDesc_sINV_Hyperbolic.ParameterDescriptors.Add(PramDesc_sINV_Hyperbolicprobability)
        FunDesc_sINV_Hyperbolic.ParameterDescriptors.Add(PramDesc_sINV_Hyperboliclocation)
        FunDesc_sINV_Hyperbolic.ParameterDescriptors.Add(PramDesc_sINV_HyperbolictailHeaviness)
        FunDesc_sINV_Hyperbolic.ParameterDescriptors.Add(PramDesc_sINV_Hyperbolicasymmetry)
        FunDesc_sINV_Hyperbolic.ParameterDescriptors.Add(PramDesc_sINV_Hyperbolicscale)

        ' sRAND_Hyperbolic
        FunDesc_sRAND_Hyperbolic.Description = "Returns a random sample of the distribution."
        FunDesc_sRAND_Hyperbolic.FunctionName = "sRAND_Hyperbolic"
        FunDesc_sRAND_Hyperbolic.ParameterDescriptors.Add(PramDesc_sRAND_Hyperboliclocation)
        FunDesc_sRAND_Hyperbolic.ParameterDescriptors.Add(PramDesc_sRAND_HyperbolictailHeaviness)
        FunDesc_sRAND_Hyperbolic.ParameterDescriptors.Add(PramDesc_sRAND_Hyperbolicasymmetry)
        FunDesc_sRAND_Hyperbolic.ParameterDescriptors.Add(PramDesc_sRAND_Hyperbolicscale)
        FunDesc_sRAND_Hyperbolic.ParameterDescriptors.Add(PramDesc_sRAND_HyperbolicUniformRandom)


        ' sLOGLIK_Hyperbolic
        FunDesc_sLOGLIK_Hyperbolic.Description = "Returns the log likelihood that data was sampled from the distribution."
        FunDesc_sLOGLIK_Hyperbolic.FunctionName = "sLOGLIK_Hyperbolic"
        FunDesc_sLOGLIK_Hyperbolic.ParameterDescriptors.Add(PramDesc_sLOGLIK_Hyperbolicdata)
        FunDesc_sLOGLIK_Hyperbolic.ParameterDescriptors.Add(PramDesc_sLOGLIK_Hyperboliclocation)
        FunDesc_sLOGLIK_Hyperbolic.ParameterDescriptors.Add(PramDesc_sLOGLIK_HyperbolictailHeaviness)
        FunDesc_sLOGLIK_Hyperbolic.ParameterDescriptors.Add(PramDesc_sLOGLIK_Hyperbolicasymmetry)
        FunDesc_sLOGLIK_Hyperbolic.ParameterDescriptors.Add(PramDesc_sLOGLIK_Hyperbolicscale)

        ' sFIT_Hyperbolic
        FunDesc_sFIT_Hyperbolic.Description = "Returns the parameters of the distribution in the order they appear in related functions."
        FunDesc_sFIT_Hyperbolic.FunctionName = "sFIT_Hyperbolic"
        FunDesc_sFIT_Hyperbolic.ParameterDescriptors.Add(PramDesc_sFIT_Hyperbolicdata)

        ' sPDF_InverseGamma
        FunDesc_sPDF_InverseGamma.Description = "Returns the probability density function of the distribution."
        FunDesc_sPDF_InverseGamma.FunctionName = "sPDF_InverseGamma"
        FunDesc_sPDF_InverseGamma.ParameterDescriptors.Add(PramDesc_sPDF_InverseGammax)
        FunDesc_sPDF_InverseGamma.ParameterDescriptors.Add(PramDesc_sPDF_InverseGammashape)
        FunDesc_sPDF_InverseGamma.ParameterDescriptors.Add(PramDesc_sPDF_InverseGammascale)

        ' sCDF_InverseGamma
        FunDesc_sCDF_InverseGamma.Description = "Returns the cumulative density function of the distribution."
        FunDesc_sCDF_InverseGamma.FunctionName = "sCDF_InverseGamma"
        FunDesc_sCDF_InverseGamma.ParameterDescriptors.Add(PramDesc_sCDF_InverseGammax)
        FunDesc_sCDF_InverseGamma.ParameterDescriptors.Add(PramDesc_sCDF_InverseGammashape)
        FunDesc_sCDF_InverseGamma.ParameterDescriptors.Add(PramDesc_sCDF_InverseGammascale)

        ' sINV_InverseGamma
        FunDesc_sINV_InverseGamma.Description = "Returns the  inverse cumulative density function of the distribution."
        FunDesc_sINV_InverseGamma.FunctionName = "sINV_InverseGamma"
        FunDesc_sINV_InverseGamma.ParameterDescriptors.Add(PramDesc_sINV_InverseGammaprobability)
        FunDesc_sINV_InverseGamma.ParameterDescriptors.Add(PramDesc_sINV_InverseGammashape)
        FunDesc_sINV_InverseGamma.ParameterDescriptors.Add(PramDesc_sINV_InverseGammascale)

        ' sRAND_InverseGamma
        FunDesc_sRAND_InverseGamma.Description = "Returns a random sample of the distribution."
        FunDesc_sRAND_InverseGamma.FunctionName = "sRAND_InverseGamma"
        FunDesc_sRAND_InverseGamma.ParameterDescriptors.Add(PramDesc_sRAND_InverseGammashape)
        FunDesc_sRAND_InverseGamma.ParameterDescriptors.Add(PramDesc_sRAND_InverseGammascale)
        FunDesc_sRAND_InverseGamma.ParameterDescriptors.Add(PramDesc_sRAND_InverseGammaUniformRandom)


        ' sLOGLIK_InverseGamma
        FunDesc_sLOGLIK_InverseGamma.Description = "Returns the log likelihood that data was sampled from the distribution."
        FunDesc_sLOGLIK_InverseGamma.FunctionName = "sLOGLIK_InverseGamma"
        FunDesc_sLOGLIK_InverseGamma.ParameterDescriptors.Add(PramDesc_sLOGLIK_InverseGammadata)
        FunDesc_sLOGLIK_InverseGamma.ParameterDescriptors.Add(PramDesc_sLOGLIK_InverseGammashape)
        FunDesc_sLOGLIK_InverseGamma.ParameterDescriptors.Add(PramDesc_sLOGLIK_InverseGammascale)

        ' sFIT_InverseGamma
        FunDesc_sFIT_InverseGamma.Description = "Returns the parameters of the distribution in the order they appear in related functions."
        FunDesc_sFIT_InverseGamma.FunctionName = "sFIT_InverseGamma"
        FunDesc_sFIT_InverseGamma.ParameterDescriptors.Add(PramDesc_sFIT_InverseGammadata)

        ' sPDF_InverseGaussian
        FunDesc_sPDF_InverseGaussian.Description = "Returns the probability density function of the distribution."
        FunDesc_sPDF_InverseGaussian.FunctionName = "sPDF_InverseGaussian"
        FunDesc_sPDF_InverseGaussian.ParameterDescriptors.Add(PramDesc_sPDF_InverseGaussianx)
        FunDesc_sPDF_InverseGaussian.ParameterDescriptors.Add(PramDesc_sPDF_InverseGaussianlocation)
        FunDesc_sPDF_InverseGaussian.ParameterDescriptors.Add(PramDesc_sPDF_InverseGaussianscale)

        ' sCDF_InverseGaussian
        FunDesc_sCDF_InverseGaussian.Description = "Returns the cumulative density function of the distribution."
        FunDesc_sCDF_InverseGaussian.FunctionName = "sCDF_InverseGaussian"
        FunDesc_sCDF_InverseGaussian.ParameterDescriptors.Add(PramDesc_sCDF_InverseGaussianx)
        FunDesc_sCDF_InverseGaussian.ParameterDescriptors.Add(PramDesc_sCDF_InverseGaussianlocation)
        FunDesc_sCDF_InverseGaussian.ParameterDescriptors.Add(PramDesc_sCDF_InverseGaussianscale)

        ' sINV_InverseGaussian
        FunDesc_sINV_InverseGaussian.Description = "Returns the  inverse cumulative density function of the distribution."
        FunDesc_sINV_InverseGaussian.FunctionName = "sINV_InverseGaussian"
        FunDesc_sINV_InverseGaussian.ParameterDescriptors.Add(PramDesc_sINV_InverseGaussianprobability)
        FunDesc_sINV_InverseGaussian.ParameterDescriptors.Add(PramDesc_sINV_InverseGaussianlocation)
        FunDesc_sINV_InverseGaussian.ParameterDescriptors.Add(PramDesc_sINV_InverseGaussianscale)

        ' sRAND_InverseGaussian
        FunDesc_sRAND_InverseGaussian.Description = "Returns a random sample of the distribution."
        FunDesc_sRAND_InverseGaussian.FunctionName = "sRAND_InverseGaussian"
        FunDesc_sRAND_InverseGaussian.ParameterDescriptors.Add(PramDesc_sRAND_InverseGaussianlocation)
        FunDesc_sRAND_InverseGaussian.ParameterDescriptors.Add(PramDesc_sRAND_InverseGaussianscale)
        FunDesc_sRAND_InverseGaussian.ParameterDescriptors.Add(PramDesc_sRAND_InverseGaussianUniformRandom)


        ' sLOGLIK_InverseGaussian
        FunDesc_sLOGLIK_InverseGaussian.Description = "Returns the log likelihood that data was sampled from the distribution."
        FunDesc_sLOGLIK_InverseGaussian.FunctionName = "sLOGLIK_InverseGaussian"
        FunDesc_sLOGLIK_InverseGaussian.ParameterDescriptors.Add(PramDesc_sLOGLIK_InverseGaussiandata)
        FunDesc_sLOGLIK_InverseGaussian.ParameterDescriptors.Add(PramDesc_sLOGLIK_InverseGaussianlocation)
        FunDesc_sLOGLIK_InverseGaussian.ParameterDescriptors.Add(PramDesc_sLOGLIK_InverseGaussianscale)

        ' sFIT_InverseGaussian
        FunDesc_sFIT_InverseGaussian.Description = "Returns the parameters of the distribution in the order they appear in related functions."
        FunDesc_sFIT_InverseGaussian.FunctionName = "sFIT_InverseGaussian"
        FunDesc_sFIT_InverseGaussian.ParameterDescriptors.Add(PramDesc_sFIT_InverseGaussiandata)

        ' sPDF_Wald
        FunDesc_sPDF_Wald.Description = "Returns the probability density function of the distribution."
        FunDesc_sPDF_Wald.FunctionName = "sPDF_Wald"
        FunDesc_sPDF_Wald.ParameterDescriptors.Add(PramDesc_sPDF_Waldx)
        FunDesc_sPDF_Wald.ParameterDescriptors.Add(PramDesc_sPDF_Waldscale)

        ' sCDF_Wald
        FunDesc_sCDF_Wald.Description = "Returns the cumulative density function of the distribution."
        FunDesc_sCDF_Wald.FunctionName = "sCDF_Wald"
        FunDesc_sCDF_Wald.ParameterDescriptors.Add(PramDesc_sCDF_Waldx)
        FunDesc_sCDF_Wald.ParameterDescriptors.Add(PramDesc_sCDF_Waldscale)

        ' sINV_Wald
        FunDesc_sINV_Wald.Description = "Returns the  inverse cumulative density function of the distribution."
        FunDesc_sINV_Wald.FunctionName = "sINV_Wald"
        FunDesc_sINV_Wald.ParameterDescriptors.Add(PramDesc_sINV_Waldprobability)
        FunDesc_sINV_Wald.ParameterDescriptors.Add(PramDesc_sINV_Waldscale)

        ' sRAND_Wald
        FunDesc_sRAND_Wald.Description = "Returns a random sample of the distribution."
        FunDesc_sRAND_Wald.FunctionName = "sRAND_Wald"
        FunDesc_sRAND_Wald.ParameterDescriptors.Add(PramDesc_sRAND_Waldscale)
        FunDesc_sRAND_Wald.ParameterDescriptors.Add(PramDesc_sRAND_WaldUniformRandom)


        ' sLOGLIK_Wald
        FunDesc_sLOGLIK_Wald.Description = "Returns the log likelihood that data was sampled from the distribution."
        FunDesc_sLOGLIK_Wald.FunctionName = "sLOGLIK_Wald"
        FunDesc_sLOGLIK_Wald.ParameterDescriptors.Add(PramDesc_sLOGLIK_Walddata)
        FunDesc_sLOGLIK_Wald.ParameterDescriptors.Add(PramDesc_sLOGLIK_Waldscale)

        ' sFIT_Wald
        FunDesc_sFIT_Wald.Description = "Returns the parameters of the distribution in the order they appear in related functions."
        FunDesc_sFIT_Wald.FunctionName = "sFIT_Wald"
        FunDesc_sFIT_Wald.ParameterDescriptors.Add(PramDesc_sFIT_Walddata)

        ' sPDF_Maxwell
        FunDesc_sPDF_Maxwell.Description = "Returns the probability density function of the distribution."
        FunDesc_sPDF_Maxwell.FunctionName = "sPDF_Maxwell"
        FunDesc_sPDF_Maxwell.ParameterDescriptors.Add(PramDesc_sPDF_Maxwellx)
        FunDesc_sPDF_Maxwell.ParameterDescriptors.Add(PramDesc_sPDF_Maxwellalpha)

        ' sCDF_Maxwell
        FunDesc_sCDF_Maxwell.Description = "Returns the cumulative density function of the distribution."
        FunDesc_sCDF_Maxwell.FunctionName = "sCDF_Maxwell"
        FunDesc_sCDF_Maxwell.ParameterDescriptors.Add(PramDesc_sCDF_Maxwellx)
        FunDesc_sCDF_Maxwell.ParameterDescriptors.Add(PramDesc_sCDF_Maxwellalpha)


        ' sINV_Maxwell
        FunDesc_sINV_Maxwell.Description = "Returns the  inverse cumulative density function of the distribution."
        FunDesc_sINV_Maxwell.FunctionName = "sINV_Maxwell"
        FunDesc_sINV_Maxwell.ParameterDescriptors.Add(PramDesc_sINV_Maxwellprobability)
        FunDesc_sINV_Maxwell.ParameterDescriptors.Add(PramDesc_sINV_Maxwellalpha)


        ' sRAND_Maxwell
        FunDesc_sRAND_Maxwell.Description = "Returns a random sample of the distribution."
        FunDesc_sRAND_Maxwell.FunctionName = "sRAND_Maxwell"
        FunDesc_sRAND_Maxwell.ParameterDescriptors.Add(PramDesc_sRAND_Maxwellalpha)
        FunDesc_sRAND_Maxwell.ParameterDescriptors.Add(PramDesc_sRAND_MaxwellUniformRandom)


        ' sLOGLIK_Maxwell
        FunDesc_sLOGLIK_Maxwell.Description = "Returns the log likelihood that data was sampled from the distribution."
        FunDesc_sLOGLIK_Maxwell.FunctionName = "sLOGLIK_Maxwell"
        FunDesc_sLOGLIK_Maxwell.ParameterDescriptors.Add(PramDesc_sLOGLIK_Maxwelldata)
        FunDesc_sLOGLIK_Maxwell.ParameterDescriptors.Add(PramDesc_sLOGLIK_Maxwellalpha)


        ' sFIT_Maxwell
        FunDesc_sFIT_Maxwell.Description = "Returns the parameters of the distribution in the order they appear in related functions."
        FunDesc_sFIT_Maxwell.FunctionName = "sFIT_Maxwell"
        FunDesc_sFIT_Maxwell.ParameterDescriptors.Add(PramDesc_sFIT_Maxwelldata)

        '  '' NORMAL INVERSE GAUSSIAN'
        ' sPDF_NormalInverseGaussian
        FunDesc_sPDF_NormalInverseGaussian.Description = "Returns the probability density function of the distribution."
        FunDesc_sPDF_NormalInverseGaussian.FunctionName = "sPDF_NormalInverseGaussian"
        FunDesc_sPDF_NormalInverseGaussian.ParameterDescriptors.Add(PramDesc_sPDF_NormalInverseGaussianx)
        FunDesc_sPDF_NormalInverseGaussian.ParameterDescriptors.Add(PramDesc_sPDF_NormalInverseGaussianlocation)
        FunDesc_sPDF_NormalInverseGaussian.ParameterDescriptors.Add(PramDesc_sPDF_NormalInverseGaussiantailHeaviness)
        FunDesc_sPDF_NormalInverseGaussian.ParameterDescriptors.Add(PramDesc_sPDF_NormalInverseGaussianasymmetry)
        FunDesc_sPDF_NormalInverseGaussian.ParameterDescriptors.Add(PramDesc_sPDF_NormalInverseGaussianscale)
    End Sub

#End Region

End Class
