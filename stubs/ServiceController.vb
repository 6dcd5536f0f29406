' Stand-in for the Windows service manager behind System.ServiceProcess.ServiceController, which
' Mono does not implement on Linux. It starts and stops nothing: it only keeps each service's state
' for the life of the program, first Stopped. A start or stop stays pending for half a second, as a
' service's does, and a service that is not stopped cannot be started. Compiled in by
' src/W32TM.vbproj off Windows.
Namespace Global.System.ServiceProcess
    Public Enum ServiceControllerStatus
        Stopped = 1
        StartPending
        StopPending
        Running
    End Enum

    Public Class ServiceController
        Inherits ComponentModel.Component
        Private Shared ReadOnly PendingTime As TimeSpan = TimeSpan.FromMilliseconds(500)
        'each service's state to come and when it comes
        Private Shared ReadOnly States As New Dictionary(Of String, (State As ServiceControllerStatus, Due As Date))
        Private ReadOnly ServiceName As String

        Public Sub New(Name_ As String)
            ServiceName = Name_
        End Sub

        Public ReadOnly Property Status As ServiceControllerStatus
            Get
                Dim Change As (State As ServiceControllerStatus, Due As Date)
                If Not States.TryGetValue(ServiceName, Change) Then Return ServiceControllerStatus.Stopped
                If Date.UtcNow >= Change.Due Then Return Change.State
                Return If(Change.State = ServiceControllerStatus.Running, ServiceControllerStatus.StartPending, ServiceControllerStatus.StopPending)
            End Get
        End Property

        Public Sub Start()
            If Status <> ServiceControllerStatus.Stopped Then
                Throw New InvalidOperationException("Cannot start service " & ServiceName & " on computer '.'.")
            End If
            States(ServiceName) = (ServiceControllerStatus.Running, Date.UtcNow + PendingTime)
        End Sub

        Public Sub [Stop]()
            States(ServiceName) = (ServiceControllerStatus.Stopped, Date.UtcNow + PendingTime)
        End Sub

        Public Sub WaitForStatus(Desired_ As ServiceControllerStatus, Timeout_ As TimeSpan)
            Dim Until As Date = Date.UtcNow + Timeout_
            Do While Status <> Desired_
                If Date.UtcNow >= Until Then
                    Throw New TimeoutException("Time out has expired and the operation has not been completed.")
                End If
                Threading.Thread.Sleep(100)
            Loop
        End Sub
    End Class
End Namespace
