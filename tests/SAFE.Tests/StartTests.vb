' The start: the add-in loaded in the Excel stand-in as the start program does it, behind the licence check.
<Collection("host")>
Public Class StartTests
    Private ReadOnly F As HostFixture

    Public Sub New(f As HostFixture)
        Me.F = f
        CType(f.App.ActiveWorkbook.Worksheets("Sheet1"), Microsoft.Office.Interop.Excel.Worksheet).Activate()
    End Sub

    <Fact>
    Public Sub LicenceRefusedLeavesNoRibbonButFunctionsWork()
        Assert.False(SAFE.SAFEGeneralGlobals.globalIsLicenseActivated)
        Assert.Empty(F.Host.Addin.Ribbon)
        Assert.Contains("not licensed", F.Host.StartMessage)
        ' Standard normal density at 1: exp(-1/2)/sqrt(2*pi) = 0.241970724519
        Assert.Contains("0.2419707245", F.Host.Execute("EZ1 = =sPDF_Normal(1,0,1)"))
    End Sub

    <Fact>
    Public Sub ArrayFormulaFillsItsBlock()
        F.Host.Execute("EZ2 = 1")
        F.Host.Execute("FA2 = 2")
        F.Host.Execute("EZ3 = 3")
        F.Host.Execute("FA3 = 4")
        F.Host.Execute("FB2:FC3 {=sMxMult(EZ2:FA3,EZ2:FA3)}")
        ' [[1,2],[3,4]]^2 = [[7,10],[15,22]]
        Assert.Equal("7" & vbTab & "10" & vbLf & "15" & vbTab & "22", F.Host.Execute("print FB2:FC3").Replace(vbCr, ""))
    End Sub
End Class
