Public Class cPowerManager
    Private Declare Function SetThreadExecutionState Lib "kernel32" (ByVal esFlags As Integer) As Integer

    Private Const ES_CONTINUOUS As Integer = &H80000000
    Private Const ES_SYSTEM_REQUIRED As Integer = &H1

    ''' <summary>
    ''' keeps the computer from sleeping while the program runs
    ''' </summary>
    Public Shared Sub PowerSaveOff()
        SetState(ES_CONTINUOUS Or ES_SYSTEM_REQUIRED)
    End Sub

    Public Shared Sub PowerSaveOn()
        SetState(ES_CONTINUOUS)
    End Sub

    Private Shared Sub SetState(ByVal esFlags As Integer)
        Try
            SetThreadExecutionState(esFlags)
        Catch ex As DllNotFoundException
            ' Without kernel32 (not Windows) there is no power management to change.
        End Try
    End Sub
End Class
