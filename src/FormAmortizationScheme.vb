''' <summary>Writes an amortization or accumulation schedule with its chart on a new sheet (cAmortizationSchedule).</summary>
Public Class FormAmortizationScheme
    Inherits System.Windows.Forms.Form

    Friend ComboBoxKind As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList}
    Friend ComboBoxScheme As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList}
    Friend ComboBoxFrequency As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList}
    Friend TextBoxValue, TextBoxInterestRate, TextBoxNumberOfPayments, TextBoxPaymentsIntervals, TextBoxFirstPayment, TextBoxFaceValue, TextBoxPaymentGrowthRate As TextBox

    Public Sub New()
        Text = "Amortization and accumulation schedules"
        ClientSize = New Size(364, 330)
        ' AddRow returns the control it was given, so the combo box's items can be filled in the
        ' same statement.
        FormRefEdit.AddRow(Me, "Schedule", 12, ComboBoxKind).Items.AddRange({"Amortization", "Accumulation"})
        FormRefEdit.AddRow(Me, "Scheme", 40, ComboBoxScheme)
        TextBoxValue = FormRefEdit.AddRow(Me, "Value (PV or FV)", 68, New TextBox With {.Text = "1000"})
        TextBoxInterestRate = FormRefEdit.AddRow(Me, "Annual interest rate", 96, New TextBox With {.Text = "0.05"})
        TextBoxNumberOfPayments = FormRefEdit.AddRow(Me, "Number of payments", 124, New TextBox With {.Text = "12"})
        FormRefEdit.AddRow(Me, "Frequency", 152, ComboBoxFrequency).Items.AddRange({"Weekly", "Biweekly", "Monthly", "Bimonthly", "Quarterly", "Semi-annual", "Annual"})
        ComboBoxFrequency.SelectedItem = "Monthly"
        TextBoxPaymentsIntervals = FormRefEdit.AddRow(Me, "Payments interval", 180, New TextBox With {.Text = "1"})
        TextBoxFirstPayment = FormRefEdit.AddRow(Me, "First payment", 208, New TextBox With {.Text = "1"})
        TextBoxFaceValue = FormRefEdit.AddRow(Me, "Face value", 236, New TextBox With {.Text = "1000"})
        TextBoxPaymentGrowthRate = FormRefEdit.AddRow(Me, "Payment growth rate", 264, New TextBox With {.Text = "0"})
        ' The handler is attached before SelectedIndex is set, so setting index 0 fires
        ' KindChanged and fills the scheme list. In the other order, the scheme list would start
        ' empty.
        AddHandler ComboBoxKind.SelectedIndexChanged, AddressOf KindChanged
        ComboBoxKind.SelectedIndex = 0
        FormRefEdit.AddButton(Me, "Run", 296, AddressOf Run)
    End Sub

    Private Sub KindChanged()
        Dim amortization = ComboBoxKind.SelectedIndex = 0
        ComboBoxScheme.Items.Clear()
        ' The scheme list is rebuilt on every switch of kind and reset to its first entry, so
        ' switching kind discards the chosen scheme.
        ComboBoxScheme.Items.AddRange(If(amortization, {"Constant amortization", "French (equal payments)", "Growing payments", "Mixed french-constant amortization", "Bullet", "German", "CouponBond"},
                                                       {"Constant accumulation", "French (equal payments)", "Growing payments", "Single payment"}))
        ComboBoxScheme.SelectedIndex = 0
        ' First payment and face value are used only for amortization and are greyed out for
        ' accumulation. Run still passes their values either way.
        TextBoxFirstPayment.Enabled = amortization
        TextBoxFaceValue.Enabled = amortization
    End Sub

    Private Sub Run()
        ' The kind goes as True for amortization. Scheme and frequency go as their displayed text.
        ' Counts are parsed with Num and rounded by CInt, so "12.4" gives 12 payments.
        AddinModule.CurrentInstance.cAmortizationSchedule(ComboBoxKind.SelectedIndex = 0, CStr(ComboBoxScheme.SelectedItem), FormCAPM.Num(TextBoxValue.Text),
            FormCAPM.Num(TextBoxInterestRate.Text), CInt(FormCAPM.Num(TextBoxNumberOfPayments.Text)), CStr(ComboBoxFrequency.SelectedItem),
            CInt(FormCAPM.Num(TextBoxPaymentsIntervals.Text)), CInt(FormCAPM.Num(TextBoxFirstPayment.Text)), FormCAPM.Num(TextBoxFaceValue.Text),
            FormCAPM.Num(TextBoxPaymentGrowthRate.Text))
        Close()
    End Sub

End Class
