' Stand-in for the COM runtime's release of Excel objects: the Excel stand-in's objects are plain managed objects
' (there is no COM under Mono), so releasing a reference to one does nothing; a real COM object is still released.
Namespace Global.SAFE
    Public Module Marshal
        Public Function ReleaseComObject(o As Object) As Integer
            If System.Runtime.InteropServices.Marshal.IsComObject(o) Then Return System.Runtime.InteropServices.Marshal.ReleaseComObject(o)
            Return 0
        End Function
    End Module
End Namespace
