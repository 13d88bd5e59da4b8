' Starts the add-in once inside the Excel stand-in, through the start program's own path, for every test of the "host" collection.
Public Class HostFixture
    Public ReadOnly Host As Host = Host.Start()

    Public ReadOnly Property App As Microsoft.Office.Interop.Excel.Application
        Get
            Return Host.App
        End Get
    End Property

    Public ReadOnly Property Sheet As Microsoft.Office.Interop.Excel.Worksheet
        Get
            Return CType(App.ActiveSheet, Microsoft.Office.Interop.Excel.Worksheet)
        End Get
    End Property

    ' Types the formula into a scratch cell, as a user would, and reads the computed value back.
    Public Function Calc(formula As String) As Object
        Sheet.Range("Z100").Formula = formula
        Return Sheet.Range("Z100").Value2
    End Function

    ' Enters an array formula over a block and reads the block back (1-based).
    Public Function CalcArray(block As String, formula As String) As Object(,)
        Sheet.Range(block).FormulaArray = formula
        Return CType(Sheet.Range(block).Value2, Object(,))
    End Function

    ' Writes rows of values from the given top-left cell.
    Public Sub Fill(topLeft As String, rows As Object()())
        Dim r0 = Sheet.Range(topLeft)
        For i = 0 To rows.Length - 1
            For j = 0 To rows(i).Length - 1
                r0.Offset(i, j).Value2 = rows(i)(j)
            Next
        Next
    End Sub
End Class

<CollectionDefinition("host")>
Public Class HostCollection
    Implements ICollectionFixture(Of HostFixture)
End Class
