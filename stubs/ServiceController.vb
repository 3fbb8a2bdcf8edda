' Stand-in for the Windows service control manager, which Mono does not have on Linux (its
' ServiceController throws NotImplementedException). Compiled into the program off Windows only.
' Each service name has one status, shared by every instance and Running at first; Stop and Start
' change it and write one line to standard output.
Namespace Global.System.ServiceProcess
    Public Enum ServiceControllerStatus
        Stopped = 1
        StopPending = 3
        Running = 4
    End Enum

    Public Class ServiceController
        Inherits ComponentModel.Component

        Private Shared ReadOnly statuses As New Collections.Generic.Dictionary(Of String, ServiceControllerStatus)
        Private ReadOnly name As String

        Public Sub New(name As String)
            Me.name = name
            If Not statuses.ContainsKey(name) Then statuses(name) = ServiceControllerStatus.Running
        End Sub

        Public ReadOnly Property Status As ServiceControllerStatus
            Get
                Return statuses(name)
            End Get
        End Property

        Public Sub Start()
            SetStatus(ServiceControllerStatus.Running, "started")
        End Sub

        Public Sub [Stop]()
            SetStatus(ServiceControllerStatus.Stopped, "stopped")
        End Sub

        Public Sub WaitForStatus(desiredStatus As ServiceControllerStatus)
            Do Until Status = desiredStatus
                Threading.Thread.Sleep(100)
            Loop
        End Sub

        Private Sub SetStatus(status As ServiceControllerStatus, done As String)
            statuses(name) = status
            Console.WriteLine("Service " & name & " " & done)
        End Sub
    End Class
End Namespace
