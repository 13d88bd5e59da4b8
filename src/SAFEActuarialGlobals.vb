''' <summary>
''' Shared state of the actuarial functions: tables hold ages 0 to globalLastAgeIndex, and the last
''' 20 tables read from the database are kept in a buffer.
''' </summary>
Public Module SAFEActuarialGlobals

    Public Const globalLastAgeIndex As Integer = 130

    Public globalActuarialBufferedTableIndicator(19), globalActuarialBufferedTableNumber(19) As Integer
    Public globalActuarialBufferedTableName(19) As String
    Public globalActuarialBufferedTableValues(19) As Object

    Public globalActuarialSelectedTableNumber As Integer = 1
    Public globalActuarialFormActuarialTableNewTrueViewFalse As Boolean = True

End Module
