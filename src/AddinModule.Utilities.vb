' Fills a Windows Forms combo box with actuarial tables taken from the two-dimensional array
' XLLContainer.sActuarialTablesList. Each entry shows the table's column 0 value in parentheses,
' followed by its column 1 value. A category name picks which column is searched for the filter
' text.
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Windows.Forms

Imports SAFE.XLLModule1
Imports System.Linq

Partial Public Class AddinModule
  Inherits AddinExpress.MSO.ADXAddinModule

#Region "UTILITIES"

#Region "REFRESH HELPERS"

  ''' <summary>
  ''' Rebuilds the list on every call. "None" lists every row. Otherwise a row is listed only when
  ''' the chosen column contains FilterValue, ignoring case.
  ''' </summary>
  Public Sub cActuarialRefreshTableList(ComboBox As ComboBox, CategoryFilter As String, FilterValue As String)

    Dim N As Integer
    Dim i As Integer
    Dim s As String
    Dim cMaturitiesValues As Object(,)
    Dim UCaseValue As String

    cMaturitiesValues = XLLContainer.sActuarialTablesList
    ' Clearing first stops repeated refreshes from piling up duplicate entries.
    ComboBox.Items.Clear()

    ' UBound reads the first dimension, so N is the last row index and each row is one table.
    N = UBound(cMaturitiesValues)
    i = 0
    ' The filter is upper-cased once so that Contains compares case-insensitively against the
    ' upper-cased cell text.
    UCaseValue = UCase(FilterValue)
    Dim ConcatenatedData As String = Nothing

    For j As Integer = 0 To N

      ' Any category other than the seven listed matches no case, so the list stays empty. An
      ' empty FilterValue matches every row, because Contains("") is true.
      Select Case UCase(CategoryFilter)
        Case UCase("None")
          ' For example, a row holding "12" and "TV88" shows as "(12) TV88".
          s = "(" & CStr(cMaturitiesValues(j, 0)) & ") " & CStr(cMaturitiesValues(j, 1))
          ComboBox.Items.Add(CStr(s))

        Case UCase("Number")
          i = 0
          ConcatenatedData = UCase(CStr(cMaturitiesValues(j, i)))
          If ConcatenatedData.Contains(UCaseValue) Then
            s = "(" & CStr(cMaturitiesValues(j, 0)) & ") " & CStr(cMaturitiesValues(j, 1))
            ComboBox.Items.Add(CStr(s))
          End If

        Case UCase("Name")
          i = 1
          ConcatenatedData = UCase(CStr(cMaturitiesValues(j, i)))
          If ConcatenatedData.Contains(UCaseValue) Then
            s = "(" & CStr(cMaturitiesValues(j, 0)) & ") " & CStr(cMaturitiesValues(j, 1))
            ComboBox.Items.Add(CStr(s))
          End If

        Case UCase("Kind")
          i = 2
          ConcatenatedData = UCase(CStr(cMaturitiesValues(j, i)))
          If ConcatenatedData.Contains(UCaseValue) Then
            s = "(" & CStr(cMaturitiesValues(j, 0)) & ") " & CStr(cMaturitiesValues(j, 1))
            ComboBox.Items.Add(CStr(s))
          End If

        Case UCase("Year")
          i = 3
          ConcatenatedData = UCase(CStr(cMaturitiesValues(j, i)))
          If ConcatenatedData.Contains(UCaseValue) Then
            s = "(" & CStr(cMaturitiesValues(j, 0)) & ") " & CStr(cMaturitiesValues(j, 1))
            ComboBox.Items.Add(CStr(s))
          End If

        Case UCase("Country")
          i = 4
          ConcatenatedData = UCase(CStr(cMaturitiesValues(j, i)))
          If ConcatenatedData.Contains(UCaseValue) Then
            s = "(" & CStr(cMaturitiesValues(j, 0)) & ") " & CStr(cMaturitiesValues(j, 1))
            ComboBox.Items.Add(CStr(s))
          End If

        Case UCase("Provider")
          ' Provider is column 7, so columns 5 and 6 are never searchable.
          i = 7
          ConcatenatedData = UCase(CStr(cMaturitiesValues(j, i)))
          If ConcatenatedData.Contains(UCaseValue) Then
            s = "(" & CStr(cMaturitiesValues(j, 0)) & ") " & CStr(cMaturitiesValues(j, 1))
            ComboBox.Items.Add(CStr(s))
          End If

        Case UCase("Description")
          i = 8
          ConcatenatedData = UCase(CStr(cMaturitiesValues(j, i)))
          If ConcatenatedData.Contains(UCaseValue) Then
            s = "(" & CStr(cMaturitiesValues(j, 0)) & ") " & CStr(cMaturitiesValues(j, 1))
            ComboBox.Items.Add(CStr(s))
          End If
      End Select

    Next

  End Sub

#End Region

#End Region

End Class
