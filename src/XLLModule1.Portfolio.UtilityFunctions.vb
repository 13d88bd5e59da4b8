' Excel worksheet functions that score a wealth or return figure under several utility shapes
' built around a target, and compute mean-variance portfolio weights. Each utility function first
' splits on whether the input is at or above the target or below it. It then branches on a
' case-insensitive mode string: "wealth" returns u(W), "return" returns a scalar from a related
' formula, and "wealthfullreport" returns a 7-by-2 array of labels and values for u, its first two
' derivatives, absolute and relative risk aversion, and their derivatives. No state is shared
' between calls, so the functions can be evaluated in any order. The Markowitz function either
' solves the short-sales problem in closed form from the inverse covariance matrix or passes a
' long-only problem to the Extreme.Mathematics QuadraticProgram, then converts the weight vector
' into a one-dimensional array.
Imports System.Drawing.Color
Imports System.Math
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Core
Imports System.IO
Imports Extreme.Mathematics
Imports Extreme.Mathematics.Optimization


Partial Public Class XLLModule1
    Inherits AddinExpress.MSO.ADXXLLModule

    Partial Friend Class XLLContainer









#Region "Portfolio"


        ''' <summary>
        ''' Utility equals the input at or above the target and is reduced below it by a quadratic
        ''' penalty of q/2 times the squared shortfall, so q sets how fast utility falls as the
        ''' input drops under T. Mode matching goes through LCase, so "Wealth" and "WEALTH" behave
        ''' like "wealth".
        ''' </summary>
        Public Shared Function sPortfolio_UtilityFunction_QuadraticKinkedDownside(ByVal WealthOrReturnValue As Double, ByVal WealthOrReturnOrWealthFullReportString As String, ByVal TargetWealthOrReturnValue As Double, ByVal q As Double) As Object
            Dim dblTargetWealth As Double
            Dim dblq As Double
            Dim dblWealthForReturn As Double
            Dim dblWealth As Double
            Dim dblReturn As Double
            Dim dblUtility As Double


            dblWealthForReturn = 0
            dblReturn = 0
            dblUtility = 0


            ' The target is used as a wealth level in the wealth modes and as a return level in
            ' "return" mode, with no conversion between the two.
            dblTargetWealth = TargetWealthOrReturnValue 'the target level of return
            dblq = q

            ' An input exactly at the target takes this branch, so W = T reports the unpenalised
            ' values. If either number is NaN, neither this test nor the one below succeeds and
            ' the function falls through to return 0.
            If WealthOrReturnValue >= TargetWealthOrReturnValue Then
                ' This test runs before the report block so that dblUtility is already filled when
                ' "wealthfullreport" reaches that block; moving the report block above it would
                ' report u(W) = 0.
                If LCase(WealthOrReturnOrWealthFullReportString) = "wealth" Or LCase(WealthOrReturnOrWealthFullReportString) = "wealthfullreport" Then
                    dblWealthForReturn = WealthOrReturnValue
                    dblUtility = dblWealthForReturn
                End If
                ' Above the target, return mode hands back R unchanged and exits at once, skipping
                ' the report block.
                If LCase(WealthOrReturnOrWealthFullReportString) = "return" Then
                    dblReturn = WealthOrReturnValue
                    sPortfolio_UtilityFunction_QuadraticKinkedDownside = dblReturn
                    Exit Function
                End If
                If LCase(WealthOrReturnOrWealthFullReportString) = "wealthfullreport" Then
                    ' VB array bounds are upper indices, so (6, 1) gives 7 rows by 2 columns, with
                    ' labels in column 0 and values in column 1.
                    Dim excUtilFuncReport(6, 1) As Object
                    excUtilFuncReport(0, 0) = "u(W)="
                    excUtilFuncReport(0, 1) = dblUtility
                    excUtilFuncReport(1, 0) = "u'(W)="
                    ' Above the target u is the identity, so the slope is 1 and every curvature
                    ' and risk-aversion entry is 0.
                    excUtilFuncReport(1, 1) = 1
                    excUtilFuncReport(2, 0) = "u''(W)="
                    excUtilFuncReport(2, 1) = 0
                    excUtilFuncReport(3, 0) = "ARA(W)="
                    excUtilFuncReport(3, 1) = 0
                    excUtilFuncReport(4, 0) = "ARA'(W)="
                    excUtilFuncReport(4, 1) = 0
                    excUtilFuncReport(5, 0) = "RRA(W)="
                    excUtilFuncReport(5, 1) = 0
                    excUtilFuncReport(6, 0) = "RRA'(W)="
                    excUtilFuncReport(6, 1) = 0

                    Return excUtilFuncReport
                End If
            End If

            If WealthOrReturnValue < TargetWealthOrReturnValue Then
                If LCase(WealthOrReturnOrWealthFullReportString) = "wealth" Or LCase(WealthOrReturnOrWealthFullReportString) = "wealthfullreport" Then
                    dblWealthForReturn = WealthOrReturnValue
                    ' Worked example: T = 100, q = 0.01, W = 90 gives a shortfall of 10 and a
                    ' penalty of 0.5 * 100 * 0.01 = 0.5, so u = 89.5.
                    dblUtility = -1 / 2 * (dblTargetWealth - dblWealthForReturn) ^ 2 * dblq + dblWealthForReturn
                End If
                If LCase(WealthOrReturnOrWealthFullReportString) = "return" Then
                    dblReturn = WealthOrReturnValue
                    Dim dblTargetReturn As Double = dblTargetWealth
                    ' Written in terms of R - T, this is the wealth-mode formula applied to R plus
                    ' the constant q/2 * T^2. Example: T = 0.05, q = 2, R = 0.02 gives -0.0009 +
                    ' 0.0025 + 0.02 = 0.0216.
                    Dim dblUtilityForReturn As Double = -1 / 2 * (dblReturn - dblTargetReturn) ^ 2 * dblq + 1 / 2 * dblq * (dblTargetReturn) ^ 2 + dblReturn
                    sPortfolio_UtilityFunction_QuadraticKinkedDownside = dblUtilityForReturn
                    Exit Function
                End If
                If LCase(WealthOrReturnOrWealthFullReportString) = "wealthfullreport" Then
                    Dim excUtilFuncReport(6, 1) As Object
                    excUtilFuncReport(0, 0) = "u(W)="
                    excUtilFuncReport(0, 1) = dblUtility
                    excUtilFuncReport(1, 0) = "u'(W)="
                    ' The slope is q times the shortfall plus 1, so it grows as W falls further
                    ' below T; in the example above it is 0.01 * 10 + 1 = 1.1.
                    excUtilFuncReport(1, 1) = (dblTargetWealth - dblWealthForReturn) * dblq + 1
                    excUtilFuncReport(2, 0) = "u''(W)="
                    excUtilFuncReport(2, 1) = -dblq
                    excUtilFuncReport(3, 0) = "ARA(W)="
                    ' ARA is -u''/u' = q / u'; the example gives 0.01 / 1.1, about 0.00909, and
                    ' ARA' follows from the quotient rule as q^2 / u'^2.
                    excUtilFuncReport(3, 1) = dblq / ((dblTargetWealth - dblWealthForReturn) * dblq + 1)
                    excUtilFuncReport(4, 0) = "ARA'(W)="
                    excUtilFuncReport(4, 1) = (dblq ^ 2) / ((dblTargetWealth - dblWealthForReturn) * dblq + 1) ^ 2
                    excUtilFuncReport(5, 0) = "RRA(W)="
                    ' RRA is W times ARA, about 0.818 at W = 90 in the example.
                    excUtilFuncReport(5, 1) = dblq * dblWealthForReturn / ((dblTargetWealth - dblWealthForReturn) * dblq + 1)
                    excUtilFuncReport(6, 0) = "RRA'(W)="
                    ' RRA' applies the product rule to W * ARA: W times ARA' plus ARA.
                    excUtilFuncReport(6, 1) = (dblq ^ 2) * dblWealthForReturn / ((dblTargetWealth - dblWealthForReturn) * dblq + 1) ^ 2 + dblq / ((dblTargetWealth - dblWealthForReturn) * dblq + 1)

                    Return excUtilFuncReport
                End If
            End If


            ' Reached by "wealth" mode. Any unrecognised mode string or a NaN input also lands
            ' here with the initial value 0, because none of the blocks above set dblUtility in
            ' those cases.
            Return dblUtility
        End Function

        ''' <summary>
        ''' Same layout as the quadratic version, but the penalty below the target is linear, l
        ''' times the shortfall, which gives a kink with slope 1 above T and 1 + l below it.
        ''' </summary>
        Public Shared Function sPortfolio_UtilityFunction_LinearKinkedDownside(ByVal WealthOrReturnValue As Double, ByVal WealthOrReturnOrWealthFullReportString As String, ByVal TargetWealthOrReturnValue As Double, ByVal l As Double) As Object
            Dim dblTargetWealth As Double
            Dim dbll As Double
            Dim dblWealthForReturn As Double
            Dim dblWealth As Double
            Dim dblReturn As Double
            Dim dblUtility As Double

            dblWealthForReturn = 0
            dblReturn = 0
            dblUtility = 0


            dblTargetWealth = TargetWealthOrReturnValue 'the target level of return
            dbll = l

            If WealthOrReturnValue >= TargetWealthOrReturnValue Then
                If LCase(WealthOrReturnOrWealthFullReportString) = "wealth" Or LCase(WealthOrReturnOrWealthFullReportString) = "wealthfullreport" Then
                    dblWealthForReturn = WealthOrReturnValue
                    dblUtility = dblWealthForReturn
                End If
                If LCase(WealthOrReturnOrWealthFullReportString) = "return" Then
                    dblReturn = WealthOrReturnValue
                    sPortfolio_UtilityFunction_LinearKinkedDownside = dblReturn
                    Exit Function
                End If
                If LCase(WealthOrReturnOrWealthFullReportString) = "wealthfullreport" Then
                    Dim excUtilFuncReport(6, 1) As Object
                    excUtilFuncReport(0, 0) = "u(W)="
                    excUtilFuncReport(0, 1) = dblUtility
                    excUtilFuncReport(1, 0) = "u'(W)="
                    excUtilFuncReport(1, 1) = 1
                    excUtilFuncReport(2, 0) = "u''(W)="
                    excUtilFuncReport(2, 1) = 0
                    excUtilFuncReport(3, 0) = "ARA(W)="
                    excUtilFuncReport(3, 1) = 0
                    excUtilFuncReport(4, 0) = "ARA'(W)="
                    excUtilFuncReport(4, 1) = 0
                    excUtilFuncReport(5, 0) = "RRA(W)="
                    excUtilFuncReport(5, 1) = 0
                    excUtilFuncReport(6, 0) = "RRA'(W)="
                    excUtilFuncReport(6, 1) = 0

                    Return excUtilFuncReport
                End If

            End If

            If WealthOrReturnValue < TargetWealthOrReturnValue Then
                If LCase(WealthOrReturnOrWealthFullReportString) = "wealth" Or LCase(WealthOrReturnOrWealthFullReportString) = "wealthfullreport" Then
                    dblWealthForReturn = WealthOrReturnValue
                    ' Example: T = 100, l = 2, W = 90 gives -(10)(2) + 90 = 70.
                    dblUtility = -(dblTargetWealth - dblWealthForReturn) * dbll + dblWealthForReturn
                End If
                If LCase(WealthOrReturnOrWealthFullReportString) = "return" Then
                    dblReturn = WealthOrReturnValue
                    Dim dblTargetReturn As Double = dblTargetWealth
                    ' This is the wealth formula applied to R plus the constant l * T, which
                    ' reduces to R * (1 + l). Example: T = 0.05, l = 2, R = 0.02 gives -0.06 + 0.1
                    ' + 0.02 = 0.06.
                    Dim dblUtilityForReturn As Double = (dblReturn - dblTargetReturn) * dbll + dbll * dblTargetReturn + dblReturn
                    sPortfolio_UtilityFunction_LinearKinkedDownside = dblUtilityForReturn
                    Exit Function
                End If
                If LCase(WealthOrReturnOrWealthFullReportString) = "wealthfullreport" Then
                    Dim excUtilFuncReport(6, 1) As Object
                    excUtilFuncReport(0, 0) = "u(W)="
                    excUtilFuncReport(0, 1) = dblUtility
                    excUtilFuncReport(1, 0) = "u'(W)="
                    ' The function is linear on each side of the kink, so the slope is the
                    ' constant 1 + l (3 in the example) and all curvature and risk-aversion
                    ' entries are 0.
                    excUtilFuncReport(1, 1) = dbll + 1
                    excUtilFuncReport(2, 0) = "u''(W)="
                    excUtilFuncReport(2, 1) = 0
                    excUtilFuncReport(3, 0) = "ARA(W)="
                    excUtilFuncReport(3, 1) = 0
                    excUtilFuncReport(4, 0) = "ARA'(W)="
                    excUtilFuncReport(4, 1) = 0
                    excUtilFuncReport(5, 0) = "RRA(W)="
                    excUtilFuncReport(5, 1) = 0
                    excUtilFuncReport(6, 0) = "RRA'(W)="
                    excUtilFuncReport(6, 1) = 0

                    Return excUtilFuncReport
                End If
            End If


            Return dblUtility
        End Function
        ''' <summary>
        ''' Applies both penalties below the target: q/2 times the squared shortfall plus l times
        ''' the shortfall. With l = 0 it reproduces the quadratic version, and with q = 0 it
        ''' reproduces the linear one, report entries included.
        ''' </summary>
        Public Shared Function sPortfolio_UtilityFunction_MixedQuadraticAndLinearKinkedDownside(ByVal WealthOrReturnValue As Double, ByVal WealthOrReturnOrWealthFullReportString As String, ByVal TargetWealthOrReturnValue As Double, ByVal q As Double, ByVal l As Double) As Object
            Dim dblTargetWealth As Double
            Dim dbll As Double
            Dim dblq As Double
            Dim dblWealthForReturn As Double
            Dim dblWealth As Double
            Dim dblReturn As Double
            Dim dblUtility As Double

            dblWealthForReturn = 0
            dblReturn = 0
            dblUtility = 0


            dblTargetWealth = TargetWealthOrReturnValue 'the target level of return
            dbll = l
            dblq = q

            If WealthOrReturnValue >= TargetWealthOrReturnValue Then
                If LCase(WealthOrReturnOrWealthFullReportString) = "wealth" Or LCase(WealthOrReturnOrWealthFullReportString) = "wealthfullreport" Then
                    dblWealthForReturn = WealthOrReturnValue
                    dblUtility = dblWealthForReturn
                End If
                If LCase(WealthOrReturnOrWealthFullReportString) = "return" Then
                    dblReturn = WealthOrReturnValue
                    sPortfolio_UtilityFunction_MixedQuadraticAndLinearKinkedDownside = dblReturn
                    Exit Function
                End If
                If LCase(WealthOrReturnOrWealthFullReportString) = "wealthfullreport" Then
                    Dim excUtilFuncReport(6, 1) As Object
                    excUtilFuncReport(0, 0) = "u(W)="
                    excUtilFuncReport(0, 1) = dblUtility
                    excUtilFuncReport(1, 0) = "u'(W)="
                    excUtilFuncReport(1, 1) = 1
                    excUtilFuncReport(2, 0) = "u''(W)="
                    excUtilFuncReport(2, 1) = 0
                    excUtilFuncReport(3, 0) = "ARA(W)="
                    excUtilFuncReport(3, 1) = 0
                    excUtilFuncReport(4, 0) = "ARA'(W)="
                    excUtilFuncReport(4, 1) = 0
                    excUtilFuncReport(5, 0) = "RRA(W)="
                    excUtilFuncReport(5, 1) = 0
                    excUtilFuncReport(6, 0) = "RRA'(W)="
                    excUtilFuncReport(6, 1) = 0

                    Return excUtilFuncReport
                End If
            End If

            If WealthOrReturnValue < TargetWealthOrReturnValue Then
                If LCase(WealthOrReturnOrWealthFullReportString) = "wealth" Or LCase(WealthOrReturnOrWealthFullReportString) = "wealthfullreport" Then
                    dblWealthForReturn = WealthOrReturnValue
                    ' Example: T = 100, q = 0.01, l = 0.5, W = 90 gives -0.5 - 5 + 90 = 84.5.
                    dblUtility = -1 / 2 * (dblTargetWealth - dblWealthForReturn) ^ 2 * dblq - (dblTargetWealth - dblWealthForReturn) * dbll + dblWealthForReturn
                End If
                If LCase(WealthOrReturnOrWealthFullReportString) = "return" Then
                    dblReturn = WealthOrReturnValue
                    Dim dblTargetReturn As Double = dblTargetWealth
                    ' Again this is the wealth formula applied to R plus a constant, here q/2 *
                    ' T^2 + l * T; the term (R - T) * l equals the -(T - W) * l of the wealth
                    ' branch.
                    Dim dblUtilityForReturn As Double = -1 / 2 * (dblReturn - dblTargetReturn) ^ 2 * dblq + 1 / 2 * dblq * (dblTargetReturn) ^ 2 + (dblReturn - dblTargetReturn) * dbll + dbll * dblTargetReturn + dblReturn
                    sPortfolio_UtilityFunction_MixedQuadraticAndLinearKinkedDownside = dblUtilityForReturn
                    Exit Function
                End If
                If LCase(WealthOrReturnOrWealthFullReportString) = "wealthfullreport" Then
                    Dim excUtilFuncReport(6, 1) As Object
                    excUtilFuncReport(0, 0) = "u(W)="
                    excUtilFuncReport(0, 1) = dblUtility
                    excUtilFuncReport(1, 0) = "u'(W)="
                    ' The slope is q times the shortfall plus l plus 1, which is 1.6 in the
                    ' example; the same expression is the denominator of every ARA and RRA entry
                    ' below.
                    excUtilFuncReport(1, 1) = (dblTargetWealth - dblWealthForReturn) * dblq + dbll + 1
                    excUtilFuncReport(2, 0) = "u''(W)="
                    excUtilFuncReport(2, 1) = -dblq
                    excUtilFuncReport(3, 0) = "ARA(W)="
                    ' ARA = -u''/u' = q / u', which is 0.01 / 1.6 = 0.00625 in the example.
                    excUtilFuncReport(3, 1) = dblq / ((dblTargetWealth - dblWealthForReturn) * dblq + dbll + 1)
                    excUtilFuncReport(4, 0) = "ARA'(W)="
                    excUtilFuncReport(4, 1) = (dblq ^ 2) / ((dblTargetWealth - dblWealthForReturn) * dblq + dbll + 1) ^ 2
                    excUtilFuncReport(5, 0) = "RRA(W)="
                    excUtilFuncReport(5, 1) = dblq * dblWealthForReturn / ((dblTargetWealth - dblWealthForReturn) * dblq + dbll + 1)
                    excUtilFuncReport(6, 0) = "RRA'(W)="
                    excUtilFuncReport(6, 1) = (dblq ^ 2) * dblWealthForReturn / ((dblTargetWealth - dblWealthForReturn) * dblq + dbll + 1) ^ 2 + dblq / ((dblTargetWealth - dblWealthForReturn) * dblq + dbll + 1)

                    Return excUtilFuncReport
                End If
            End If


            Return dblUtility
        End Function

        ''' <summary>
        ''' Power utility W^(1-p)/(1-p), with slope W^-p on both sides, plus a linear penalty of
        ''' LinearConstant times the shortfall below the target. Zero or negative wealth gives NaN
        ''' or infinite results for non-integer powers.
        ''' </summary>
        Public Shared Function sPortfolio_UtilityFunction_PowerLinearKinkedDownside(ByVal WealthOrReturnValue As Double, ByVal WealthOrReturnOrWealthFullReportString As String, ByVal TargetWealthOrReturnValue As Double, ByVal PowerConstant As Double, ByVal LinearConstant As Double) As Object
            Dim dblTargetWealth As Double
            Dim dblPowerConstant As Double
            Dim dblLinearConstant As Double
            Dim dblWealthForReturn As Double
            Dim dblWealth As Double
            Dim dblReturn As Double
            Dim dblUtility As Double

            dblWealthForReturn = 0
            dblReturn = 0
            dblUtility = 0


            dblTargetWealth = TargetWealthOrReturnValue 'the target level of return
            dblLinearConstant = LinearConstant
            dblPowerConstant = PowerConstant

            ' Unlike the kinked quadratic and linear shapes, the upper branch here is itself
            ' curved, so the report has non-zero curvature on both sides of the target.
            If WealthOrReturnValue >= TargetWealthOrReturnValue Then
                If LCase(WealthOrReturnOrWealthFullReportString) = "wealth" Or LCase(WealthOrReturnOrWealthFullReportString) = "wealthfullreport" Then
                    dblWealthForReturn = WealthOrReturnValue
                    ' Exponentiation binds before the unary minus, so this is -(W^(1-p))/(p-1).
                    ' Example: p = 2, W = 100 gives -0.01. With p = 1 the denominator is 0, so the
                    ' result is infinite or NaN rather than a logarithm.
                    dblUtility = -dblWealthForReturn ^ (-dblPowerConstant + 1) / (dblPowerConstant - 1)
                End If
                If LCase(WealthOrReturnOrWealthFullReportString) = "return" Then
                    dblReturn = WealthOrReturnValue
                    ' Return mode treats R + 1 as wealth and adds 1/(p-1) so that R = 0 scores
                    ' exactly 0. For p = 2 and R = 0.1 this is -1/1.1 + 1, about 0.0909.
                    sPortfolio_UtilityFunction_PowerLinearKinkedDownside = -(dblReturn + 1) ^ (-dblPowerConstant + 1) / (dblPowerConstant - 1) + 1 / (dblPowerConstant - 1)
                    Exit Function
                End If
                If LCase(WealthOrReturnOrWealthFullReportString) = "wealthfullreport" Then
                    Dim excUtilFuncReport(6, 1) As Object
                    excUtilFuncReport(0, 0) = "u(W)="
                    excUtilFuncReport(0, 1) = dblUtility
                    excUtilFuncReport(1, 0) = "u'(W)="
                    excUtilFuncReport(1, 1) = dblWealthForReturn ^ -dblPowerConstant
                    excUtilFuncReport(2, 0) = "u''(W)="
                    excUtilFuncReport(2, 1) = -dblPowerConstant * dblWealthForReturn ^ (-dblPowerConstant - 1)
                    excUtilFuncReport(3, 0) = "ARA(W)="
                    ' Constant relative risk aversion: ARA is p / W (0.02 at p = 2, W = 100), its
                    ' derivative is -p / W^2, and RRA is p with a zero derivative.
                    excUtilFuncReport(3, 1) = dblPowerConstant / dblWealthForReturn
                    excUtilFuncReport(4, 0) = "ARA'(W)="
                    excUtilFuncReport(4, 1) = -dblPowerConstant / (dblWealthForReturn ^ 2)
                    excUtilFuncReport(5, 0) = "RRA(W)="
                    excUtilFuncReport(5, 1) = dblPowerConstant
                    excUtilFuncReport(6, 0) = "RRA'(W)="
                    excUtilFuncReport(6, 1) = 0

                    Return excUtilFuncReport
                End If
            End If

            If WealthOrReturnValue < TargetWealthOrReturnValue Then
                If LCase(WealthOrReturnOrWealthFullReportString) = "wealth" Or LCase(WealthOrReturnOrWealthFullReportString) = "wealthfullreport" Then
                    dblWealthForReturn = WealthOrReturnValue
                    ' Example: T = 100, W = 80, p = 2, LinearConstant = 0.5 gives -20 * 0.5 - 1/80
                    ' = -10.0125.
                    dblUtility = -(dblTargetWealth - dblWealthForReturn) * dblLinearConstant - dblWealthForReturn ^ (-dblPowerConstant + 1) / (dblPowerConstant - 1)
                End If
                If LCase(WealthOrReturnOrWealthFullReportString) = "return" Then
                    dblReturn = WealthOrReturnValue
                    Dim dblTargetReturn As Double = dblTargetWealth
                    ' The first two terms reduce to LinearConstant * R, and the rest is the same
                    ' shifted power form used in the return branch above the target.
                    Dim dblUtilityForReturn As Double = (dblReturn - dblTargetReturn) * dblLinearConstant + dblLinearConstant * dblTargetReturn - (dblReturn + 1) ^ (-dblPowerConstant + 1) / (dblPowerConstant - 1) + 1 / (dblPowerConstant - 1)
                    sPortfolio_UtilityFunction_PowerLinearKinkedDownside = dblUtilityForReturn
                    Exit Function
                End If
                If LCase(WealthOrReturnOrWealthFullReportString) = "wealthfullreport" Then
                    Dim excUtilFuncReport(6, 1) As Object
                    excUtilFuncReport(0, 0) = "u(W)="
                    excUtilFuncReport(0, 1) = dblUtility
                    excUtilFuncReport(1, 0) = "u'(W)="
                    ' The linear penalty adds a constant to the slope, which gives 0.5 + 1/6400,
                    ' about 0.50016, in the example; u'' is unchanged from the power part.
                    excUtilFuncReport(1, 1) = dblLinearConstant + dblWealthForReturn ^ -dblPowerConstant
                    excUtilFuncReport(2, 0) = "u''(W)="
                    excUtilFuncReport(2, 1) = -dblPowerConstant * dblWealthForReturn ^ (-dblPowerConstant - 1)
                    excUtilFuncReport(3, 0) = "ARA(W)="
                    ' ARA = -u''/u', the power curvature divided by this larger slope, so a
                    ' positive LinearConstant lowers risk aversion below the target. RRA further
                    ' down is W times this ARA, written as p / ((L + W^-p) * W^p).
                    excUtilFuncReport(3, 1) = (dblPowerConstant * dblWealthForReturn ^ (-dblPowerConstant - 1)) / (dblLinearConstant + 1 / (dblWealthForReturn ^ dblPowerConstant))
                    excUtilFuncReport(4, 0) = "ARA'(W)="
                    ' Quotient rule on -u''/u': the first term is -u'''/u', and the second, once
                    ' its powers of W combine to W^(-2p-2), equals ARA squared.
                    excUtilFuncReport(4, 1) = (-(dblPowerConstant + 1) * dblPowerConstant * dblWealthForReturn ^ (-dblPowerConstant - 2)) / (dblLinearConstant + 1 / (dblWealthForReturn ^ dblPowerConstant)) + dblPowerConstant ^ 2 * dblWealthForReturn ^ (dblPowerConstant - 1) * dblWealthForReturn ^ (-dblPowerConstant - 1) / ((dblLinearConstant + 1 / (dblWealthForReturn ^ dblPowerConstant)) ^ 2 * dblWealthForReturn ^ (2 * dblPowerConstant))
                    excUtilFuncReport(5, 0) = "RRA(W)="
                    excUtilFuncReport(5, 1) = dblPowerConstant / ((dblLinearConstant + 1 / (dblWealthForReturn ^ dblPowerConstant)) * dblWealthForReturn ^ dblPowerConstant)
                    excUtilFuncReport(6, 0) = "RRA'(W)="
                    ' RRA' = ARA + W * ARA'. The first and last terms are W times the two ARA'
                    ' terms, and the middle term is ARA itself.
                    excUtilFuncReport(6, 1) = (-(dblPowerConstant + 1) * dblPowerConstant * dblWealthForReturn * dblWealthForReturn ^ (-dblPowerConstant - 2)) / (dblLinearConstant + 1 / (dblWealthForReturn ^ dblPowerConstant)) + (dblPowerConstant * dblWealthForReturn ^ (-dblPowerConstant - 1)) / (dblLinearConstant + 1 / (dblWealthForReturn ^ dblPowerConstant)) + dblPowerConstant ^ 2 * dblWealthForReturn * dblWealthForReturn ^ (dblPowerConstant - 1) * dblWealthForReturn ^ (-dblPowerConstant - 1) / ((dblLinearConstant + 1 / (dblWealthForReturn ^ dblPowerConstant)) ^ 2 * dblWealthForReturn ^ (2 * dblPowerConstant))

                    Return excUtilFuncReport
                End If
            End If


            Return dblUtility
        End Function

        ''' <summary>
        ''' Gains and losses each have their own multiplier and power. Both modes measure distance
        ''' from T (value minus T for gains, T minus value for losses), and "return" uses the same
        ''' formula as "wealth" with no shift.
        ''' </summary>
        Public Shared Function sPortfolio_UtilityFunction_ProspectTheory(ByVal WealthOrReturnValue As Double, ByVal WealthOrReturnOrWealthFullReportString As String, ByVal TargetWealthOrReturnValue As Double, ByVal MultiplierConstantUpside As Double, ByVal MultiplierConstantDownside As Double, ByVal PowerConstantUpside As Double, ByVal PowerConstantDownside As Double) As Object
            Dim dblTargetWealth As Double
            Dim dblPowerConstantUpside As Double
            Dim dblPowerConstantDownside As Double
            Dim dblMultiplierConstantUpside As Double
            Dim dblMultiplierConstantDownside As Double
            Dim dblWealthForReturn As Double
            Dim dblWealth As Double
            Dim dblReturn As Double
            Dim dblUtility As Double

            dblWealthForReturn = 0
            dblReturn = 0
            dblUtility = 0


            dblTargetWealth = TargetWealthOrReturnValue 'the target level of return
            dblPowerConstantDownside = PowerConstantDownside
            dblMultiplierConstantDownside = MultiplierConstantDownside
            dblPowerConstantUpside = PowerConstantUpside
            dblMultiplierConstantUpside = MultiplierConstantUpside

            ' On the gains side the distance W - T is never negative, so a fractional power stays
            ' real.
            If WealthOrReturnValue >= TargetWealthOrReturnValue Then
                If LCase(WealthOrReturnOrWealthFullReportString) = "wealth" Or LCase(WealthOrReturnOrWealthFullReportString) = "wealthfullreport" Then
                    dblWealthForReturn = WealthOrReturnValue
                    ' Example: T = 100, W = 104, power 0.5, multiplier 1 gives 4^0.5 = 2.
                    dblUtility = ((dblWealthForReturn - dblTargetWealth) ^ (dblPowerConstantUpside)) * dblMultiplierConstantUpside
                End If
                If LCase(WealthOrReturnOrWealthFullReportString) = "return" Then
                    dblReturn = WealthOrReturnValue
                    sPortfolio_UtilityFunction_ProspectTheory = ((dblReturn - dblTargetWealth) ^ (dblPowerConstantUpside)) * dblMultiplierConstantUpside
                    Exit Function
                End If
                If LCase(WealthOrReturnOrWealthFullReportString) = "wealthfullreport" Then
                    Dim excUtilFuncReport(6, 1) As Object
                    excUtilFuncReport(0, 0) = "u(W)="
                    excUtilFuncReport(0, 1) = dblUtility
                    excUtilFuncReport(1, 0) = "u'(W)="
                    ' In the example, u' = 4^(-0.5) * 1 * 0.5 = 0.25. At W = T the base is 0, so
                    ' powers below 1 make u' and u'' infinite.
                    excUtilFuncReport(1, 1) = (dblWealthForReturn - dblTargetWealth) ^ (dblPowerConstantUpside - 1) * dblMultiplierConstantUpside * dblPowerConstantUpside
                    excUtilFuncReport(2, 0) = "u''(W)="
                    excUtilFuncReport(2, 1) = (dblWealthForReturn - dblTargetWealth) ^ (dblPowerConstantUpside - 2) * dblMultiplierConstantUpside * (dblPowerConstantUpside - 1) * dblPowerConstantUpside
                    excUtilFuncReport(3, 0) = "ARA(W)="
                    ' ARA simplifies to (a - 1) / (T - W), where T - W is negative on this side;
                    ' the example gives -0.5 / -4 = 0.125. At W = T this divides by zero, so this
                    ' entry and the RRA entries are non-finite.
                    excUtilFuncReport(3, 1) = (dblPowerConstantUpside - 1) / (dblTargetWealth - dblWealthForReturn)
                    excUtilFuncReport(4, 0) = "ARA'(W)="
                    excUtilFuncReport(4, 1) = (dblPowerConstantUpside - 1) / (dblTargetWealth - dblWealthForReturn) ^ 2
                    excUtilFuncReport(5, 0) = "RRA(W)="
                    excUtilFuncReport(5, 1) = (dblPowerConstantUpside - 1) * dblWealthForReturn / (dblTargetWealth - dblWealthForReturn)
                    excUtilFuncReport(6, 0) = "RRA'(W)="
                    ' RRA' is ARA + W * ARA', from RRA = W * ARA.
                    excUtilFuncReport(6, 1) = (dblPowerConstantUpside - 1) / (dblTargetWealth - dblWealthForReturn) + (dblPowerConstantUpside - 1) * dblWealthForReturn / (dblTargetWealth - dblWealthForReturn) ^ 2

                    Return excUtilFuncReport
                End If
            End If

            If WealthOrReturnValue < TargetWealthOrReturnValue Then
                If LCase(WealthOrReturnOrWealthFullReportString) = "wealth" Or LCase(WealthOrReturnOrWealthFullReportString) = "wealthfullreport" Then
                    dblWealthForReturn = WealthOrReturnValue
                    ' The loss side mirrors the gains side and is scaled by the downside
                    ' multiplier: T = 100, W = 96, power 0.5, multiplier 2 gives -2 * 4^0.5 = -4.
                    dblUtility = -((dblTargetWealth - dblWealthForReturn) ^ (dblPowerConstantDownside)) * dblMultiplierConstantDownside
                End If
                If LCase(WealthOrReturnOrWealthFullReportString) = "return" Then
                    dblReturn = WealthOrReturnValue
                    sPortfolio_UtilityFunction_ProspectTheory = -((dblTargetWealth - dblReturn) ^ (dblPowerConstantDownside)) * dblMultiplierConstantDownside
                    Exit Function
                End If
                If LCase(WealthOrReturnOrWealthFullReportString) = "wealthfullreport" Then
                    Dim excUtilFuncReport(6, 1) As Object
                    excUtilFuncReport(0, 0) = "u(W)="
                    excUtilFuncReport(0, 1) = dblUtility
                    excUtilFuncReport(1, 0) = "u'(W)="
                    ' The slope of the loss branch stays positive: power times multiplier times (T
                    ' - W)^(b - 1), which is 0.5 in the example.
                    excUtilFuncReport(1, 1) = (dblTargetWealth - dblWealthForReturn) ^ (dblPowerConstantDownside - 1) * dblMultiplierConstantDownside * dblPowerConstantDownside
                    excUtilFuncReport(2, 0) = "u''(W)="
                    ' For the same power this curvature has the opposite sign to the gains side,
                    ' so a power below 1 makes the loss branch convex.
                    excUtilFuncReport(2, 1) = -(dblTargetWealth - dblWealthForReturn) ^ (dblPowerConstantDownside - 2) * dblMultiplierConstantDownside * (dblPowerConstantDownside - 1) * dblPowerConstantDownside
                    excUtilFuncReport(3, 0) = "ARA(W)="
                    ' ARA = -u''/u' = (b - 1)/(T - W), which is negative for powers below 1 and is
                    ' -0.5 / 4 = -0.125 in the example.
                    excUtilFuncReport(3, 1) = (dblPowerConstantDownside - 1) / (dblTargetWealth - dblWealthForReturn)
                    excUtilFuncReport(4, 0) = "ARA'(W)="
                    excUtilFuncReport(4, 1) = (dblPowerConstantDownside - 1) / (dblTargetWealth - dblWealthForReturn) ^ 2
                    excUtilFuncReport(5, 0) = "RRA(W)="
                    excUtilFuncReport(5, 1) = (dblPowerConstantDownside - 1) * dblWealthForReturn / (dblTargetWealth - dblWealthForReturn)
                    excUtilFuncReport(6, 0) = "RRA'(W)="
                    excUtilFuncReport(6, 1) = (dblPowerConstantDownside - 1) / (dblTargetWealth - dblWealthForReturn) + (dblPowerConstantDownside - 1) * dblWealthForReturn / (dblTargetWealth - dblWealthForReturn) ^ 2

                    Return excUtilFuncReport
                End If
            End If


            Return dblUtility
        End Function


        ''' <summary>
        ''' Computes weights for the assets in Mean, indexed 0 to UBound(Mean). Covariance is
        ''' expected to be the matching square matrix in the same asset order. The weights are
        ''' returned as a one-dimensional array through SAFEExtreme.xFromVectorTo1d.
        ''' </summary>
        Public Shared Function sPortfolio_Markowitz(ByVal TargetReturn As Double, ByVal Mean As Double(), ByVal Covariance As Double(,), ByVal LongOnly As Boolean) As Object
            Dim intArraySize As Integer

            ' UBound gives the last index, one less than the asset count, which is why every
            ' length below adds 1.
            intArraySize = UBound(Mean)

            Dim SymMatrix As Matrix = Matrix.Create(Covariance)
            ' A zero vector as long as the asset count, used only as the first argument to the
            ' quadratic program.
            Dim Boundary As Vector = Vector.CreateConstant(intArraySize + 1, 0)
            Dim ConstraintMatrix As Matrix
            Dim ConstraintBoundary As Vector
            Dim Solution As Vector

            If LongOnly = False Then
                ' Markowitz Portfolio Optimization with Short Sales
                Dim dblsda As Double
                Dim dblsdb As Double
                Dim dblsdc As Double

                Dim dblsdm As Double
                Dim dblsdl As Double

                Dim sdmeanvect As Vector = Vector.Create(Mean)
                Dim sdunitvect As Vector = Vector.CreateConstant(intArraySize + 1, 1)
                Dim sdinvcovmatr As Matrix

                Dim xGMVP As Vector
                ' The inverse is computed once and reused for all three scalars and for the final
                ' weights; a singular covariance matrix has no inverse.
                sdinvcovmatr = SymMatrix.GetInverse()

                ' Frontier scalars: A = 1'Σ^-1 1, B = μ'Σ^-1 1 and C = μ'Σ^-1 μ, each a dot
                ' product with a vector already multiplied by the inverse.
                dblsda = Vector.DotProduct(sdunitvect, Matrix.Multiply(sdinvcovmatr, sdunitvect))
                dblsdb = Vector.DotProduct(sdmeanvect, Matrix.Multiply(sdinvcovmatr, sdunitvect))
                dblsdc = Vector.DotProduct(sdmeanvect, Matrix.Multiply(sdinvcovmatr, sdmeanvect))


                ' m and l make the weights x = Σ^-1(mμ + l1) sum to 1 and earn exactly
                ' TargetReturn: 1'x = mB + lA and μ'x = mC + lB reduce to those values. AC - B^2
                ' is zero when every mean is equal, and both lines then divide by zero.
                dblsdm = (TargetReturn * dblsda - dblsdb) / (dblsda * dblsdc - dblsdb ^ 2)
                dblsdl = (dblsdc - dblsdb * TargetReturn) / (dblsda * dblsdc - dblsdb ^ 2)


                'SOLUTION!!!
                xGMVP = Matrix.Multiply(sdinvcovmatr, sdmeanvect * dblsdm + dblsdl * sdunitvect)

                ' Example: Σ = identity, μ = (0.1, 0.2), t = 0.15 gives A = 2, B = 0.3, C = 0.05,
                ' m = 0, l = 0.5 and weights (0.5, 0.5). With t = 0.2, m = 10, l = -1 and the
                ' weights are (0, 1). No sign constraint applies here, so weights may be negative.
                Return SAFEExtreme.xFromVectorTo1d(xGMVP)
            ElseIf LongOnly = True Then
                ' Markowitz Portfolio Optimization without Short Sales
                Dim i As Integer
                ' Two constraint rows over all assets: row 0 of ones for the budget and row 1 of
                ' negated means for the return target.
                Dim ConstraintArray(1, intArraySize) As Double

                For i = 0 To intArraySize
                    ConstraintArray(0, i) = 1
                    ConstraintArray(1, i) = -Mean(i)
                Next

                ConstraintMatrix = Matrix.Create(ConstraintArray)
                Dim ConstraintBoundaryArray(1) As Double
                ConstraintBoundaryArray(0) = 1
                ' The target is negated together with the mean row, so row 1 compares -μ'x with
                ' -TargetReturn: the same relation as μ'x against TargetReturn, with any
                ' inequality direction reversed.
                ConstraintBoundaryArray(1) = -TargetReturn
                ConstraintBoundary = Vector.Create(ConstraintBoundaryArray)

                Const boundType As Integer = 1
                Dim QPObject As QuadraticProgram = New QuadraticProgram(Boundary, SymMatrix, ConstraintMatrix, ConstraintBoundary, boundType)

                Solution = QPObject.Solve()

                Return SAFEExtreme.xFromVectorTo1d(Solution)
            Else
                Return 0
            End If

        End Function

#End Region



    End Class 'End XLLContainer class

End Class
