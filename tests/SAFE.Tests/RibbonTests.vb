' Ribbon jobs of the add-in module, run through its own handlers behind the licence check: expand an array formula,
' formulas in comments, evaluation time, insert function, about.

<Collection("host")>
Public Class RibbonTests
    Inherits PaneDriver

    Public Sub New(f As HostFixture)
        MyBase.New(f)
        ' xUnit builds the class anew for each test, so every test starts from the matrix
        ' [[1,2],[3,4]] at A1:B2, even after one sets A1 to 0.
        f.Fill("A1", {New Object() {1, 2}, New Object() {3, 4}})
    End Sub

    <Fact>
    Public Sub MultipleValuesFormulaExpandsTheResultFromAnyCellOfIt()
        Sheet.Range("D1").Formula = "=sMxMult(A1:B2,A1:B2)"
        Sheet.Range("D1").Select()
        Ribbon("AdxRibbonButtonMultipleValuesFormula_OnClick")
        ' [[1,2],[3,4]]^2 = [[7,10],[15,22]]
        Assert.Equal("7;10;15;22", Block("D1:E2"))
        Assert.True(CBool(Sheet.Range("E2").HasArray))
        ' Zeroing A1 before the second expansion shows the block is recomputed. Selecting E2, the
        ' bottom-right cell, shows the handler finds the array from any cell of it.
        Sheet.Range("A1").Value2 = 0
        Sheet.Range("E2").Select()
        Ribbon("cbtnMultipleValuesFormula")
        ' [[0,2],[3,4]]^2 = [[6,8],[12,22]], re-entered over the same block from its bottom-right cell
        Assert.Equal("6;8;12;22", Block("D1:E2"))
        Assert.Equal("=sMxMult(A1:B2,A1:B2)", Sheet.Range("D1").Formula)
    End Sub

    <Fact>
    Public Sub FormulasInCommentsShowFreezePasteBackAndDelete()
        Sheet.Range("D1:E2").FormulaArray = "=sMxT(A1:B2)"
        Sheet.Range("F1").Formula = "=A1+B1"
        Sheet.Range("A1:F2").Select()
        ' Only cells holding formulas get a visible comment with their text; A1 holds a constant,
        ' so it gets none.
        Ribbon("AdxRibbonButton1_OnClick")
        Assert.Equal("=sMxT(A1:B2)", Sheet.Range("D1").Comment.Text())
        Assert.True(Sheet.Range("D1").Comment.Visible)
        Assert.Equal("=A1+B1", Sheet.Range("F1").Comment.Text())
        Assert.Null(Sheet.Range("A1").Comment)
        ' Freezing turns each formula into its value: the transpose gives 1;3;2;4 and F1 gives 1 +
        ' 2 = 3.
        Ribbon("AdxRibbonButton2_OnClick")
        Assert.Equal("1;3;2;4", Block("D1:E2"))
        Assert.False(CBool(Sheet.Range("D1").HasFormula))
        Assert.Equal(3.0, Sheet.Range("F1").Value2)
        ' Pasting back restores both the array formula and the plain one from the comments, then
        ' removes the comments.
        Ribbon("AdxRibbonButton4_OnClick")
        Assert.True(CBool(Sheet.Range("E2").HasArray))
        Assert.Equal("=A1+B1", Sheet.Range("F1").Formula)
        Assert.Null(Sheet.Range("D1").Comment)
        Ribbon("AdxRibbonButton1_OnClick")
        ' Deleting after a fresh round of comments clears them from both the array block and the
        ' single cell.
        Ribbon("AdxRibbonButton3_OnClick")
        Assert.Null(Sheet.Range("D1").Comment)
        Assert.Null(Sheet.Range("F1").Comment)
    End Sub

    <Fact>
    Public Sub EvaluationTimeAveragesTheRecalculationsOrSaysError()
        Sheet.Range("D1").Formula = "=sPDF_Normal(A1,0,1)"
        Sheet.Range("D1").Select()
        Dim form = Opens(Of SAFE.FormComputationalTime)(Sub() Ribbon("AdxRibbonButton21_OnClick_1"))
        Assert.EndsWith("$D$1", Field(Of TextBox)(form, "TextBoxRange").Text)
        Run(form, "Run", "TextBoxEvaluations", "30")
        Assert.StartsWith("Average time per evaluation: ", Field(Of Label)(form, "LabelResult").Text)
        Assert.Equal(30, Field(Of ProgressBar)(form, "ProgressBarComputationalTime").Value)
        Run(form, "Run", "TextBoxRange", "no range")
        Assert.Equal("Error", Field(Of Label)(form, "LabelResult").Text)
        ' Checked after the failing run, so calculation is back to automatic even when timing ends
        ' in Error.
        Assert.Equal(Microsoft.Office.Interop.Excel.XlCalculation.xlCalculationAutomatic, F.App.Calculation)
    End Sub

    <Fact>
    Public Sub InsertFunctionOpensExcelsDialogOnTheSafeCategory()
        Ribbon("AdxRibbonButtonSafeFunctions_OnClick")
        ' Shift+F3 opens the Insert Function dialog; the two tabs reach its category list, where
        ' SAFE is typed.
        Assert.Equal("+{F3}{TAB}{TAB}SAFE{ENTER}", F.App.LastSentKeys)
    End Sub

    <Fact>
    Public Sub AboutShowsTheLicenceState()
        Dim form = Opens(Of SAFE.FormAbout)(Sub() Ribbon("AdxRibbonButtonAbout_OnClick"))
        Assert.Contains("Licence: not activated, the trial has expired", form.Controls.OfType(Of Label)().Select(Function(l) l.Text))
    End Sub
End Class
