' Stand-in for the Windows service manager behind System.ServiceProcess.ServiceController, which
' Mono does not implement on Linux. It starts and stops nothing: it only keeps each service's state
' for the life of the program, first Stopped. Compiled in by src/W32TM.vbproj off Windows.
Namespace Global.System.ServiceProcess
    Public Enum ServiceControllerStatus
        Stopped
        Running
    End Enum

    Public Class ServiceController
        Private Shared ReadOnly States As New Dictionary(Of String, ServiceControllerStatus)
        Private ReadOnly ServiceName As String

        Public Sub New(Name_ As String)
            ServiceName = Name_
        End Sub

        Public ReadOnly Property Status As ServiceControllerStatus
            Get
                Dim State As ServiceControllerStatus = ServiceControllerStatus.Stopped
                States.TryGetValue(ServiceName, State)
                Return State
            End Get
        End Property

        Public Sub Start()
            States(ServiceName) = ServiceControllerStatus.Running
        End Sub

        Public Sub [Stop]()
            States(ServiceName) = ServiceControllerStatus.Stopped
        End Sub
    End Class
End Namespace
