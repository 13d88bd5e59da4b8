' Ribbon jobs of the add-in module, run through its own handlers behind the licence check: expand an array formula,
' formulas in comments, evaluation time, insert function, about.

<Collection("host")>
Public Class RibbonTests
    Implements IDisposable
    Private ReadOnly D As PaneDriver

    Public Sub New(f As HostFixture)
        D = New PaneDriver(f, "RibbonTests")
        f.Fill("A1", {New Object() {1, 2}, New Object() {3, 4}})
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        D.Dispose()
    End Sub

    Private Function Block(a As String) As String
        Return String.Join(";", CType(D.Sheet.Range(a).Value2, Object(,)).Cast(Of Object)())
    End Function

    <Fact>
    Public Sub MultipleValuesFormulaExpandsTheResultFromAnyCellOfIt()
        D.Sheet.Range("D1").Formula = "=sMxMult(A1:B2,A1:B2)"
        D.Sheet.Range("D1").Select()
        D.Ribbon("AdxRibbonButtonMultipleValuesFormula_OnClick")
        ' [[1,2],[3,4]]^2 = [[7,10],[15,22]]
        Assert.Equal("7;10;15;22", Block("D1:E2"))
        Assert.True(CBool(D.Sheet.Range("E2").HasArray))
        D.Sheet.Range("A1").Value2 = 0
        D.Sheet.Range("E2").Select()
        D.Ribbon("cbtnMultipleValuesFormula")
        ' [[0,2],[3,4]]^2 = [[6,8],[12,22]], re-entered over the same block from its bottom-right cell
        Assert.Equal("6;8;12;22", Block("D1:E2"))
        Assert.Equal("=sMxMult(A1:B2,A1:B2)", D.Sheet.Range("D1").Formula)
    End Sub

    <Fact>
    Public Sub FormulasInCommentsShowFreezePasteBackAndDelete()
        D.Sheet.Range("D1:E2").FormulaArray = "=sMxT(A1:B2)"
        D.Sheet.Range("F1").Formula = "=A1+B1"
        D.Sheet.Range("A1:F2").Select()
        D.Ribbon("AdxRibbonButton1_OnClick")
        Assert.Equal("=sMxT(A1:B2)", D.Sheet.Range("D1").Comment.Text())
        Assert.True(D.Sheet.Range("D1").Comment.Visible)
        Assert.Equal("=A1+B1", D.Sheet.Range("F1").Comment.Text())
        Assert.Null(D.Sheet.Range("A1").Comment)
        D.Ribbon("AdxRibbonButton2_OnClick")
        Assert.Equal("1;3;2;4", Block("D1:E2"))
        Assert.False(CBool(D.Sheet.Range("D1").HasFormula))
        Assert.Equal(3.0, D.Sheet.Range("F1").Value2)
        D.Ribbon("AdxRibbonButton4_OnClick")
        Assert.True(CBool(D.Sheet.Range("E2").HasArray))
        Assert.Equal("=A1+B1", D.Sheet.Range("F1").Formula)
        Assert.Null(D.Sheet.Range("D1").Comment)
        D.Ribbon("AdxRibbonButton1_OnClick")
        D.Ribbon("AdxRibbonButton3_OnClick")
        Assert.Null(D.Sheet.Range("D1").Comment)
        Assert.Null(D.Sheet.Range("F1").Comment)
    End Sub

    <Fact>
    Public Sub EvaluationTimeAveragesTheRecalculationsOrSaysError()
        D.Sheet.Range("D1").Formula = "=sPDF_Normal(A1,0,1)"
        D.Sheet.Range("D1").Select()
        Dim f = D.Opens(Of SAFE.FormComputationalTime)(Sub() D.Ribbon("AdxRibbonButton21_OnClick_1"))
        Assert.EndsWith("$D$1", PaneDriver.Field(Of TextBox)(f, "TextBoxRange").Text)
        PaneDriver.Field(Of TextBox)(f, "TextBoxEvaluations").Text = "30"
        PaneDriver.Press(f, "Run")
        Assert.StartsWith("Average time per evaluation: ", PaneDriver.Field(Of Label)(f, "LabelResult").Text)
        Assert.Equal(30, PaneDriver.Field(Of ProgressBar)(f, "ProgressBarComputationalTime").Value)
        PaneDriver.Field(Of TextBox)(f, "TextBoxRange").Text = "no range"
        PaneDriver.Press(f, "Run")
        Assert.Equal("Error", PaneDriver.Field(Of Label)(f, "LabelResult").Text)
        Assert.Equal(Microsoft.Office.Interop.Excel.XlCalculation.xlCalculationAutomatic, D.F.App.Calculation)
    End Sub

    <Fact>
    Public Sub InsertFunctionOpensExcelsDialogOnTheSafeCategory()
        D.Ribbon("AdxRibbonButtonSafeFunctions_OnClick")
        Assert.Equal("+{F3}{TAB}{TAB}SAFE{ENTER}", D.F.App.LastSentKeys)
    End Sub

    <Fact>
    Public Sub AboutShowsTheLicenceState()
        Dim f = D.Opens(Of SAFE.FormAbout)(Sub() D.Ribbon("AdxRibbonButtonAbout_OnClick"))
        Assert.Contains("Licence: not activated, the trial has expired", f.Controls.OfType(Of Label)().Select(Function(l) l.Text))
    End Sub
End Class
