''' <summary>
''' Declares simple value types and a result enum whose members carry fixed integer codes.
''' </summary>
Public Structure HWND__
    Dim unused As Integer
End Structure


Public Enum IsGenuineResult
    Genuine = 0
    GenuineFeaturesChanged = 1
    NotGenuine = 2
    NotGenuineInVM = 3
    InternetError = 4
End Enum

Public Structure Point
    Dim x As Integer
    Dim y As Integer
End Structure
