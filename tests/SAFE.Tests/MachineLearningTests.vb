' Kernels, support vector machine and support vector regression (area DA41:DZ90), against hand-solved small problems.
<Collection("host")>
Public Class MachineLearningTests
    Private ReadOnly F As HostFixture

    Public Sub New(f As HostFixture)
        Me.F = f
        ' Rows (1, 2) and (3, 4); SVM data: label, x with x = -2, -1 (class -1) and 1, 2 (class +1); SVR data: y = 2x + 1, x = 0..4.
        f.Fill("DA41", {New Object() {1, 2, -1, -2, 1, 0, "y", "x"}, New Object() {3, 4, -1, -1, 3, 1}, New Object() {"", "", 1, 1, 5, 2},
               New Object() {"", "", 1, 2, 7, 3}, New Object() {"", "", "", "", 9, 4}})
    End Sub

    ' Entry (1, 2): x.y = 11; exp(-0.5 |x - y|^2) = exp(-4); (x.y + 1)^2 = 144.
    <Theory>
    <InlineData("""Linear""", 11)>
    <InlineData("""RadialBasis"",{0.5}", 0.0183156389)>
    <InlineData("""Polynomial"",{2,1,1}", 144)>
    Public Sub Kernel(kernel As String, expected As Double)
        Dim k = F.CalcArray("DA50:DB51", "=sMachineLearning_ComputeKernel(DA41:DB42," & kernel & ")")
        Assert.Equal(expected, CDbl(k(1, 2)), 0.000000001)
        Assert.Equal(CDbl(k(1, 2)), CDbl(k(2, 1)))
    End Sub

    ' Hard margin on x = -2, -1, 1, 2: w = 1, b = 0, support vectors x = -1 and 1 with alpha = 1/2 each (sum alpha y x = 1,
    ' sum alpha y = 0); the scores are x, so -0.5 and 3 score -0.5 and 3, classes -1 and 1, and nothing is misclassified.
    <Fact>
    Public Sub SupportVectorMachine()
        Dim m = F.CalcArray("DA52:DE70", "=sMachineLearning_SupportVectorMachine_Model(DC41:DD44,DG41:DH41,{100},""Linear"",{0})")
        Assert.Equal({"Intercept", "Support 1", "Support 2", "Overall misclassification rate"}, {CStr(m(8, 1)), CStr(m(9, 1)), CStr(m(10, 1)), CStr(m(12, 1))})
        Assert.Equal({0.0, 0.5, 2, 0.5, 3, 0}, {m(8, 2), m(9, 2), m(9, 3), m(10, 2), m(10, 3), m(12, 2)}.Select(Function(x) Math.Round(CDbl(x), 5)))
        F.Fill("DF52", {New Object() {-0.5}, New Object() {3}})
        Dim p = F.CalcArray("DG52:DG53", "=sMachineLearning_SupportVectorMachine_Predicted(DF52:DF53,""Score"",DC41:DC44,DD41:DD44,{0.5,0.5},{2,3},0,""Linear"")")
        Dim c = F.CalcArray("DH52:DH53", "=sMachineLearning_SupportVectorMachine_Predicted(DF52:DF53,""Classification"",DC41:DC44,DD41:DD44,{0.5,0.5},{2,3},0,""Linear"")")
        Assert.Equal({-0.5, 3, -1, 1}, {p(1, 1), p(2, 1), c(1, 1), c(2, 1)}.Select(Function(x) CDbl(x)))
        ' A kernel that takes no parameters may leave them out.
        m = F.CalcArray("DA52:DE70", "=sMachineLearning_SupportVectorMachine_Model(DC41:DD44,DG41:DH41,{100},""Linear"")")
        Assert.Equal(0.5, Math.Round(CDbl(m(9, 2)), 5))
    End Sub

    ' Epsilon 0.1 around y = 2x + 1 on [0, 4]: the flattest fit has w = 1.95, b = 1.1 (residuals -0.1 .. 0.1, MAD 0.3/5),
    ' held by x = 0 and x = 4 with coefficients -/+ 0.4875 (0.4875 * 4 = 1.95); at x = 5 it predicts 10.85. With the kernel
    ' (x y + 1)^2 on y = x^2 + 1, x = 0..5, the block matrix is rescaled to unit diagonal, goes through the nearest
    ' correlation matrix and is scaled back: the flattest fit inside the 0.1 band is 29/30 x^2 + x/6 + 0.9, residuals
    ' 0.1, -1/30, -0.1, -0.1, -1/30, 0.1, so the mean absolute percent error is 0.0254123.
    <Fact>
    Public Sub SupportVectorRegression()
        Dim m = F.CalcArray("DA71:DC86", "=sMachineLearning_SupportVectorRegression_Model(DE41:DF45,DG41:DH41,{100},0.1,""Linear"",{0})")
        Assert.Equal({1.1, -0.4875, 1, 0.4875, 5, 0.06}, {m(9, 2), m(10, 2), m(10, 3), m(11, 2), m(11, 3), m(14, 2)}.Select(Function(x) Math.Round(CDbl(x), 5)))
        Assert.Equal(10.85, CDbl(F.Calc("=sMachineLearning_SupportVectorRegression_Predicted(5,DF41:DF45,{-0.4875,0.4875},{1,5},1.1,""Linear"")")), 0.000000001)
        ' Two coefficients of one observation (alpha and -alpha*) add up; the kernel parameters may be left out.
        Assert.Equal(10.85, CDbl(F.Calc("=sMachineLearning_SupportVectorRegression_Predicted(5,DF41:DF45,{-0.4875,0.2,0.2875},{1,5,5},1.1,""Linear"")")), 0.000000001)
        m = F.CalcArray("DA71:DC86", "=sMachineLearning_SupportVectorRegression_Model(DE41:DF45,DG41:DH41,{100},0.1,""Linear"")")
        Assert.Equal(1.1, Math.Round(CDbl(m(9, 2)), 5))
        F.Fill("DI41", Enumerable.Range(0, 6).Select(Function(i) New Object() {i * i + 1, i}).ToArray())
        m = F.CalcArray("DA71:DC86", "=sMachineLearning_SupportVectorRegression_Model(DI41:DJ46,DG41:DH41,{10},0.1,""Polynomial"",{2,1,1})")
        Assert.Equal(0.0254123, CDbl(m(16, 2)), 6)
    End Sub
End Class
