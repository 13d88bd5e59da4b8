' Stand-in for the TurboActivate licence service: no licence is ever granted here, so every check refuses.
Public Class TurboActivate
    Public Enum TA_Flags As UInteger
        TA_SYSTEM = 1
    End Enum

    ' Numeric values of the caller's IsGenuineResult (NotGenuine = 2).
    Private Const NotGenuine As Integer = 2

    Public Shared Property VersionGUID As String

    ''' <summary>Always NotGenuine: there is no activation to find.</summary>
    Public Shared Function IsGenuine(daysBetweenChecks As UInteger, graceDaysOnInetErr As UInteger, skipOffline As Boolean, offlineShowInetErr As Boolean) As Integer
        Return NotGenuine
    End Function

    ''' <summary>No trial is started: trial days stay at zero.</summary>
    Public Shared Sub UseTrial(Optional flags As TA_Flags = TA_Flags.TA_SYSTEM)
    End Sub

    Public Shared Function TrialDaysRemaining(Optional flags As TA_Flags = TA_Flags.TA_SYSTEM) As UInteger
        Return 0
    End Function
End Class

Public Class TurboActivateException
    Inherits Exception
    Public Sub New(message As String)
        MyBase.New(message)
    End Sub
End Class
