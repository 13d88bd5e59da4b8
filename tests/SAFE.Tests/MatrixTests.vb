' Group 4: matrices and vectors. A = [[4,1,2],[1,3,0],[2,0,5]] (symmetric, det 43), B = [[1,2],[3,4],[5,6]], v = (3,1,4,1,5).
<Collection("host")>
Public Class MatrixTests
    Private ReadOnly F As HostFixture

    Public Sub New(f As HostFixture)
        Me.F = f
        f.Fill("AA60", {New Object() {4, 1, 2, Nothing, 1, 2, Nothing, 3}, New Object() {1, 3, 0, Nothing, 3, 4, Nothing, 1},
                        New Object() {2, 0, 5, Nothing, 5, 6, Nothing, 4}, New Object() {Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, 1},
                        New Object() {Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, 5}})
        f.Sheet.Range("AA66:AK71").ClearContents()
    End Sub

    ' Expected values by hand: inverse = adj(A)/43; products; pseudo-inverse (B'B)^-1 B'; sample
    ' covariance and correlation of the columns; log returns down the columns of B; sorting and ordering of v.
    ' All ten arguments given: ten times B, and diag(1, 2)^10; an explicit TRUE sorts ascending; a descending range with
    ' a negative step, and a decimal step that reaches the end point.
    <Theory>
    <InlineData("=sMxInv(AA60:AC62)", "AA66:AC68", "15,-5,-6,-5,16,2,-6,2,11", 43)>
    <InlineData("=sMxMult(AA60:AC62,AE60:AF62)", "AA66:AB68", "17,24,10,14,27,34", 1)>
    <InlineData("=sMxSolve(AA60:AC62,AE60:AF62)", "AA66:AB68", "-30,-26,53,66,55,62", 43)>
    <InlineData("=sMxPseudoInverse(AE60:AF62)", "AA66:AC67", "-16,-4,8,13,4,-5", 12)>
    <InlineData("=sMxCovariance(AE60:AF62)", "AA66:AB67", "4,4,4,4", 1)>
    <InlineData("=sMxCorrelation(AA60:AC62)", "AA66:AC68", "1,-0.5,0.216777492381,-0.5,1,-0.953820966477,0.216777492381,-0.953820966477,1", 1)>
    <InlineData("=sMxReturnsCompound(AE60:AF62)", "AA66:AB67", "1.09861228867,0.69314718056,0.510825623766,0.405465108108", 1)>
    <InlineData("=sMxT(AE60:AF62)", "AA66:AC67", "1,3,5,2,4,6", 1)>
    <InlineData("=sMxStackUp(AE60:AF62)", "AA66:AA71", "1,3,5,2,4,6", 1)>
    <InlineData("=sMxBindRows(AE60:AF61,AE62:AF62)", "AA66:AB68", "1,2,3,4,5,6", 1)>
    <InlineData("=sMxGetSubMatrix(AA60:AC62,2,3,2,3)", "AA66:AB67", "3,0,0,5", 1)>
    <InlineData("=sMxOrderBy(AA60:AC62,1)", "AA66:AC68", "1,3,0,2,0,5,4,1,2", 1)>
    <InlineData("=sMxElementApply(AA60:AC62,""x^2"",""x"")", "AA66:AC68", "16,1,4,1,9,0,4,0,25", 1)>
    <InlineData("=sMxRowApply(AA60:AC62,""SUM(x)"",""x"")", "AA66:AA68", "7,4,7", 1)>
    <InlineData("=sVecSort(AH60:AH64)", "AA66:AE66", "1,1,3,4,5", 1)>
    <InlineData("=sVecOrder(AH60:AH64)", "AA66:AE66", "3,1,4,1,5", 1)>
    <InlineData("=sMxSum(AE60:AF62,AE60:AF62,AE60:AF62,AE60:AF62,AE60:AF62,AE60:AF62,AE60:AF62,AE60:AF62,AE60:AF62,AE60:AF62)", "AA66:AB68", "10,20,30,40,50,60", 1)>
    <InlineData("=sMxMult({1,0;0,2},{1,0;0,2},{1,0;0,2},{1,0;0,2},{1,0;0,2},{1,0;0,2},{1,0;0,2},{1,0;0,2},{1,0;0,2},{1,0;0,2})", "AA66:AB67", "1,0,0,1024", 1)>
    <InlineData("=sVecSort(AH60:AH64,TRUE)", "AA66:AE66", "1,1,3,4,5", 1)>
    <InlineData("=sVecSequence(5,1,-2)", "AA66:AA68", "5,3,1", 1)>
    <InlineData("=sVecSequence(0,0.3,0.1)", "AA66:AA69", "0,1,2,3", 10)>
    Public Sub ArrayResult(formula As String, block As String, expected As String, divisor As Double)
        Dim r = F.CalcArray(block, formula).Cast(Of Object)().Select(Function(x) CDbl(x)).ToArray()
        Dim e = expected.Split(","c).Select(Function(s) Double.Parse(s, Globalization.CultureInfo.InvariantCulture) / divisor).ToArray()
        Assert.Equal(e.Length, r.Length)
        For i = 0 To e.Length - 1
            Assert.Equal(e(i), r(i), 9)
        Next
    End Sub

    ' [[1,0],[0,0]] has the eigenvalue 0: not positive definite.
    <Theory>
    <InlineData("=sMxSumElements(AA60:AC62)", 18.0)>
    <InlineData("=sMxCount(AA60:AC62)", 9.0)>
    <InlineData("=sMxGetElement(AA60:AC62,3,1)", 2.0)>
    <InlineData("=sMxIsSymmetric(AA60:AC62)", True)>
    <InlineData("=sMxIsPositiveDefinite(AA60:AC62)", True)>
    <InlineData("=sMxIsPositiveDefinite(AE60:AF61)", False)>
    <InlineData("=sMxIsPositiveDefinite({1,0;0,0})", False)>
    <InlineData("=sMxIsSingular(AA60:AC62)", False)>
    <InlineData("=sMxIsEqual(AA60:AC62,AA60:AC62)", True)>
    Public Sub ScalarResult(formula As String, expected As Object)
        Assert.Equal(expected, F.Calc(formula))
    End Sub

    ' Sizes that do not fit (non-square inverse and Cholesky of a non-positive-definite matrix, 3x2 times 3x2) and a text cell
    ' in a matrix give #VALUE!.
    <Theory>
    <InlineData("=sMxInv(AE60:AF62)")>
    <InlineData("=sMxMult(AE60:AF62,AE60:AF62)")>
    <InlineData("=sMxDecompositionCholesky(AE60:AF61)")>
    <InlineData("=sMxInv(AJ60:AK61)")>
    Public Sub RefusedArguments(formula As String)
        F.Fill("AJ60", {New Object() {1, 2}, New Object() {"x", 4}})
        Assert.Equal("#VALUE!", F.Calc(formula).ToString())
    End Sub
End Class
