' Computes Black–Litterman posterior expected returns and a posterior covariance matrix for
' worksheet callers. It also wraps a helper that builds a kernel matrix from a data table. The two
' portfolio functions run the same pipeline and differ only in what they return. That pipeline
' fills defaults for tau, risk aversion and the return period, derives equilibrium returns from
' covariance times market weights, and stacks absolute then relative views into a view vector and
' pick matrix. It then builds a diagonal view-uncertainty matrix and combines prior and views. No
' state is kept between calls, and results go back through SAFEExtreme converters as worksheet
' arrays.
Option Explicit On

Imports AddinExpress.MSO
Imports System.Runtime.InteropServices
Imports System.Security.Permissions
Imports Microsoft.Office.Interop
Imports System.Collections.Generic
Imports System
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Xml.Serialization
Imports System.IO
Imports System.Xml.Schema
Imports Microsoft.Office.Core
Imports AddinExpress.XL



Partial Public Class XLLModule1
    Inherits ADXXLLModule

    Partial Friend Class XLLContainer

        '======================================================== Xcel Portfolio
        Public Shared Function sPortfolio_MeanBlackAndLitterman(ByVal Covariance(,) As Double, _
                                                                ByVal SampleSize As Double, _
                                                                ByVal MarketWeights() As Double, _
                                                                Optional AbsoluteViews As Object = 8348712389471288784L, _
                                                                Optional RelativeViews As Object = 8348712389471288784L, _
                                                                Optional Tau As Object = 8348712389471288784L, _
                                                                Optional RiskAversionOfMarketPortfolio As Object = 8348712389471288784L, _
                                                                Optional YearFractionOfInputtedReturns As Object = 8348712389471288784L) As Object

            ' Covariance is the n-by-n prior Σ. Its size must match the length of MarketWeights,
            ' since every product below pairs the two.
            Dim aMatrix As Extreme.Mathematics.LinearAlgebra.DenseMatrix = _
                    Extreme.Mathematics.Matrix.Create(Covariance)

            '=============================================== Sort of Preliminary
            If sIsMissing(Tau) OrElse UCase(Tau) = "DEFAULT" Then
                ' Tau defaults to the reciprocal of the sample size, so SampleSize 60 gives 1/60 ≈
                ' 0.0167. A numeric Tau is kept, because its uppercase text is not DEFAULT.
                Tau = 1 / SampleSize
            Else
                'Do Nothing
            End If
            ' The year fraction only rescales the variance before the square root is taken.
            ' Leaving it at 1 uses the variance as given.
            If sIsMissing(YearFractionOfInputtedReturns) OrElse UCase(YearFractionOfInputtedReturns) = "DEFAULT" Then
                YearFractionOfInputtedReturns = 1
            Else
                'Do Nothing
            End If

            ' Σw is kept as a vector because it feeds both the market variance w·Σw and the
            ' equilibrium returns.
            Dim MarketWeightsVector As Extreme.Mathematics.Vector = Extreme.Mathematics.Vector.Create(MarketWeights)
            Dim CovarianceTimesWeights As Extreme.Mathematics.Vector = CType(aMatrix, Extreme.Mathematics.Matrix).Multiply(MarketWeightsVector)
            Dim ExantePortfolioVarianceAnnualized As Double = Extreme.Mathematics.Vector.DotProduct(MarketWeightsVector, CovarianceTimesWeights)
            ' Volatility is sqrt(variance / year fraction). For example, variance 0.01 with a year
            ' fraction of 0.25 gives sqrt(0.04) = 0.2.
            Dim ExantePortfolioVolatilityAnnualized As Double = (ExantePortfolioVarianceAnnualized / YearFractionOfInputtedReturns) ^ 0.5
            '===============================================
            If sIsMissing(RiskAversionOfMarketPortfolio) OrElse UCase(RiskAversionOfMarketPortfolio) = "DEFAULT" Then
                ' By operator precedence this is (1 / volatility) * 0.5, so a volatility of 0.2
                ' gives a risk aversion of 2.5.
                RiskAversionOfMarketPortfolio = 1 / ExantePortfolioVolatilityAnnualized * 0.5
            Else
                'Do Nothing
            End If
            ' Equilibrium returns are Π = δ·Σw. With δ = 2.5 and a Σw entry of 0.02, that asset's
            ' implied return is 0.05.
            Dim EquilibriumImplicitReturns As Extreme.Mathematics.Vector = CovarianceTimesWeights * CDbl(RiskAversionOfMarketPortfolio)

            ' τΣ is the prior uncertainty of the equilibrium returns. It is inverted below, so Σ
            ' must be nonsingular and tau nonzero.
            Dim aVourceOfUncertainlyOffEquilibrium As Extreme.Mathematics.Matrix = _
            CType(Tau * aMatrix, Extreme.Mathematics.Matrix)


            '==========================================================
            Dim UpperBD0 As Integer
            ' Each view argument is a two-dimensional range with one view per row. UBound on its
            ' first dimension plus one gives the row count for zero-based rows.
            If sIsMissing(AbsoluteViews) Then
                UpperBD0 = 0
            Else
                UpperBD0 = UBound(AbsoluteViews) + 1
            End If

            Dim UpperBD1 As Integer
            If sIsMissing(RelativeViews) Then
                UpperBD1 = 0
            Else
                UpperBD1 = UBound(RelativeViews) + 1
            End If

            ' The view vector Q has one slot per view. Absolute views fill slots 0 to UpperBD0-1,
            ' and relative views follow in their input order.
            Dim ViewsByVector As Extreme.Mathematics.Vector = Extreme.Mathematics.Vector.Create(UpperBD0 + UpperBD1)
            ' i counts relative-view rows separately from j, so relative row 0 lands in slot
            ' UpperBD0.
            Dim i As Integer = 0
            For j As Integer = 0 To UpperBD0 + UpperBD1 - 1
                If UpperBD0 > 0 And j < UpperBD0 Then
                    ' Column 1 of an absolute-view row is the expected return of the asset named
                    ' in column 0.
                    ViewsByVector(j) = AbsoluteViews(j, 1)
                End If
                If UpperBD1 > 0 And j >= UpperBD0 Then
                    ' Column 2 of a relative-view row is the expected return of its first asset
                    ' minus its second.
                    ViewsByVector(j) = RelativeViews(i, 2)
                    i = i + 1
                End If
            Next j

            '=========
            Dim PairingMatrix As Extreme.Mathematics.Matrix = _
                Extreme.Mathematics.Matrix.Create(UpperBD0 + UpperBD1, MarketWeightsVector.Length)
            ' The pick matrix P has one row per view, in the same order as Q, and one column per
            ' asset. Asset numbers in the views are 1-based and must lie between 1 and the number
            ' of assets.
            Dim j1 As Integer = 0
            For j As Integer = 0 To UpperBD0 + UpperBD1 - 1
                If UpperBD0 > 0 And j < UpperBD0 Then
                    ' An absolute row {3, 0.05} puts 1 at column index 2, so this row reads as
                    ' asset 3 returning 0.05.
                    PairingMatrix.Item(j, AbsoluteViews(j, 0) - 1) = 1
                End If
                If UpperBD1 > 0 And j >= UpperBD0 Then
                    ' A relative row {1, 2, 0.02} puts +1 at column 0 and -1 at column 1, stating
                    ' that asset 1 beats asset 2 by 0.02. If both numbers name the same asset, the
                    ' -1 overwrites the +1.
                    PairingMatrix.Item(j, RelativeViews(j1, 0) - 1) = 1
                    PairingMatrix.Item(j, RelativeViews(j1, 1) - 1) = -1
                    ' j1 advances in step with i above, so row k of P and slot k of Q always
                    ' describe the same view.
                    j1 = j1 + 1
                End If
            Next j

            '==================
            Dim OmageInPuttingVector As Extreme.Mathematics.Vector = _
            Extreme.Mathematics.Vector.Create(CType(ViewsByVector, IList(Of Double)))

            '********************************************
            Dim CrossProductWithUncertaintyFactor As Extreme.Mathematics.Matrix = _
            CType(CType(PairingMatrix.Multiply(aVourceOfUncertainlyOffEquilibrium), Extreme.Mathematics.Matrix).Multiply(PairingMatrix.Transpose), Extreme.Mathematics.Matrix)

            ' The identity is sized by the row count of P τΣ Pᵀ, which equals the number of views.
            Dim IdentityMatrix As Extreme.Mathematics.Matrix = _
                        CType(Extreme.Mathematics.Matrix.CreateDiagonal(CType(Extreme.Mathematics.Vector.CreateConstant(CrossProductWithUncertaintyFactor.RowCount, 1.0), Extreme.Mathematics.Vector)), Extreme.Mathematics.Matrix).AsDenseMatrix
            ' Elementwise multiplication by the identity keeps only the diagonal, so Omega =
            ' diag(P τΣ Pᵀ). For example, [[0.004, 0.001], [0.001, 0.009]] becomes diag(0.004,
            ' 0.009).
            Dim OmegaMatrix As Extreme.Mathematics.Matrix = Extreme.Mathematics.Matrix.ElementwiseMultiply(CrossProductWithUncertaintyFactor, IdentityMatrix)

            Dim iTauCovARLogRet As Extreme.Mathematics.Matrix = _
                CType(aVourceOfUncertainlyOffEquilibrium, Extreme.Mathematics.LinearAlgebra.LinearOperator).GetInverse
            ' Omega is inverted, so every diagonal entry of P τΣ Pᵀ must be nonzero.
            Dim iOmega As Extreme.Mathematics.Matrix = _
                CType(OmegaMatrix, Extreme.Mathematics.LinearAlgebra.LinearOperator).GetInverse

            '=============================

            Dim frontmaxtrixintheMean As Extreme.Mathematics.Matrix = _
                CType(iTauCovARLogRet + PairingMatrix.Transpose.Multiply(iOmega).Multiply(PairingMatrix), Extreme.Mathematics.LinearAlgebra.LinearOperator).GetInverse

            ' The posterior mean is [(τΣ)⁻¹ + PᵀΩ⁻¹P]⁻¹ [(τΣ)⁻¹Π + PᵀΩ⁻¹Q]. This line forms the
            ' right-hand bracket, weighting equilibrium returns and view values by their
            ' precisions.
            Dim BackVectorOfTheMean As Extreme.Mathematics.Vector = _
                iTauCovARLogRet.Multiply(EquilibriumImplicitReturns) + _
            PairingMatrix.Transpose.Multiply(iOmega).Multiply(ViewsByVector)

            ' A view with a small Omega entry pulls its assets' means toward Q. A large entry
            ' leaves them near Π.
            Dim AVectorOfPosteriorMeanEstimate As Extreme.Mathematics.Vector = frontmaxtrixintheMean.Multiply(BackVectorOfTheMean)

            ' This inverts P τΣ Pᵀ + Ω. Because Omega equals the diagonal of P τΣ Pᵀ, each view's
            ' diagonal term is doubled before inversion.
            Dim iCompoundConfidenceAdjustment As Extreme.Mathematics.Matrix = _
                CType(CrossProductWithUncertaintyFactor + OmegaMatrix, Extreme.Mathematics.LinearAlgebra.LinearOperator).GetInverse

            Dim OmegaProductAdjustment As Extreme.Mathematics.Matrix = _
                PairingMatrix.Transpose.Multiply(iCompoundConfidenceAdjustment).Multiply(PairingMatrix)

            ' τΣ Pᵀ (P τΣ Pᵀ + Ω)⁻¹ P τΣᵀ is the reduction in prior uncertainty that the views
            ' provide.
            Dim ProductAdjustment As Extreme.Mathematics.Matrix = _
                CType(aVourceOfUncertainlyOffEquilibrium, Extreme.Mathematics.Matrix).Multiply(OmegaProductAdjustment).Multiply(aVourceOfUncertainlyOffEquilibrium.Transpose)

            Dim AmatrixPostEstimateCovariance As Extreme.Mathematics.Matrix = CType( _
                aVourceOfUncertainlyOffEquilibrium - ProductAdjustment, Extreme.Mathematics.Matrix)

            ' Σ plus the reduced uncertainty M = τΣ − adjustment gives the posterior covariance of
            ' returns.
            Dim AmatrixPostEstimatedCovariance As Extreme.Mathematics.Matrix = _
            CType(aMatrix, Extreme.Mathematics.Matrix) + AmatrixPostEstimateCovariance

            ' The n posterior expected returns are returned as a one-dimensional array, in the
            ' asset order of MarketWeights.
            Return SAFEExtreme.xFromVectorTo1d(AVectorOfPosteriorMeanEstimate)

        End Function

        '======================================================== Xcel Portfolio
        Public Shared Function sPortfolio_CovarianceBlackAndLitterman(ByVal Covariance(,) As Double, _
                                                                      ByVal SampleSize As Double, _
                                                                      ByVal MarketWeights() As Double, _
                                                                      Optional AbsoluteViews As Object = 8348712389471288784L, _
                                                                      Optional RelativeViews As Object = 8348712389471288784L, _
                                                                      Optional Tau As Object = 8348712389471288784L, _
                                                                      Optional RiskAversionOfMarketPortfolio As Object = 8348712389471288784L, _
                                                                      Optional YearFractionOfInputtedReturns As Object = 8348712389471288784L) As Object

            ' The steps below repeat the mean function above, and only the returned value differs.
            ' A change to the shared math must be made in both functions to keep their results
            ' consistent.
            Dim aMatrix As Extreme.Mathematics.LinearAlgebra.DenseMatrix = _
                    Extreme.Mathematics.Matrix.Create(Covariance)

            '=============================================== Sort of Preliminary
            If sIsMissing(Tau) OrElse UCase(Tau) = "DEFAULT" Then
                ' Omega is also built from τΣ, so the posterior term M scales exactly with tau. A
                ' larger sample therefore moves the result closer to Σ.
                Tau = 1 / SampleSize
            Else
                'Do Nothing
            End If
            If sIsMissing(YearFractionOfInputtedReturns) OrElse UCase(YearFractionOfInputtedReturns) = "DEFAULT" Then
                ' Here the year fraction only affects the default risk aversion. That value
                ' reaches Π, which the returned covariance does not use.
                YearFractionOfInputtedReturns = 1
            Else
                'Do Nothing
            End If

            Dim MarketWeightsVector As Extreme.Mathematics.Vector = Extreme.Mathematics.Vector.Create(MarketWeights)
            Dim CovarianceTimesWeights As Extreme.Mathematics.Vector = CType(aMatrix, Extreme.Mathematics.Matrix).Multiply(MarketWeightsVector)
            Dim ExantePortfolioVarianceAnnualized As Double = Extreme.Mathematics.Vector.DotProduct(MarketWeightsVector, CovarianceTimesWeights)
            Dim ExantePortfolioVolatilityAnnualized As Double = (ExantePortfolioVarianceAnnualized / YearFractionOfInputtedReturns) ^ 0.5
            '===============================================
            If sIsMissing(RiskAversionOfMarketPortfolio) OrElse UCase(RiskAversionOfMarketPortfolio) = "DEFAULT" Then
                RiskAversionOfMarketPortfolio = 1 / ExantePortfolioVolatilityAnnualized * 0.5
            Else
                'Do Nothing
            End If
            ' Π enters only the posterior mean. The covariance returned by this function is the
            ' same for any risk aversion.
            Dim EquilibriumImplicitReturns As Extreme.Mathematics.Vector = CovarianceTimesWeights * CDbl(RiskAversionOfMarketPortfolio)

            Dim aVourceOfUncertainlyOffEquilibrium As Extreme.Mathematics.Matrix = _
            CType(Tau * aMatrix, Extreme.Mathematics.Matrix)


            '==========================================================
            Dim UpperBD0 As Integer
            ' The view row counts set the sizes of P and Omega, which do shape the returned
            ' covariance.
            If sIsMissing(AbsoluteViews) Then
                UpperBD0 = 0
            Else
                UpperBD0 = UBound(AbsoluteViews) + 1
            End If

            Dim UpperBD1 As Integer
            If sIsMissing(RelativeViews) Then
                UpperBD1 = 0
            Else
                UpperBD1 = UBound(RelativeViews) + 1
            End If

            Dim ViewsByVector As Extreme.Mathematics.Vector = Extreme.Mathematics.Vector.Create(UpperBD0 + UpperBD1)
            Dim i As Integer = 0
            For j As Integer = 0 To UpperBD0 + UpperBD1 - 1
                If UpperBD0 > 0 And j < UpperBD0 Then
                    ' View values enter only Q, so the returned covariance depends on which assets
                    ' the views name, not on their expected values.
                    ViewsByVector(j) = AbsoluteViews(j, 1)
                End If
                If UpperBD1 > 0 And j >= UpperBD0 Then
                    ViewsByVector(j) = RelativeViews(i, 2)
                    i = i + 1
                End If
            Next j

            '=========
            Dim PairingMatrix As Extreme.Mathematics.Matrix = _
                Extreme.Mathematics.Matrix.Create(UpperBD0 + UpperBD1, MarketWeightsVector.Length)
            Dim j1 As Integer = 0
            For j As Integer = 0 To UpperBD0 + UpperBD1 - 1
                If UpperBD0 > 0 And j < UpperBD0 Then
                    ' The pick rules match the mean function: 1-based asset numbers, +1 for
                    ' absolute and long assets, -1 for short assets.
                    PairingMatrix.Item(j, AbsoluteViews(j, 0) - 1) = 1
                End If
                If UpperBD1 > 0 And j >= UpperBD0 Then
                    PairingMatrix.Item(j, RelativeViews(j1, 0) - 1) = 1
                    PairingMatrix.Item(j, RelativeViews(j1, 1) - 1) = -1
                    j1 = j1 + 1
                End If
            Next j

            '==================
            Dim OmageInPuttingVector As Extreme.Mathematics.Vector = _
            Extreme.Mathematics.Vector.Create(CType(ViewsByVector, IList(Of Double)))

            '********************************************
            Dim CrossProductWithUncertaintyFactor As Extreme.Mathematics.Matrix = _
            CType(CType(PairingMatrix.Multiply(aVourceOfUncertainlyOffEquilibrium), Extreme.Mathematics.Matrix).Multiply(PairingMatrix.Transpose), Extreme.Mathematics.Matrix)

            Dim IdentityMatrix As Extreme.Mathematics.Matrix = _
                        CType(Extreme.Mathematics.Matrix.CreateDiagonal(CType(Extreme.Mathematics.Vector.CreateConstant(CrossProductWithUncertaintyFactor.RowCount, 1.0), Extreme.Mathematics.Vector)), Extreme.Mathematics.Matrix).AsDenseMatrix
            ' As in the mean function, Omega keeps only the diagonal of P τΣ Pᵀ, one variance per
            ' view.
            Dim OmegaMatrix As Extreme.Mathematics.Matrix = Extreme.Mathematics.Matrix.ElementwiseMultiply(CrossProductWithUncertaintyFactor, IdentityMatrix)

            Dim iTauCovARLogRet As Extreme.Mathematics.Matrix = _
                CType(aVourceOfUncertainlyOffEquilibrium, Extreme.Mathematics.LinearAlgebra.LinearOperator).GetInverse
            Dim iOmega As Extreme.Mathematics.Matrix = _
                CType(OmegaMatrix, Extreme.Mathematics.LinearAlgebra.LinearOperator).GetInverse

            '=============================


            Dim frontmaxtrixintheMean As Extreme.Mathematics.Matrix = _
                CType(iTauCovARLogRet + PairingMatrix.Transpose.Multiply(iOmega).Multiply(PairingMatrix), Extreme.Mathematics.LinearAlgebra.LinearOperator).GetInverse

            Dim BackVectorOfTheMean As Extreme.Mathematics.Vector = _
                iTauCovARLogRet.Multiply(EquilibriumImplicitReturns) + _
            PairingMatrix.Transpose.Multiply(iOmega).Multiply(ViewsByVector)

            Dim AVectorOfPosteriorMeanEstimate As Extreme.Mathematics.Vector = frontmaxtrixintheMean.Multiply(BackVectorOfTheMean)

            ' The matrix inverted here is P τΣ Pᵀ plus its own diagonal. It must be nonsingular or
            ' the inversion fails.
            Dim iCompoundConfidenceAdjustment As Extreme.Mathematics.Matrix = _
                CType(CrossProductWithUncertaintyFactor + OmegaMatrix, Extreme.Mathematics.LinearAlgebra.LinearOperator).GetInverse

            Dim OmegaProductAdjustment As Extreme.Mathematics.Matrix = _
                PairingMatrix.Transpose.Multiply(iCompoundConfidenceAdjustment).Multiply(PairingMatrix)

            ' τΣ appears on both sides of the middle factor Pᵀ K P, where K is the inverse above.
            Dim ProductAdjustment As Extreme.Mathematics.Matrix = _
                CType(aVourceOfUncertainlyOffEquilibrium, Extreme.Mathematics.Matrix).Multiply(OmegaProductAdjustment).Multiply(aVourceOfUncertainlyOffEquilibrium.Transpose)

            Dim AmatrixPostEstimateCovariance As Extreme.Mathematics.Matrix = CType( _
                aVourceOfUncertainlyOffEquilibrium - ProductAdjustment, Extreme.Mathematics.Matrix)

            ' Worked case for one asset with one absolute view: Σ = 0.04 and τ = 0.01 give τΣ =
            ' 0.0004, K = 1/0.0008 = 1250 and adjustment 0.0002. That leaves M = 0.0002 and a
            ' result of 0.0402.
            Dim AmatrixPostEstimatedCovariance As Extreme.Mathematics.Matrix = _
            CType(aMatrix, Extreme.Mathematics.Matrix) + AmatrixPostEstimateCovariance

            ' The posterior covariance is returned as an n-by-n array in the asset order of the
            ' input covariance.
            Return SAFEExtreme.xFromDenseMatrix(CType(AmatrixPostEstimatedCovariance, Extreme.Mathematics.LinearAlgebra.DenseMatrix))

        End Function

        '================================================================= MACHINE LEARNING
        Public Shared Function sMachineLearning_ComputeKernel(ByVal DataMatrix(,) As Double, _
                ByVal KernelName As String, _
                Optional KernelVectorOfParameters As Double() = Nothing) As Object

            ' tempRet receives the helper's result cast to a two-dimensional Double array, and the
            ' cast throws if the helper returns anything else.
            Dim tempRet(,) As Double
            Dim DataMatrixExt As Extreme.Mathematics.Matrix
            ' The data table is copied into a library matrix. KernelName and the optional
            ' parameter vector, which is Nothing when omitted, pass unchanged to SAFEExtreme.
            DataMatrixExt = Extreme.Mathematics.Matrix.Create(DataMatrix)
            tempRet = CType(SAFEExtreme.xMachineLearning_ComputeKernelMatrix(CType(DataMatrixExt, Extreme.Mathematics.LinearAlgebra.DenseMatrix), KernelName, KernelVectorOfParameters), Double(,))
            ' The kernel matrix goes back to the worksheet as a plain two-dimensional array.
            Return tempRet

        End Function

    End Class 'XLLContainer

End Class
