' Utilities: persistent variables and colour palettes from the database, strings, function syntax read from the descriptors,
' hash, counter and lag, evaluation, time and the caller (area DA121:DZ160).
<Collection("host")>
Public Class UtilityTests
    Private ReadOnly F As HostFixture

    Public Sub New(f As HostFixture)
        Me.F = f
    End Sub

    ' Seeded: PersistentCalendarName = 'TARGET', Variable1..3. A name not in the table gives nothing.
    <Fact>
    Public Sub PersistentVariables()
        Assert.Equal("TARGET", F.Calc("=sGetGlobalPersistentVariable(""PersistentCalendarName"",FALSE)"))
        Assert.Equal(True, F.Calc("=sSetGlobalPersistentVariable(""Variable3"",2.25,""abc"")"))
        Assert.Equal(2.25, CDbl(F.Calc("=sGetGlobalPersistentVariable(""Variable3"",TRUE)")))
        Assert.Equal("abc", F.Calc("=sGetGlobalPersistentVariable(""Variable3"",FALSE)"))
        Assert.Null(F.Calc("=sGetGlobalPersistentVariable(""NoSuchVariable"",TRUE)"))
    End Sub

    ' Seeded palettes: Blues, Greens (sequence), Set1, Dark2 (qualitative), RedBlue, BrownTeal (divergent); Blues runs through
    ' (247,251,255), (107,174,214), (8,48,107), so its 3-colour form is exactly those anchors.
    <Fact>
    Public Sub ColourPalettes()
        Dim n = F.CalcArray("DA121:DB126", "=sGetColorPalettesNames()")
        Assert.Equal({"Blues", "Sequence", "BrownTeal", "Divergent"}, {CStr(n(1, 1)), CStr(n(1, 2)), CStr(n(6, 1)), CStr(n(6, 2))})
        Dim d = F.CalcArray("DC121:DC123", "=sGetColorPalettesNames(""Divergent"")")
        Assert.Equal({"RedBlue", "BrownTeal", "#N/A"}, {CStr(d(1, 1)), CStr(d(2, 1)), d(3, 1).ToString()})
        Dim c = F.CalcArray("DD121:DF123", "=sGetColorPalette(""sequence"",""Blues"",""3"")")
        Assert.Equal({247.0, 251, 255, 107, 174, 214, 8, 48, 107}, From i In {1, 2, 3} From j In {1, 2, 3} Select CDbl(c(i, j)))
        Assert.Null(F.Calc("=sGetColorPalette(""Other"",""Blues"",""3"")"))
    End Sub

    ' "=F(B2,C3)" has delimiters at 3, 6 and 9: the 2nd piece is "C3"; an empty string gives "Empty".
    <Theory>
    <InlineData("sGetStringBetweenCharacters(""=F(B2,C3)"",{""("";"","";"")""},2,1)", "C3")>
    <InlineData("sGetStringBetweenCaracters(""=F(B2,C3)"",{""("";"","";"")""},2,1)", "C3")>
    <InlineData("sGetStringBetweenCharacters("""",""("",1,1)", "Empty")>
    <InlineData("sFindAndReplace(""a-b-c"",""-"",""+"")", "a+b+c")>
    <InlineData("sGetType(""x"")", "String")>
    <InlineData("sBelongsTo(3,{1,2,3})", "True")>
    <InlineData("sIsNumber(""abc"")", "False")>
    <InlineData("sGetFunctionSyntax(""sPDF_Normal"")", "sPDF_Normal(x,mean,standard_dev)")>
    <InlineData("sGetFunctionSyntax(""nosuch"")", "nosuch(not found)")>
    <InlineData("sGetFunctionDescription(""sPDF_Normal"")", "Returns the probability density function of the distribution.")>
    <InlineData("sEvaluateExpression(""x*2+y"",""x"",3,""y"",1)", "7")>
    <InlineData("sEvaluate(""1+2"")", "3")>
    Public Sub Strings(formula As String, expected As String)
        Assert.Equal(expected, F.Calc("=" & formula).ToString())
    End Sub

    <Fact>
    Public Sub ListsReadFromText()
        Dim p = F.CalcArray("DA130:DC130", "=sGetParameterNames(""sPDF_Normal"")")
        Dim s = F.CalcArray("DA131:DD131", "=sStringSplit("" what do you think"","" "")")
        Dim c = F.CalcArray("DA132:DA134", "=sGetCharactersPositions(""a,b,c"","","")")
        Assert.Equal({"x", "mean", "standard_dev", "what", "think", "2", "4"}, {p(1, 1), p(1, 2), p(1, 3), s(1, 1), s(1, 4), c(1, 1), c(2, 1)}.Select(Function(x) CStr(x)))
    End Sub

    ' Counter 5 from 1, looping after 3 by 1: 1, 2, 3, 1. Lag 7 gives back the value it was given the time before.
    <Fact>
    Public Sub HashCounterAndLag()
        Assert.Equal(F.Calc("=sHash(1,""a"")"), F.Calc("=sHash(1,""a"")"))
        Assert.NotEqual(F.Calc("=sHash(1,""a"")"), F.Calc("=sHash(""a"",1)"))
        Assert.Equal({1.0, 2, 3, 1}, Enumerable.Range(1, 4).Select(Function(i) CDbl(F.Calc("=sCounter(5,1,3,1)"))).ToArray())
        F.Calc("=sLag(10,7)")
        Assert.Equal(10.0, CDbl(F.Calc("=sLag(20,7)")))
    End Sub

    ' The caller is the scratch cell Z100 of Sheet1.
    <Fact>
    Public Sub Caller()
        Assert.EndsWith("Sheet1!Z100", CStr(F.Calc("=sGetCallerAddress(TRUE)")))
        Assert.Equal("=sGetCallerFormula()", F.Calc("=sGetCallerFormula()"))
        F.Sheet.Range("DA140").Formula = "=sEvaluate(""2*3"")"
        Assert.Equal("sEvaluate", F.Calc("=sGetFunctionName(DA140)"))
    End Sub
End Class
