' Option pricing and Greeks: each formula against a textbook value (Haug, The Complete Guide to Option Pricing Formulas, 2nd ed.,
' 4 decimals) or against its closed form evaluated independently (mpmath, 30 digits); the bivariate normal here is a
' 5-point Gauss quadrature (Drezner 1978), good to about 3e-5.
<Collection("host")>
Public Class OptionTests
    ''' <summary>
    ''' Shared host fixture; every test evaluates its worksheet formula through it. Because of the
    ''' "host" collection, xUnit gives all classes in that collection one fixture instance and never
    ''' runs them in parallel.
    ''' </summary>
    Private ReadOnly F As HostFixture

    ''' <summary>
    ''' The constructor writes no cells, because every formula in this class carries literal
    ''' arguments and reads no range.
    ''' </summary>
    Public Sub New(f As HostFixture)
        Me.F = f
    End Sub

    ''' <summary>
    ''' Each row gives the call text that follows the "sOptions_" prefix, the expected value and an
    ''' absolute tolerance. Rows checked against four-decimal values use 0.00006, and rows with
    ''' independently evaluated closed forms use 1e-8. The 0.00003 and 0.0001 rows are looser to
    ''' allow for the approximations involved. The GapOption row expects a negative value, so the
    ''' function must not clip its result at zero.
    ''' </summary>
    <Theory>
    <InlineData("BlackScholes(""c"",60,65,0.25,0.08,0.3)", 2.1334, 0.00006)>
    <InlineData("Merton73(""p"",100,95,0.5,0.1,0.05,0.2)", 2.4648, 0.00006)>
    <InlineData("Black76(""c"",19,19,0.75,0.1,0.28)", 1.7011, 0.00006)>
    <InlineData("GarmanKolhagen(""p"",1.56,1.6,0.5,0.06,0.08,0.12)", 0.0829805817, 0.00000001)>
    <InlineData("GeneralizedBlackScholes(""c"",75,70,0.5,0.1,0.05,0.35)", 10.6491375157, 0.00000001)>
    <InlineData("GeneralizedBlackScholesDelta(""c"",105,100,0.5,0.1,0,0.36)", 0.5946, 0.00006)>
    <InlineData("GeneralizedBlackScholesGamma(""c"",55,60,0.75,0.1,0.1,0.3)", 0.0278, 0.00006)>
    <InlineData("GeneralizedBlackScholesTheta(""p"",430,405,0.0833,0.07,0.02,0.2)", -31.1924, 0.00006)>
    <InlineData("GeneralizedBlackScholesVega(""c"",55,60,0.75,0.105,0.0695,0.3)", 18.5027440891, 0.00000001)>
    <InlineData("GeneralizedBlackScholesRho(""c"",72,75,1,0.09,0.09,0.19)", 38.7325, 0.00006)>
    <InlineData("GeneralizedBlackScholesCarry(""p"",500,490,0.25,0.08,0.03,0.15)", -42.2254, 0.00006)>
    <InlineData("French(""c"",100,100,0.5,0.4,0.1,0.1,0.2)", 7.737296727, 0.00000001)>
    <InlineData("JumpDiffusion(""c"",45,55,0.25,0.1,0.25,3,0.4)", 0.2417462549, 0.00000001)>
    <InlineData("JumpDiffusion(""c"",45,55,0.25,0.1,0.25,20,0.4)", 0.2256992034, 0.00000001)>
    <InlineData("RollGeskeWhaley(80,82,0.25,1/3,0.06,4,0.3)", 4.386, 0.00006)>
    <InlineData("BAWAmericanApprox(""c"",90,100,0.1,0.1,0,0.15)", 0.0206, 0.00006)>
    <InlineData("BSAmericanApprox(""c"",42,40,0.75,0.04,-0.04,0.35)", 5.2704, 0.00006)>
    <InlineData("Executive(""c"",60,64,2,0.07,0.03,0.38,0.15)", 8.6188972823, 0.00000001)>
    <InlineData("ForwardStartOption(""c"",60,1.1,0.25,1,0.08,0.04,0.3)", 4.4064543394, 0.00000001)>
    <InlineData("TimeSwitchOption(""c"",100,110,5,1,0,1/365,0.06,0.06,0.26)", 1.375037333, 0.00000001)>
    <InlineData("SimpleChooser(50,50,0.25,0.5,0.08,0.08,0.25)", 6.1070774982, 0.00000001)>
    <InlineData("ComplexChooser(50,55,48,0.25,0.5,0.5833,0.1,0.05,0.35)", 6.0508, 0.0001)>
    <InlineData("OptionsOnOptions(""pc"",500,520,50,0.25,0.5,0.08,0.05,0.35)", 21.1965, 0.00006)>
    <InlineData("ExtendibleWriter(""c"",80,90,82,0.5,0.75,0.1,0.1,0.3)", 6.8237667829, 0.00003)>
    <InlineData("TwoAssetCorrelation(""c"",52,65,50,70,0.5,0.1,0.1,0.1,0.2,0.3,0.75)", 4.7073300127, 0.00003)>
    <InlineData("EuropeanExchangeOption(22,20,1,1,0.75,0.1,0.04,0.06,0.2,0.25,-0.5)", 3.6021311875, 0.00000001)>
    <InlineData("OptionsOnTheMaxMin(""cmin"",100,105,98,0.5,0.05,-0.01,-0.04,0.11,0.16,0.63)", 2.9339407352, 0.00003)>
    <InlineData("SpreadApproximation(""c"",28,20,7,0.25,0.05,0.29,0.36,0.42)", 2.1670484541, 0.00000001)>
    <InlineData("FloatingStrikeLookback(""c"",120,100,120,0.5,0.1,0.06,0.3)", 26.2841595124, 0.00000001)>
    <InlineData("FixedStrikeLookback(""c"",100,100,100,105,0.5,0.1,0.1,0.3)", 15.8511990298, 0.00000001)>
    <InlineData("StandardBarrier(""cdo"",100,90,95,3,0.5,0.08,0.04,0.25)", 9.0246, 0.00006)>
    <InlineData("StandardBarrier(""cdo"",100,95,95,0,0.5,0.08,0.04,0.25)", 5.6212083347, 0.00000001)>
    <InlineData("LevyAsian(""c"",6.8,6.8,6.9,0.75,0.5,0.07,-0.02,0.14)", 0.0522611311, 0.00000001)>
    <InlineData("ForeignEquityOptionInDomesticCurrency(""c"",1.5,100,160,0.5,0.08,0.05,0.2,0.12,0.45)", 8.3055722564, 0.00000001)>
    <InlineData("Quanto(""c"",1.5,100,105,0.5,0.08,0.05,0.04,0.2,0.1,0.3)", 5.3280339192, 0.00000001)>
    <InlineData("EquityLinkedFXO(""c"",1.5,100,1.52,0.25,0.08,0.05,0.04,0.2,0.12,-0.4)", 2.9942961543, 0.00000001)>
    <InlineData("Swaption(""p"",4,2,0.07,0.075,2,0.06,0.2)", 0.0179644286, 0.0000000001)>
    <InlineData("VasicekBondOption(""p"",100,98,2,0.5,0.08,0.09,0.1,0.03)", 9.0045993248, 0.00000001)>
    <InlineData("CashOrNothing(""p"",100,80,10,0.75,0.06,0,0.35)", 2.671, 0.00006)>
    <InlineData("AssetOrNothing(""p"",70,65,0.5,0.07,0.02,0.27)", 20.2069, 0.00006)>
    <InlineData("GapOption(""c"",50,50,57,0.5,0.09,0.09,0.2)", -0.0053, 0.00006)>
    <InlineData("SuperShare(100,90,110,0.25,0.1,0,0.2)", 0.7389, 0.00006)>
    <InlineData("GeometricAverageRateOption(""p"",80,80,85,0.25,0.25,0.05,0.08,0.2)", 4.6922, 0.00006)>
    <InlineData("DoubleBarrier(""co"",100,100,50,150,0.25,0.1,0.1,0.15,0,0)", 4.3515, 0.00006)>
    Public Sub Price(call_ As String, expected As Double, tolerance As Double)
        ' The formula is built as text, so arguments like 1/3 and 1/365 are worked out by the
        ' worksheet itself. This overload of Assert.Equal passes when the absolute difference is
        ' at most the tolerance.
        Assert.Equal(expected, CDbl(F.Calc("=sOptions_" & call_)), tolerance)
    End Sub

    ' Knock-out plus knock-in (no rebate) is the plain option: 6.744729728 + 7.088557374 = 13.8332871 (Black-Scholes, b = 0.04).
    <Fact>
    Public Sub BarrierInOutParity()
        ' This is the shared tail of both barrier calls, closing parenthesis included. It holds
        ' the plain option's arguments with 95 and 0 placed after the strike, so the knock-in and
        ' knock-out prices differ only in their type code.
        Dim a = "100,90,95,0,0.5,0.08,0.04,0.25)"
        ' The two barrier prices are added and compared with the plain price to 9 decimal places,
        ' which xUnit checks by rounding both values. This is tighter than the price table,
        ' because both sides come from the same library and any gap would point to an error in the
        ' barrier formula.
        Assert.Equal(CDbl(F.Calc("=sOptions_GeneralizedBlackScholes(""c"",100,90,0.5,0.08,0.04,0.25)")),
                     CDbl(F.Calc("=sOptions_StandardBarrier(""cdo""," & a)) + CDbl(F.Calc("=sOptions_StandardBarrier(""cdi""," & a)), 9)
    End Sub
End Class
