''' <summary>
''' Product name, version and licence state. It only shows the state; it offers no way to activate.
''' </summary>
Partial Public Class FormAbout
    Inherits System.Windows.Forms.Form

    Friend LabelProduct As New Label With {.Text = "SAFE TOOLBOXES", .Location = New System.Drawing.Point(12, 12), .AutoSize = True, .Font = New Font("Calibri", 14, FontStyle.Bold)}
    Friend LabelVersion As New Label With {.Location = New System.Drawing.Point(12, 44), .AutoSize = True}
    Friend LabelLicense As New Label With {.Location = New System.Drawing.Point(12, 66), .AutoSize = True}

    Public Sub New()
        Text = "About SAFE TOOLBOXES"
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        StartPosition = FormStartPosition.CenterScreen
        ClientSize = New Size(340, 130)
        ' The version is read from the assembly that holds FormAbout, so it follows the built
        ' assembly's version number rather than a constant.
        LabelVersion.Text = "Version " & GetType(FormAbout).Assembly.GetName().Version.ToString()
        ' Activation is tested first, so an activated licence ignores the trial count. Only an
        ' unactivated licence with more than zero days left shows the count. Zero or a negative
        ' count falls through to the expired text.
        If SAFEGeneralGlobals.globalIsLicenseActivated Then
            LabelLicense.Text = "Licence: activated"
        ElseIf SAFEGeneralGlobals.globalTrialDaysRemaining > 0 Then
            LabelLicense.Text = "Licence: trial, " & SAFEGeneralGlobals.globalTrialDaysRemaining & " days remaining"
        Else
            LabelLicense.Text = "Licence: not activated, the trial has expired"
        End If
        Controls.AddRange({LabelProduct, LabelVersion, LabelLicense})
        ' OK only closes the dialog. Nothing here changes the licence globals.
        FormRefEdit.AddButton(Me, "OK", 94, AddressOf Close)
    End Sub

End Class
