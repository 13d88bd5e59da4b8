''' <summary>
''' The CAPM report on all assets (cReportCAPM). The shared helpers turn the range inputs of the finance and portfolio
''' forms into what their report routines take.
''' </summary>
Public Class FormCAPM
    Inherits System.Windows.Forms.Form

    Friend TextBoxAssetNames, TextBoxAssetReturns, TextBoxMarketReturns, TextBoxRiskFreeRate As TextBox

    Public Sub New()
        Text = "CAPM (all assets)"
        ClientSize = New Size(364, 162)
        TextBoxAssetNames = FormRefEdit.AddRefEdit(Me, "Asset names", 12)
        TextBoxAssetReturns = FormRefEdit.AddRefEdit(Me, "Asset returns", 40)
        TextBoxMarketReturns = FormRefEdit.AddRefEdit(Me, "Market returns", 68)
        TextBoxRiskFreeRate = FormRefEdit.AddRow(Me, "Risk-free rate", 96, New TextBox With {.Text = "0"})
        FormRefEdit.AddButton(Me, "Run", 128, AddressOf Run)
    End Sub

    Private Sub Run()
        AddinModule.CurrentInstance.cReportCAPM(FullAddress(TextBoxAssetNames.Text), FullAddress(TextBoxAssetReturns.Text), FullAddress(TextBoxMarketReturns.Text), Num(TextBoxRiskFreeRate.Text))
        Close()
    End Sub

    ''' <summary>A range as "'Sheet'!$A$1:$B$2", so that it reads the same from a report on another sheet; other text stays as it is.</summary>
    Friend Shared Function FullAddress(a As String) As String
        Dim r As Microsoft.Office.Interop.Excel.Range = Nothing
        If a.Trim() = "" Then Return a
        Try
            r = AddinModule.CurrentInstance.cGetRangeFullAddress(a.Trim())
        Catch
        End Try
        If r Is Nothing Then Return a
        Return "'" & CStr(r.Worksheet.Name).Replace("'", "''") & "'!" & r.Address
    End Function

    Friend Shared Function Num(s As String) As Double
        Return Val(s.Replace(",", "."))
    End Function

    ''' <summary>The values of a range row by row, as a zero-based list (Nothing for no range).</summary>
    Friend Shared Function RangeList(a As String) As Object()
        Dim v = AddinModule.CurrentInstance.cGetRangeValuesUsingFullAddress(a)
        If v Is Nothing Then Return Nothing
        If Not TypeOf v Is Array Then Return {v}
        Return CType(v, Array).Cast(Of Object)().ToArray()
    End Function

    Friend Shared Function RangeNames(a As String) As String()
        Return RangeList(a).Select(Function(x) CStr(x)).ToArray()
    End Function

    ''' <summary>The values of a range as a zero-based matrix (Nothing for no range).</summary>
    Friend Shared Function RangeMatrix(a As String) As Object(,)
        Dim v = AddinModule.CurrentInstance.cGetRangeValuesUsingFullAddress(a)
        If v Is Nothing Then Return Nothing
        If Not TypeOf v Is Array Then v = New Object(0, 0) {{v}}
        Dim s = CType(v, Array), m(s.GetLength(0) - 1, s.GetLength(1) - 1) As Object
        For i = 0 To s.GetLength(0) - 1
            For j = 0 To s.GetLength(1) - 1
                m(i, j) = s.GetValue(s.GetLowerBound(0) + i, s.GetLowerBound(1) + j)
            Next
        Next
        Return m
    End Function

End Class
