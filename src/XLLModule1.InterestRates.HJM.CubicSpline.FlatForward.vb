' Implements spreadsheet functions that fit and use three interest-rate curve models. The HJM fit
' runs this pipeline: historical forward curves are differenced, a scaled covariance matrix is
' decomposed, and the first three eigen-pairs become realized volatilities. A constant and two
' cubic-in-tenor volatility functions are fitted to those volatilities, and each tenor's drift is
' integrated from them. A cubic spline fit writes a per-interval coefficient table, and the spline
' spot-yield and pricing functions read that table back in. Flat-forward pricing and the
' forward/spot converters work directly on rate and tenor vectors; all functions are Shared and
' keep no state between calls.
Option Explicit On

Imports System.Runtime.InteropServices
Imports System.Math

Imports AddinExpress.XL
Imports System.Windows.Forms

Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports System.Reflection
Imports Newtonsoft.Json.Linq
Imports Newtonsoft.Json
Imports AddinExpress

Imports Extreme.Statistics
Imports Extreme.Statistics.TimeSeriesAnalysis
Imports System.Reflection.MethodBase
Imports ExtremeRandom = Extreme.Mathematics.Random
Imports Extreme.Mathematics
Imports Extreme.Mathematics.Curves
Imports ExtremeOptim = Extreme.Mathematics.Optimization
Imports Microsoft.VisualBasic.FileIO

Imports System.Delegate


Partial Public Class XLLModule1
    Inherits AddinExpress.MSO.ADXXLLModule

    Partial Friend Class XLLContainer

        ''' <summary>
        ''' Rows of HistoricalForwardYieldCurves are successive observation dates, and columns are
        ''' tenors that pair one to one with TenorVector. The result is a 5 x (tenors + 1) table:
        ''' column 0 holds labels and column k holds tenor k-1.
        ''' </summary>
        Public Shared Function sInterestRatesHJM_FIT(ByVal HistoricalForwardYieldCurves As Double(,), ByVal TenorVector() As Double, ByVal TimeInterval As Double) As Object


            'function to fit forward yields
            Dim HistoricalForwardYieldCurvesArray As Double(,) = HistoricalForwardYieldCurves


            'calculate returns
            Dim R As Integer = UBound(HistoricalForwardYieldCurvesArray, 1)
            Dim C As Integer = UBound(HistoricalForwardYieldCurvesArray, 2)
            ' Each of the R rows of returns is the change in every tenor between two adjacent
            ' dates, so R+1 curves give R returns.
            Dim CurveReturns(R - 1, C) As Object
            Dim HistoricalForwardYieldCurves2(R, C) As Double


            ' Rates are multiplied by 100 first, so the returns are in percentage points; a move
            ' from 0.0310 to 0.0325 becomes 0.15.
            For iRow = 0 To R
                For iCol = 0 To C
                    HistoricalForwardYieldCurves2(iRow, iCol) = HistoricalForwardYieldCurvesArray(iRow, iCol) * 100

                Next
            Next

            For iRow = 1 To R
                For iCol = 0 To C

                    CurveReturns(iRow - 1, iCol) = HistoricalForwardYieldCurves2(iRow, iCol) - HistoricalForwardYieldCurves2(iRow - 1, iCol)


                Next
            Next

            'covariance
            Dim CovarianceMatrix As Object(,) = sMxcMult(sMxCovariance(CurveReturns, sMissing), 0.0252)


            ' The covariance of the returns is multiplied by the constant 0.0252 before it is
            ' decomposed. The first three entries of column 1 are read as the eigenvalues, and
            ' columns 3 to 5 are read as the matching eigenvectors, one tenor per row.
            Dim RiskFactors As Object(,) = sMxDecompositionEigen(CovarianceMatrix, sMissing)
            Dim Eigenvalues(2) As Double
            For i = 0 To 0 + 2
                Eigenvalues(i) = RiskFactors(i, 1)
            Next


            'populate PCs  
            Dim PrincipalComponents(3 - 1, C) As Double
            ' Row k of PrincipalComponents is eigenvector k laid out across the tenors, so its
            ' index matches Eigenvalues(k).
            For iCol = 0 To C
                PrincipalComponents(0, iCol) = RiskFactors(iCol, 3)
                PrincipalComponents(1, iCol) = RiskFactors(iCol, 4)
                PrincipalComponents(2, iCol) = RiskFactors(iCol, 5)
            Next

            'HJM Vol and Drift parameters
            Dim HJMDriftAndVolatilitiesMatrixArray As Double(,) = HJMDriftAndVolatilitiesMatrix(TenorVector, TimeInterval, Eigenvalues, PrincipalComponents)

            'output 
            Dim DriftVolParamMatrix(4, C + 1) As Object
            ' Labels take column 0, so every data column sits one place to the right of its tenor
            ' index.
            DriftVolParamMatrix(0, 0) = "Tenor"
            DriftVolParamMatrix(1, 0) = "Drift"
            DriftVolParamMatrix(2, 0) = "Vol1"
            DriftVolParamMatrix(3, 0) = "Vol2"
            DriftVolParamMatrix(4, 0) = "Vol3"

            For iCol = 1 To C + 1
                DriftVolParamMatrix(0, iCol) = TenorVector(iCol - 1)
            Next


            ' Output rows 1 to 4 are rows 0 to 3 of the drift/volatility matrix (drift, Vol1,
            ' Vol2, Vol3), each shifted one column right past the labels.
            For iRow = 1 To 4

                For iCol = 1 To C + 1
                    DriftVolParamMatrix(iRow, iCol) = HJMDriftAndVolatilitiesMatrixArray(iRow - 1, iCol - 1)

                Next
            Next


            Return DriftVolParamMatrix

        End Function

        ''' <summary>
        ''' The first volatility factor is flat: every tenor gets the same c0.
        ''' </summary>
        Private Shared Function HJMVolFactor1(ByVal Tau As Double, ByVal c0 As Double) As Object

            Return c0


        End Function

        ''' <summary>
        ''' Cubic in tenor; for c0=0.1, c1=0.02, c2=0, c3=0 and Tau=5 this gives 0.1 + 0.1 = 0.2.
        ''' </summary>
        Private Shared Function HJMVolFactor2(ByVal Tau As Double, ByVal c0 As Double, ByVal c1 As Double, ByVal c2 As Double, ByVal c3 As Double) As Object

            Return c0 + Tau * c1 + Tau ^ 2 * c2 + Tau ^ 3 * c3

        End Function

        Private Shared Function HJMVolFactor3(ByVal Tau As Double, ByVal c0 As Double, ByVal c1 As Double, ByVal c2 As Double, ByVal c3 As Double) As Object

            Return c0 + Tau * c1 + Tau ^ 2 * c2 + Tau ^ 3 * c3

        End Function


        ''' <summary>
        ''' The drift at tenor Tau is the sum, over the three factors, of each volatility at Tau
        ''' times its integral from 0 to Tau. This function and HJMDriftAndVolatilitiesMatrix must
        ''' use the same coefficients for the same factor.
        ''' </summary>
        Private Shared Function HJMDrift(ByVal Tau As Double, ByVal dTau As Double, ByVal c0v1 As Double, ByVal c0v2 As Double, ByVal c1v2 As Double, ByVal c2v2 As Double, ByVal c3v2 As Double, ByVal c0v3 As Double, ByVal c1v3 As Double, ByVal c2v3 As Double, ByVal c3v3 As Double) As Double

            ' A zero tenor has an empty integration range, so its drift is 0.
            If Tau = 0 Then Return 0

            'Step 1: calculate int vol1 * dw1 FOR volatility 1
            Dim i As Integer
            Dim Integral1, Integral2, Integral3 As Double

            ' The step starts at 0.01 and is then shrunk so a whole number of steps spans Tau
            ' exactly. For Tau=0.005, Int(0.5)=0 is raised to 1 step of 0.005; for Tau=2, it gives
            ' 200 steps of 0.01.
            dTau = 0.01 '------ AS IN EXCEL
            Dim n_intervals As Integer = Int(Tau / dTau)
            If n_intervals = 0 Then n_intervals = 1
            dTau = Tau / n_intervals

            'trapezoidal rule calculation
            Integral1 = 0.5 * HJMVolFactor1(0, c0v1)
            ' The trapezoidal rule is exact for the constant factor. With c0=0.5 and Tau=2 the
            ' integral is 1.0, and multiplying by the volatility gives 0.5 = c0^2 * Tau.
            For i = 1 To n_intervals - 1
                Integral1 += HJMVolFactor1(i * dTau, c0v1)
            Next
            Integral1 += 0.5 * HJMVolFactor1(Tau, c0v1)
            Integral1 *= dTau

            'multiply by self
            Integral1 = HJMVolFactor1(Tau, c0v1) * Integral1

            'Step 2: calculate int vol2
            Integral2 = 0.5 * HJMVolFactor2(0, c0v2, c1v2, c2v2, c3v2)
            For i = 1 To n_intervals - 1
                Integral2 += HJMVolFactor2(i * dTau, c0v2, c1v2, c2v2, c3v2)
            Next
            Integral2 += 0.5 * HJMVolFactor2(Tau, c0v2, c1v2, c2v2, c3v2)
            Integral2 *= dTau

            'multiply by self
            Integral2 = HJMVolFactor2(Tau, c0v2, c1v2, c2v2, c3v2) * Integral2


            'Step 3: calculate int vol3
            Integral3 = 0.5 * HJMVolFactor3(0, c0v3, c1v3, c2v3, c3v3)
            For i = 1 To n_intervals - 1
                Integral3 += HJMVolFactor3(i * dTau, c0v3, c1v3, c2v3, c3v3)
            Next
            Integral3 += 0.5 * HJMVolFactor3(Tau, c0v3, c1v3, c2v3, c3v3)
            Integral3 *= dTau

            'multiply by self
            Integral3 = HJMVolFactor3(Tau, c0v3, c1v3, c2v3, c3v3) * Integral3

            ' For the cubic factors the trapezoidal sums are approximations, so the drift depends
            ' slightly on the step count chosen above.
            Return Integral1 + Integral2 + Integral3

        End Function


        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' private function called from sInterestRatesHJM_FIT
        ' accepts the tenors as a 1d array and returns a 2d array
        ' (4 x tenors): drift and the three volatility factors
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Private Shared Function HJMDriftAndVolatilitiesMatrix(ByVal TenorVector() As Double, ByVal TimeInterval As Double, ByVal Eigenvalues() As Double, ByVal PrincipalComponents(,) As Double) As Object

            'calculate drift and vol components and add them to output array
            Dim Delta_t As Double = TimeInterval

            ' NumberOfTenors is the upper bound, not the count, so the loop and the 4 x
            ' (NumberOfTenors + 1) matrix cover every tenor. The volatility coefficients are
            ' fitted once. Then, for each tenor, row 0 gets the drift and rows 1 to 3 get the
            ' three volatilities evaluated at that tenor.
            Dim NumberOfTenors As Integer = UBound(TenorVector, 1)
            Dim ReturnMatrix(3, NumberOfTenors) As Double

            Dim rates_periodOfUse As Double
            Dim HJM_driftcalc As Double

            ' The nine returned coefficients are read in a fixed order: Vol1 c0, then c0 to c3 for
            ' Vol2, then c0 to c3 for Vol3.
            Dim HJMVolRealizedArray As Double(,) = HJMVolRealized(Eigenvalues, PrincipalComponents)

            Dim VolParameters() As Double = HJMVolParameters(TenorVector, HJMVolRealizedArray)

            Dim Vol1_c0 As Double = VolParameters(0)
            Dim Vol2_c0 As Double = VolParameters(1)
            Dim Vol2_c1 As Double = VolParameters(2)
            Dim Vol2_c2 As Double = VolParameters(3)
            Dim Vol2_c3 As Double = VolParameters(4)
            Dim Vol3_c0 As Double = VolParameters(5)
            Dim Vol3_c1 As Double = VolParameters(6)
            Dim Vol3_c2 As Double = VolParameters(7)
            Dim Vol3_c3 As Double = VolParameters(8)


            ' The output columns follow TenorVector positions, so the caller's tenor-to-column
            ' mapping is kept.
            For tenorIteration = 0 To NumberOfTenors

                'pull indexed rate given simulated maturity here
                rates_periodOfUse = TenorVector(tenorIteration)

                'the term structure of drift 
                HJM_driftcalc = HJMDrift(rates_periodOfUse, Delta_t, Vol1_c0, Vol2_c0, Vol2_c1, Vol2_c2, Vol2_c3, Vol3_c0, Vol3_c1, Vol3_c2, Vol3_c3)


                'add HJM_driftcalc value to Matrix output in row 0
                ReturnMatrix(0, tenorIteration) = HJM_driftcalc

                'add HJM volatility values to output matrix in rows 1, 2, 3
                ReturnMatrix(1, tenorIteration) = HJMVolFactor1(rates_periodOfUse, Vol1_c0)
                ReturnMatrix(2, tenorIteration) = HJMVolFactor2(rates_periodOfUse, Vol2_c0, Vol2_c1, Vol2_c2, Vol2_c3)
                ReturnMatrix(3, tenorIteration) = HJMVolFactor3(rates_periodOfUse, Vol3_c0, Vol3_c1, Vol3_c2, Vol3_c3)
            Next tenorIteration

            Return ReturnMatrix

        End Function

        ''' <summary>
        ''' Scales each of the three principal components by the square root of its eigenvalue. For
        ''' example, eigenvalue 0.04 and component 0.5 give 0.2 * 0.5 = 0.1. A negative eigenvalue
        ''' raised to 0.5 yields NaN.
        ''' </summary>
        Private Shared Function HJMVolRealized(ByVal Eigenvalues() As Double, ByVal PrincipalComponents(,) As Double) As Object

            Dim C As Integer = UBound(PrincipalComponents, 2)

            Dim RealizedVol(2, C) As Double

            Dim RootEigenvalues(2) As Double
            RootEigenvalues(0) = Eigenvalues(0) ^ 0.5
            RootEigenvalues(1) = Eigenvalues(1) ^ 0.5
            RootEigenvalues(2) = Eigenvalues(2) ^ 0.5

            For iCol = 0 To C
                RealizedVol(0, iCol) = RootEigenvalues(0) * PrincipalComponents(0, iCol)
                RealizedVol(1, iCol) = RootEigenvalues(1) * PrincipalComponents(1, iCol)
                RealizedVol(2, iCol) = RootEigenvalues(2) * PrincipalComponents(2, iCol)
            Next

            Return RealizedVol

        End Function


        ''' <summary>
        ''' Turns the realized volatilities into model coefficients. Vol1 is a single constant,
        ''' while Vol2 and Vol3 are each fitted by least squares with an intercept on tenor, tenor
        ''' squared and tenor cubed. Four coefficients need at least four tenors, and exactly four
        ''' gives an exact fit.
        ''' </summary>
        Private Shared Function HJMVolParameters(ByVal TenorVector() As Double, ByVal HJMVolRealized(,) As Double) As Object

            Dim C = UBound(TenorVector, 1)

            Dim Vol1_y() As Double = New Double(C) {}
            Dim Vol2_y() As Double = New Double(C) {}
            Dim Vol3_y() As Double = New Double(C) {}
            Dim x1_Tenor() As Double = New Double(C) {}
            Dim x2_Tenor_squared() As Double = New Double(C) {}
            Dim x3_Tenor_cubed() As Double = New Double(C) {}


            ' TenorVector must have one entry for each column of the realized-volatility rows,
            ' because both are indexed by iCol.
            For iCol = 0 To C
                x1_Tenor(iCol) = TenorVector(iCol)
                x2_Tenor_squared(iCol) = TenorVector(iCol) ^ 2
                x3_Tenor_cubed(iCol) = TenorVector(iCol) ^ 3
                Vol1_y(iCol) = HJMVolRealized(0, iCol)
                Vol2_y(iCol) = HJMVolRealized(1, iCol)
                Vol3_y(iCol) = HJMVolRealized(2, iCol)
            Next


            Dim Vol1_yVariable As New NumericalVariable("y1", Vol1_y)
            Dim Vol2_yVariable As New NumericalVariable("y2", Vol2_y)
            Dim Vol3_yVariable As New NumericalVariable("y3", Vol3_y)

            Dim x1Variable As New NumericalVariable("x1", x1_Tenor)
            Dim x2Variable As New NumericalVariable("x2", x2_Tenor_squared)
            Dim x3Variable As New NumericalVariable("x3", x3_Tenor_cubed)


            ' The collection holds both dependent series and the three regressors, so each
            ' regression model can pick its response and predictors by name. y1 is left out
            ' because it only feeds the median below.
            Dim xVariables As New VariableCollection
            xVariables.Add(Vol2_yVariable)
            xVariables.Add(Vol3_yVariable)
            xVariables.Add(x1Variable)
            xVariables.Add(x2Variable)
            xVariables.Add(x3Variable)


            'Constant
            Dim Vol1_c0 As Double = Vol1_yVariable.Median

            ' The constant factor takes the median of the first realized-volatility row rather
            ' than a regression fit. The second and third factors are regressed on the powers of
            ' tenor.
            Dim Vol2_LinearRegressionResults As New LinearRegressionModel(xVariables, "y2", New String() {"x1", "x2", "x3"})

            ' intercept estimation
            Vol2_LinearRegressionResults.NoIntercept = False

            Vol2_LinearRegressionResults.Compute()

            ' With the intercept enabled, Parameters(0) is the constant term, and the slope
            ' coefficients are looked up by variable name.
            Dim Vol2_c0 As Double = Vol2_LinearRegressionResults.Parameters(0).Value

            Dim Vol2_c1 As Double = Vol2_LinearRegressionResults.Parameters("x1").Value
            Dim Vol2_c2 As Double = Vol2_LinearRegressionResults.Parameters("x2").Value
            Dim Vol2_c3 As Double = Vol2_LinearRegressionResults.Parameters("x3").Value

            Dim Vol3_LinearRegressionResults As New LinearRegressionModel(xVariables, "y3", New String() {"x1", "x2", "x3"})

            ' intercept estimation
            Vol3_LinearRegressionResults.NoIntercept = False

            Vol3_LinearRegressionResults.Compute()

            Dim Vol3_c0 As Double = Vol3_LinearRegressionResults.Parameters(0).Value
            Dim Vol3_c1 As Double = Vol3_LinearRegressionResults.Parameters("x1").Value
            Dim Vol3_c2 As Double = Vol3_LinearRegressionResults.Parameters("x2").Value
            Dim Vol3_c3 As Double = Vol3_LinearRegressionResults.Parameters("x3").Value


            Dim myobject(8) As Double
            myobject(0) = Vol1_c0
            myobject(1) = Vol2_c0
            myobject(2) = Vol2_c1
            myobject(3) = Vol2_c2
            myobject(4) = Vol2_c3
            myobject(5) = Vol3_c0
            myobject(6) = Vol3_c1
            myobject(7) = Vol3_c2
            myobject(8) = Vol3_c3

            Return myobject

        End Function

        ''' <summary>
        ''' Knots are (tenor, spot yield) pairs, and the tenors must strictly increase for each
        ''' interval to be well defined. N+1 knots give N polynomial pieces. Row 0 of the output
        ''' holds headers, and row i+1 describes the interval [Tenor(i), Tenor(i+1)].
        ''' </summary>
        Public Shared Function sInterestRatesCubicSpline_FIT(ByVal BootstrappedSpotYieldVector() As Double, ByVal TenorVector() As Double) As Object

            Dim Tenor() As Double = TenorVector
            Dim SpotYield() As Double = BootstrappedSpotYieldVector
            Dim cs As New CubicSpline(Tenor, SpotYield)

            Dim N As Integer = UBound(Tenor, 1)
            Dim i As Integer
            Dim j As Integer


            ' The table is (N+1) x 6: interval bounds followed by the four cubic coefficients in
            ' ascending powers of time. sInterestRatesCubicSpline_SpotYield reads these same
            ' columns.
            Dim CubicSplineFittedParameters(N, 6 - 1) As Object
            CubicSplineFittedParameters(0, 0) = "Time Interval - Lower Bound"
            CubicSplineFittedParameters(0, 1) = "Time Interval - Upper Bound"
            CubicSplineFittedParameters(0, 2) = "Constant"
            CubicSplineFittedParameters(0, 3) = "Time"
            CubicSplineFittedParameters(0, 4) = "Time^2"
            CubicSplineFittedParameters(0, 5) = "Time^3"

            For i = 0 To N - 1
                ' The interval is found by probing at the midpoint of Tenor(i) and Tenor(i+1), so
                ' this returns the polynomial for [Tenor(i), Tenor(i+1)].
                Dim p As PolynomialBase = cs.GetIntervalPolynomial((Tenor(i) + Tenor(i + 1)) / 2)
                Dim P_Params As Array = p.Parameters.ToArray

                CubicSplineFittedParameters(i + 1, 0) = Tenor(i)
                CubicSplineFittedParameters(i + 1, 1) = Tenor(i + 1)
                ' The four coefficients go into columns 2 to 5, so coefficient j-1 multiplies
                ' Time^(j-1).
                For j = 1 To 4
                    CubicSplineFittedParameters(i + 1, j + 1) = P_Params(j - 1)
                Next

            Next

            Return CubicSplineFittedParameters

        End Function


        ''' <summary>
        ''' Takes the table from sInterestRatesCubicSpline_FIT and evaluates the cubic for the
        ''' interval that contains TimeToMaturity. Every row is scanned, and the last matching row
        ''' wins. With knots 1, 2 and 5, a maturity of 2 matches rows 1 and 2, and row 2 is used.
        ''' </summary>
        Public Shared Function sInterestRatesCubicSpline_SpotYield(ByVal TimeToMaturity As Double, ByVal CubicSplineFittedParameters(,) As Object) As Double


            Dim Row As Integer = -1 'num row in Fit Array corresponding to TimeToMaturity
            Dim N As Integer = UBound(CubicSplineFittedParameters, 1) 'num rows in Fit Array
            Dim i As Integer
            Dim ERR As Boolean

            ' The header row holds text, and comparing it with a number throws; the empty Catch
            ' lets that row fall through without matching.
            For i = 0 To N
                Try
                    ERR = CubicSplineFittedParameters(i, 0) <= TimeToMaturity And TimeToMaturity <= CubicSplineFittedParameters(i, 1)
                    If ERR = True Then Row = i

                Catch ex As Exception

                End Try
            Next

            ERR = Row = -1
            ' A maturity outside every fitted interval gets the yield at the nearest end knot,
            ' so the curve is extrapolated flat on both sides.
            If ERR Then
                If TimeToMaturity < CubicSplineFittedParameters(1, 0) Then
                    Row = 1
                    TimeToMaturity = CubicSplineFittedParameters(1, 0)
                Else
                    Row = N
                    TimeToMaturity = CubicSplineFittedParameters(N, 1)
                End If
            End If

            Dim Output As Double

            ' The cubic is evaluated at absolute maturity. For example, coefficients 0.01, 0.002,
            ' 0, 0 at t=3 give 0.01 + 0.006 = 0.016.
            Output = CubicSplineFittedParameters(Row, 2) + CubicSplineFittedParameters(Row, 3) * TimeToMaturity + CubicSplineFittedParameters(Row, 4) * TimeToMaturity ^ 2 + CubicSplineFittedParameters(Row, 5) * TimeToMaturity ^ 3

            Return Output

        End Function

        Public Shared Function sInterestRatesCubicSpline_PriceZeroCouponBond(ByVal TimeToMaturity As Double, ByVal CubicSplineFittedParameters(,) As Object) As Double

            Dim Output As Double

            Dim SpotYield As Double = sInterestRatesCubicSpline_SpotYield(TimeToMaturity, CubicSplineFittedParameters)
            ' Discounts with continuous compounding: a yield of 0.05 over 2 years gives Exp(-0.1),
            ' which is about 0.9048.
            Output = Exp(-1 * SpotYield * TimeToMaturity)

            Return Output

        End Function

        ''' <summary>
        ''' Each row is one instrument, and its cash flows line up column by column with the times
        ''' in TimeCashFlows, so both arrays must have the same bounds. The output is a 1D array
        ''' with one present value per row.
        ''' </summary>
        Public Shared Function sInterestRatesCubicSpline_PRICES(ByVal InstrumentCashFlows(,) As Double, ByVal TimeCashFlows(,) As Double, ByVal CubicSplineFittedParameters(,) As Object) As Object

            Dim R As Integer = UBound(InstrumentCashFlows, 1)
            Dim C As Integer = UBound(InstrumentCashFlows, 2)

            Dim Output(R) As Double

            Dim iRow As Integer
            Dim iCol As Integer

            Dim SpotYield As Double
            Dim Price As Double

            For iRow = 0 To R
                Price = 0
                For iCol = 0 To C
                    Dim TimeToMaturity As Double = TimeCashFlows(iRow, iCol)
                    Dim Cashflow As Double = InstrumentCashFlows(iRow, iCol)
                    ' Cells with zero cash flow or a non-positive time are skipped, so rows of
                    ' different lengths can be padded with zeros.
                    If TimeToMaturity > 0 And Cashflow <> 0 Then
                        SpotYield = sInterestRatesCubicSpline_SpotYield(TimeToMaturity, CubicSplineFittedParameters)
                        Price = Price + Cashflow * Exp(-1 * SpotYield * TimeToMaturity)
                    End If
                Next
                Output(iRow) = Price
            Next

            Return Output

        End Function


        ''' <summary>
        '''     sInterestRatesFlatForward_SpotYield
        ''' </summary>
        ''' <history>
        ''' 12/16/2009               Created
        ''' </history>
        Public Shared Function sInterestRatesFlatForward_SpotYield(ByVal TimeToMaturity As Double, ByVal BootstrappedForwardYieldVector() As Double, ByVal TenorVector() As Double) As Double

            ' Forwards are piecewise constant: forward i applies up to TenorVector(i), and the
            ' last forward continues past the final tenor. The spot yield is the time-weighted
            ' average of the forwards over [0, Tau].
            Dim Output As Double
            Dim Tau As Double = TimeToMaturity
            Dim pForwards() As Double = BootstrappedForwardYieldVector
            Dim N As Integer = UBound(pForwards, 1)
            Dim CriticalStep As Integer = -1

            Dim i As Integer

            ' Inside the first period the average is just the first forward, and with a single
            ' forward there is nothing else to average.
            If 0 <= Tau And Tau <= TenorVector(0) Then Return BootstrappedForwardYieldVector(0)
            If N = 0 Then Return BootstrappedForwardYieldVector(0)

            'Calculate critical step. Times are fixed at pNaturalTenor(i+1!) (notice the shift in i)
            'sic : pForwards(0) corresponds to times [pNaturalTenor(0) = 0, pNaturalTenor(1)=0.5]
            'Therefore if pNaturalTenor(i) < Tau <= pNaturalTenor(i+1), Tau has rank i+1 within sNatTenor vector
            'Since sCriticalstep records the rank within the pForwards vector, we have the relation sCriticalstep = i + 1
            For i = 0 To N - 1
                If TenorVector(i) < Tau And Tau <= TenorVector(i + 1) Then CriticalStep = i + 1
            Next

            'Step. sStepMaxTime
            If (Tau >= TenorVector(N)) Then CriticalStep = N

            '   Build the numerator
            Dim Numerator As Double = TenorVector(0) * pForwards(0)
            ' Worked case with tenors 0.5, 1 and 2, forwards 0.02, 0.03 and 0.04, and Tau=1.5.
            ' CriticalStep is 2 and the numerator is 0.01 + 0.015 + 0.02 = 0.045, so the spot
            ' yield is 0.045/1.5 = 0.03.
            For i = 1 To CriticalStep - 1
                Numerator += (TenorVector(i) - TenorVector(i - 1)) * pForwards(i)
            Next
            Numerator += (TimeToMaturity - TenorVector(CriticalStep - 1)) * pForwards(CriticalStep)

            ' Division by TimeToMaturity is reached only for Tau beyond the first tenor, so the
            ' divisor is positive there.
            Output = Numerator / TimeToMaturity

            Return Output

        End Function

        ''' <summary>
        ''' Same continuous discounting as the spline version, but the spot yield comes from the
        ''' flat-forward average.
        ''' </summary>
        Public Shared Function sInterestRatesFlatForward_PriceZeroCouponBond(ByVal TimeToMaturity As Double, ByVal BootstrappedForwardYieldVector() As Double, ByVal TenorVector() As Double) As Double

            Dim Output As Double
            Dim SpotYield As Double = sInterestRatesFlatForward_SpotYield(TimeToMaturity, BootstrappedForwardYieldVector, TenorVector)
            Output = Exp(-1 * SpotYield * TimeToMaturity)

            Return Output

        End Function

        ''' <summary>
        ''' Mirrors sInterestRatesCubicSpline_PRICES but takes forwards and tenors instead of a
        ''' spline table. The same skipping rules and row-per-instrument layout apply.
        ''' </summary>
        Public Shared Function sInterestRatesFlatForward_PRICES(ByVal InstrumentCashFlows(,) As Double, ByVal TimeCashFlows(,) As Double, ByVal BootstrappedForwardYieldVector() As Double, ByVal TenorVector() As Double) As Object

            Dim R As Integer = UBound(InstrumentCashFlows, 1)
            Dim C As Integer = UBound(InstrumentCashFlows, 2)

            Dim Output(R) As Double

            Dim iRow As Integer
            Dim iCol As Integer

            Dim SpotYield As Double
            Dim Price As Double

            For iRow = 0 To R
                Price = 0
                For iCol = 0 To C
                    Dim TimeToMaturity As Double = TimeCashFlows(iRow, iCol)
                    Dim Cashflow As Double = InstrumentCashFlows(iRow, iCol)
                    If TimeToMaturity > 0 And Cashflow <> 0 Then
                        SpotYield = sInterestRatesFlatForward_SpotYield(TimeToMaturity, BootstrappedForwardYieldVector, TenorVector)
                        Price = Price + Cashflow * Exp(-1 * SpotYield * TimeToMaturity)
                    End If
                Next
                Output(iRow) = Price
            Next

            Return Output

        End Function

        ''' <summary>
        ''' Builds cumulative returns from forwards and divides back by time. This is the inverse of
        ''' sInterestRatesConvert_SpotToForward when the same tenors and compounding flag are used.
        ''' The compounding flag defaults to continuous.
        ''' </summary>
        Public Shared Function sInterestRatesConvert_ForwardToSpot(ByVal ForwardYieldVector() As Double, _
                                                                   Optional ByVal TenorVector As Object = sMissing, _
                                                                   Optional ByVal ContinuousCompoundedReturns As Object = sMissing) As Object

            '***************************************************************************************************************************
            If sIsMissing(ContinuousCompoundedReturns) Then ContinuousCompoundedReturns = True

            'Excel arrays and input handling
            Dim fwdrate() As Double = ForwardYieldVector
            Dim n As Integer = UBound(fwdrate, 1)

            'initialize output
            Dim i As Integer

            ' A single rate is returned unchanged, because the spot and forward rates over the
            ' first period are the same.
            If n = 0 Then Return fwdrate

            '*************************************************************************************
            'convert Tenor from matrix (Excel) to vector (SAFE)
            'conversion from Excel if Tenor is a missing argument
            Dim Tenor(n) As Double
            ' When no tenor is given, rate i is placed at time i+1, giving tenors 1, 2, 3 and so
            ' on.
            If sIsMissing(TenorVector) Then
                For i = 0 To n
                    Tenor(i) = i + 1
                Next i

            Else
                'conversion from DatesVector if Tenor is defined as a vector of dates
                Try
                    ' Three input shapes are accepted: a 2D range of values, a 2D array of
                    ' doubles, or a single scalar in the first slot. The converted array replaces
                    ' Tenor, so its length comes from the input.
                    Tenor = SAFEExtreme.xFromObject2dToDouble1d(TenorVector)
                Catch ex As Exception
                    Try
                        Tenor = SAFEExtreme.xFromDouble2dTo1d(TenorVector)
                    Catch
                        Tenor(0) = TenorVector
                    End Try
                End Try

            End If
            '**************************************************************************************

            Dim spotrate(n) As Double
            ' The flag is converted to Boolean, so TRUE or any nonzero number takes the
            ' continuous branch, and FALSE or 0 selects annual compounding.
            If CBool(ContinuousCompoundedReturns) Then

                ' Continuous compounding: forwards 0.02 and 0.04 at tenors 1 and 2 give a
                ' cumulative 0.02 + 0.04 = 0.06. Dividing by 2 gives a spot yield of 0.03.
                spotrate(0) = fwdrate(0)

                Dim CumulativeReturn As Double
                CumulativeReturn = fwdrate(0) * Tenor(0)

                For i = 1 To n

                    CumulativeReturn += fwdrate(i) * (Tenor(i) - Tenor(i - 1))

                    spotrate(i) = CumulativeReturn / Tenor(i)

                Next


            Else

                spotrate(0) = fwdrate(0)

                Dim CumulativeReturn As Double
                ' Annual compounding multiplies growth factors. For the same inputs, 1.02 * 1.04 =
                ' 1.0608, and 1.0608^(1/2) - 1 is about 0.02995.
                CumulativeReturn = (1 + fwdrate(0)) ^ Tenor(0)

                For i = 1 To n

                    CumulativeReturn *= (1 + fwdrate(i)) ^ (Tenor(i) - Tenor(i - 1))

                    spotrate(i) = CumulativeReturn ^ (1 / Tenor(i)) - 1

                Next

            End If

            Return spotrate


        End Function

        ''' <summary>
        ''' Recovers each period's forward from adjacent spot yields. Tenors must strictly increase,
        ''' because their differences are divisors. The defaults and the tenor handling match
        ''' sInterestRatesConvert_ForwardToSpot.
        ''' </summary>
        Public Shared Function sInterestRatesConvert_SpotToForward(ByVal SpotYieldVector() As Double, _
                                                                 Optional ByVal TenorVector As Object = sMissing, _
                                                                 Optional ByVal ContinuousCompoundedReturns As Object = sMissing) As Object

            '***************************************************************************************************************************
            If sIsMissing(ContinuousCompoundedReturns) Then ContinuousCompoundedReturns = True

            'Excel arrays and input handling
            Dim sprate() As Double = SpotYieldVector
            Dim n As Integer = UBound(sprate, 1)

            'initialize output
            Dim i As Integer

            If n = 0 Then Return sprate

            '*************************************************************************************
            'convert Tenor from matrix (Excel) to vector (SAFE)
            'conversion from Excel if Tenor is a missing argument
            Dim Tenor(n) As Double
            If sIsMissing(TenorVector) Then
                For i = 0 To n
                    Tenor(i) = i + 1
                Next i

            Else
                'conversion from DatesVector if Tenor is defined as a vector of dates
                Try
                    Tenor = SAFEExtreme.xFromObject2dToDouble1d(TenorVector)
                Catch ex As Exception
                    Try
                        Tenor = SAFEExtreme.xFromDouble2dTo1d(TenorVector)
                    Catch
                        Tenor(0) = TenorVector
                    End Try
                End Try

            End If
            '**************************************************************************************

            Dim fwdrate(n) As Double
            ' As in ForwardToSpot, TRUE or any nonzero number takes the continuous branch.
            If CBool(ContinuousCompoundedReturns) Then

                fwdrate(0) = sprate(0)

                For i = 1 To n

                    ' Continuous case: spots 0.02 and 0.03 at tenors 1 and 2 give (0.06 - 0.02) /
                    ' 1 = 0.04.
                    fwdrate(i) = ((sprate(i) * Tenor(i) - sprate(i - 1) * Tenor(i - 1)) / (Tenor(i) - Tenor(i - 1)))
                Next


                Return fwdrate

            Else

                fwdrate(0) = sprate(0)

                For i = 1 To n
                    ' Annual case: spots 0.02 and 0.03 at tenors 1 and 2 give 1.03^2 / 1.02 - 1 =
                    ' 1.0609 / 1.02 - 1, which is about 0.0401.
                    fwdrate(i) = ((1 + sprate(i)) ^ Tenor(i) / (1 + sprate(i - 1)) ^ Tenor(i - 1)) ^ (1 / (Tenor(i) - Tenor(i - 1))) - 1
                Next
                Return fwdrate

            End If

        End Function

    End Class

End Class
