Imports System.Data.SqlClient

''' <summary>
''' Views the stored actuarial table globalActuarialSelectedTableNumber (age, qx), or, when
''' globalActuarialFormActuarialTableNewTrueViewFalse is set, builds a new table and stores it in the database.
''' </summary>
Public Class FormActuarialTable
    Inherits System.Windows.Forms.Form

    Friend DataGridViewActuarialTable As New DataGridView With {.Location = New System.Drawing.Point(364, 12), .Size = New Size(264, 400), .AllowUserToAddRows = False}
    Friend TextBoxQx As TextBox
    Friend TextBoxFields As New Dictionary(Of String, TextBox)
    ''' <summary>
    ''' The global is read once, when the form is built, so changing it later does not switch an
    ''' open form between building and viewing.
    ''' </summary>
    Private ReadOnly NewTable As Boolean = globalActuarialFormActuarialTableNewTrueViewFalse

    Public Sub New()
        ClientSize = New Size(640, 424)
        Controls.Add(DataGridViewActuarialTable)
        DataGridViewActuarialTable.Columns.Add("Age", "Age")
        DataGridViewActuarialTable.Columns.Add("qx", "qx")
        DataGridViewActuarialTable.Columns(0).ReadOnly = True
        If NewTable Then
            Text = "New actuarial table"
            Dim y = 12
            ' "Where 1=0" returns no rows, only the column schema. One labelled box is added for
            ' each column after the first, 28 pixels apart. Column 0 is skipped because SaveTable
            ' supplies the table number itself.
            For Each c As DataColumn In Query("Select * from ActuarialTableNames Where 1=0").Columns
                If c.Ordinal > 0 Then
                    TextBoxFields(c.ColumnName) = FormRefEdit.AddRow(Me, c.ColumnName, y, New TextBox)
                    y += 28
                End If
            Next
            ' The values table has a leading table-number column and one column per age, so Count
            ' - 2 is the top age. For example, 3 columns give rows for ages 0 and 1, each starting
            ' at qx 0.
            For age = 0 To Query("Select * from ActuarialTableValues Where 1=0").Columns.Count - 2
                DataGridViewActuarialTable.Rows.Add(age, 0.0)
            Next
            TextBoxQx = FormRefEdit.AddRefEdit(Me, "qx from range", y + 8)
            FormRefEdit.AddButton(Me, "Load qx", y + 36, AddressOf LoadQx)
            FormRefEdit.AddButton(Me, "Save table", y + 72, AddressOf SaveTable)
        Else
            Dim n = globalActuarialSelectedTableNumber
            Text = "Actuarial table (" & n & ") " & XLLContainer.sActuarialTableName(n)
            DataGridViewActuarialTable.ReadOnly = True
            Dim v = XLLContainer.sActuarialTableValues(n)
            ' Rows are added only when the stored values come back as an array. Any other result
            ' leaves the grid empty. Only column 0 of each age row is shown.
            If TypeOf v Is Array Then
                For age = 0 To UBound(v, 1)
                    DataGridViewActuarialTable.Rows.Add(age, v(age, 0))
                Next
            End If
        End If
    End Sub

    Private Sub LoadQx()
        Dim q = FormCAPM.RangeList(FormCAPM.FullAddress(TextBoxQx.Text))
        If q Is Nothing Then Exit Sub
        ' Copies min(list length, row count) values. A longer range is cut off, and a shorter one
        ' leaves the remaining rows as they were.
        For i = 0 To Math.Min(q.Length, DataGridViewActuarialTable.Rows.Count) - 1
            DataGridViewActuarialTable.Rows(i).Cells(1).Value = q(i)
        Next
    End Sub

    ''' <summary>Stores the table under the next free number (qx times 10^8, as the table values are read).</summary>
    Private Sub SaveTable()
        ' The new number is one above the current maximum, so a maximum of 12 gives table 13.
        Dim n = 1 + Query("Select max(TableNumber) from ActuarialTableNames").Rows(0)(0)
        Dim values As New List(Of Object) From {n}
        For Each r As DataGridViewRow In DataGridViewActuarialTable.Rows
            ' Each qx is parsed with Num, scaled and rounded to a Long, so 0.0012345 is stored as
            ' 123450.
            values.Add(CLng(Math.Round(FormCAPM.Num(CStr(r.Cells(1).Value)) * 10 ^ 8)))
        Next
        ' The column names come from the field boxes' keys and the values from the same
        ' dictionary's Values in matching order. @p0 carries the table number and @p1..@pk carry
        ' the fields, matching the names Query gives its parameters.
        Query("Insert into ActuarialTableNames (TableNumber, " & String.Join(", ", TextBoxFields.Keys) & ") Values (@p0" &
              String.Concat(Enumerable.Range(1, TextBoxFields.Count).Select(Function(i) ", @p" & i)) & ")",
              New Object() {n}.Concat(TextBoxFields.Values.Select(Function(t) CObj(t.Text))).ToArray())
        ' No column list is given, so the values must follow the table's column order: the number
        ' first, then one value per age. This matches how the grid rows were counted from the same
        ' table.
        Query("Insert into ActuarialTableValues Values (" & String.Join(", ", Enumerable.Range(0, values.Count).Select(Function(i) "@p" & i)) & ")", values.ToArray())
        globalActuarialSelectedTableNumber = n
        Dim TableName As String = ""
        ' The first field box's text is used as the table's name in the confirmation message. With
        ' no fields the name is empty.
        If TextBoxFields.Count > 0 Then TableName = TextBoxFields.Values.First().Text
        MsgBox("Table (" & n & ") " & TableName & " saved.")
        Close()
    End Sub

    Private Shared Function Query(sql As String, ParamArray p() As Object) As DataTable
        Dim t As New DataTable
        Using cn As New SqlConnection(My.Settings.SAFEdbConnectionString), cmd As New SqlCommand(sql, cn)
            For i = 0 To p.Length - 1
                cmd.Parameters.AddWithValue("@p" & i, p(i))
            Next
            Call New SqlDataAdapter(cmd).Fill(t)
        End Using
        Return t
    End Function

End Class
