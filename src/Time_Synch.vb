Imports System.ServiceProcess
Imports System.Text.RegularExpressions
Imports System.ComponentModel

''' <summary>
''' A form where four buttons run w32tm commands and show the text in OutputTB, and a fifth restarts
''' the service after the user confirms. Each command button first makes sure the w32time service is
''' running, then calls RunCMD hidden. Any exception in a handler is caught and shown in a modal
''' Alert, which is disposed once ShowDialog returns.
''' </summary>
Public Class Time_Synch
    'Pinvokes
    Public Declare Function LockWindowUpdate Lib "User32.dll" (hWndLock As IntPtr) As Boolean
    'super smooth - no flicker 
    Protected Overrides ReadOnly Property CreateParams() As CreateParams
        Get
            ' Starts from the base form's parameters, so the extended style is added to the styles
            ' already set instead of replacing them.
            Dim cp As CreateParams = MyBase.CreateParams
            ' 33554432 is 0x02000000, the Win32 WS_EX_COMPOSITED extended style, which paints the
            ' form and its child controls double-buffered as one pass.
            cp.ExStyle = cp.ExStyle Or 33554432
            Return cp
        End Get
    End Property
    'MODULE LEVEL
    Dim AppVersion As String = "1.0.1"
    'longest wait for the time service to start or stop
    Dim ServiceTimeout As TimeSpan = TimeSpan.FromSeconds(30)
    Dim Expression = "^((25[0-5]|2[0-4][0-9]|[01]?[0-9][0-9]?)\.){3}(25[0-5]|2[0-4][0-9]|[01]?[0-9][0-9]?)$"

#Region "FORM LOAD CLOSING"
    ''' <summary>
    ''' Only fills the version label, for example "Version: 1.0.1". A failure here shows an error
    ''' alert and does not stop the form from loading.
    ''' </summary>
    Private Sub Time_Synch_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            Label10.Text = "Version: " & AppVersion
        Catch ex As Exception
            ' Each catch block in this form builds its alert the same way and differs only in the
            ' description text. The dialog is modal, so Dispose runs only after the user closes
            ' it.
            Dim Alert As New Alert With {
                .Title = "Exception",
                .Description = "Loading event error- " & vbNewLine & ex.Message,
                .AlertType = Alert.AlertTypes.Error,
                .ButtonOptions = Alert.ButtonType.OK
            }
            Alert.ShowDialog()
            Alert.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' The cancel argument is never set, so closing always goes ahead. The form clears its controls
    ''' and disposes itself before the process ends with exit code 0.
    ''' </summary>
    Private Sub Time_Synch_Closing(sender As Object, e As CancelEventArgs) Handles MyBase.Closing
        Try
            ' Environment.Exit ends the whole process here, so nothing queued after the Closing
            ' event runs.
            Me.Controls.Clear()
            Me.Dispose()
            Environment.Exit(0)
        Catch ex As Exception
            Dim Alert As New Alert With {
                .Title = "Exception",
                .Description = "Closing event error- " & vbNewLine & ex.Message,
                .AlertType = Alert.AlertTypes.Error,
                .ButtonOptions = Alert.ButtonType.OK
            }
            Alert.ShowDialog()
            Alert.Dispose()
        End Try
    End Sub
#End Region

#Region "CORE FUNCTIONS"
    ''' <summary>
    ''' Checks the service, runs "w32tm /query /status", shows the raw text and then offers the
    ''' first address found in that text. The output box is cleared first, so text from an earlier
    ''' command never stays on screen if this one fails.
    ''' </summary>
    Private Sub StatusButton_Click(sender As Object, e As EventArgs) Handles StatusButton.Click
        Try
            OutputTB.Text = ""
            ' Start only sends the start request, so it waits for the service to run before the query below.
            Dim Service1 As New ServiceController("w32time")
            ' If the service is already Running, no start is sent. If it does not reach Running
            ' within ServiceTimeout, WaitForStatus throws a timeout exception and the catch block
            ' reports it.
            If Service1.Status <> ServiceControllerStatus.Running Then
                Service1.Start()
                Service1.WaitForStatus(ServiceControllerStatus.Running, ServiceTimeout)
            End If
            Service1.Dispose()

            Dim CmdOutput As String = ""
            Dim CmdText As String = "w32tm /query /status"
            ' The Boolean result is ignored. On failure CmdOutput holds "Error Occur !!!", so that
            ' text appears in the box and the address search finds nothing in it.
            RunCMD(CmdText, False, CmdOutput)
            OutputTB.Text = CmdOutput

            'option to extract IP and set it in textbox
            Dim ServerIp As String = ""
            ' Only the first dotted number group in the status text is offered, and it replaces
            ' the server box only when the user picks OK.
            If TryExtractIp(CmdOutput, ServerIp) Then
                Dim Alert As New Alert With {
                .Title = "IP Address",
                .Description = "IP address " & ServerIp & " found in server status. " & vbNewLine &
                                "Do you want to copy IP address?",
                .AlertType = Alert.AlertTypes.Question,
                .ButtonOptions = Alert.ButtonType.OK_CANCEL
                }
                Alert.ShowDialog()
                ' Cancel, or any other result, leaves IpTB unchanged.
                If Alert.DialogResult = Windows.Forms.DialogResult.OK Then
                    IpTB.Text = ServerIp
                End If
                Alert.Dispose()
            End If

        Catch ex As Exception
            Dim Alert As New Alert With {
                .Title = "Exception",
                .Description = "Status click event error- " & vbNewLine & ex.Message,
                .AlertType = Alert.AlertTypes.Error,
                .ButtonOptions = Alert.ButtonType.OK
            }
            Alert.ShowDialog()
            Alert.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same service check as the status button, then shows the output of "w32tm /tz".
    ''' </summary>
    Private Sub TimeZoneButton_Click(sender As Object, e As EventArgs) Handles TimeZoneButton.Click
        Try
            OutputTB.Text = ""
            Dim Service1 As New ServiceController("w32time")
            If Service1.Status <> ServiceControllerStatus.Running Then
                Service1.Start()
                Service1.WaitForStatus(ServiceControllerStatus.Running, ServiceTimeout)
            End If
            Service1.Dispose()

            Dim CmdOutput As String = ""
            Dim CmdText As String = "w32tm /tz"
            RunCMD(CmdText, False, CmdOutput)
            OutputTB.Text = CmdOutput

        Catch ex As Exception
            Dim Alert As New Alert With {
                .Title = "Exception",
                .Description = "Get time zone click event error- " & vbNewLine & ex.Message,
                .AlertType = Alert.AlertTypes.Error,
                .ButtonOptions = Alert.ButtonType.OK
            }
            Alert.ShowDialog()
            Alert.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same service check, then runs "w32tm /resync" and shows whatever text the command
    ''' prints.
    ''' </summary>
    Private Sub SynchButton_Click(sender As Object, e As EventArgs) Handles SynchButton.Click
        Try
            OutputTB.Text = ""
            Dim Service1 As New ServiceController("w32time")
            If Service1.Status <> ServiceControllerStatus.Running Then
                Service1.Start()
                Service1.WaitForStatus(ServiceControllerStatus.Running, ServiceTimeout)
            End If
            Service1.Dispose()

            Dim CmdOutput As String = ""
            Dim CmdText As String = "w32tm /resync"
            RunCMD(CmdText, False, CmdOutput)
            OutputTB.Text = CmdOutput

        Catch ex As Exception
            Dim Alert As New Alert With {
                .Title = "Exception",
                .Description = "Synch click event error- " & vbNewLine & ex.Message,
                .AlertType = Alert.AlertTypes.Error,
                .ButtonOptions = Alert.ButtonType.OK
            }
            Alert.ShowDialog()
            Alert.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' The server address is checked before the service is touched, so rejected input neither
    ''' starts w32time nor runs any command.
    ''' </summary>
    Private Sub SetClockButton_Click(sender As Object, e As EventArgs) Handles SetClockButton.Click
        Try
            OutputTB.Text = ""
            Dim ServerIp As String = IpTB.Text
            'only host names and addresses may reach the command line
            If Not Regex.IsMatch(ServerIp, "^[A-Za-z0-9.\-:]+$") Then
                ' The pattern also fails on an empty box, because it needs at least one character.
                ' "time.windows.com" passes, while "a b" or "x&y" fail because a space and "&" are
                ' outside the allowed characters.
                OutputTB.Text = "Invalid server address !!!"
                Exit Sub
            End If
            Dim Service1 As New ServiceController("w32time")
            If Service1.Status <> ServiceControllerStatus.Running Then
                Service1.Start()
                Service1.WaitForStatus(ServiceControllerStatus.Running, ServiceTimeout)
            End If
            Service1.Dispose()

            Dim CmdOutput As String = ""
            ' With the default box text this runs "w32tm /config
            ' /manualpeerlist:time.windows.com,0x8 /syncfromflags:MANUAL".
            Dim CmdText As String = "w32tm /config /manualpeerlist:" & ServerIp & ",0x8 /syncfromflags:MANUAL"
            ' This only sends the peer-list configuration. No resync or restart happens here;
            ' those belong to SynchButton and RestartButton.
            RunCMD(CmdText, False, CmdOutput)
            OutputTB.Text = CmdOutput

        Catch ex As Exception
            Dim Alert As New Alert With {
                .Title = "Exception",
                .Description = "Set clock click event error- " & vbNewLine & ex.Message,
                .AlertType = Alert.AlertTypes.Error,
                .ButtonOptions = Alert.ButtonType.OK
            }
            Alert.ShowDialog()
            Alert.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Asks for confirmation first. Nothing is stopped or started unless the user picks OK.
    ''' </summary>
    Private Sub RestartButton_Click(sender As Object, e As EventArgs) Handles RestartButton.Click
        Try
            Dim Alert As New Alert With {
              .Title = "Restart",
              .Description = "Do you want to 'Restart' time service?",
              .AlertType = Alert.AlertTypes.Question,
              .ButtonOptions = Alert.ButtonType.OK_CANCEL
              }
            Alert.ShowDialog()
            If Alert.DialogResult = Windows.Forms.DialogResult.OK Then
                'restarting time service
                Dim Service1 As New ServiceController("w32time")
                ' When the service is not Running, the stop step is skipped and only a start is
                ' sent.
                If Service1.Status = ServiceControllerStatus.Running Then
                    ' Stop and Start only send their requests, so each waits for the service.
                    Service1.Stop()
                    Service1.WaitForStatus(ServiceControllerStatus.Stopped, ServiceTimeout)
                End If
                ' This pause runs on both paths, so every confirmed restart waits at least 200 ms
                ' before the start request.
                Threading.Thread.Sleep(200)
                Service1.Start()
                ' If Running is not reached within ServiceTimeout this throws, so the success text
                ' is shown only after a confirmed Running status.
                Service1.WaitForStatus(ServiceControllerStatus.Running, ServiceTimeout)
                If Service1.Status = ServiceControllerStatus.Running Then
                    OutputTB.Text = "Time service is restarted !!!"
                End If
                Service1.Dispose()
            End If
            ' The confirmation alert is disposed on both the OK path and the Cancel path.
            Alert.Dispose()
        Catch ex As Exception
            Dim Alert As New Alert With {
                .Title = "Exception",
                .Description = "Restart service click event error- " & vbNewLine & ex.Message,
                .AlertType = Alert.AlertTypes.Error,
                .ButtonOptions = Alert.ButtonType.OK
            }
            Alert.ShowDialog()
            Alert.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Runs Command_ through cmd.exe and returns only its standard output, since standard error is
    ''' not redirected. On any exception the output is set to "Error Occur !!!" and False is
    ''' returned. With ShowWindow_ True, /K keeps the shell open, so ReadToEnd blocks until that
    ''' window is closed.
    ''' </summary>
    Private Function RunCMD(Command_ As String, ShowWindow_ As Boolean, ByRef CmdOutput_ As String) As Boolean
        Try
            Dim cmd As Process
            cmd = New Process
            Dim CmdStartInfo As New ProcessStartInfo
            ' For example, Command_ "w32tm /tz" with ShowWindow_ False gives the arguments "/C
            ' w32tm /tz", so the shell exits when the command ends.
            CmdStartInfo.Arguments = If(ShowWindow_ = True, "/K", "/C") & " " & Command_
            ' The command runs from C:\, so any relative path inside Command_ would resolve there.
            CmdStartInfo.WorkingDirectory = "C:\"
            CmdStartInfo.FileName = "cmd"
            CmdStartInfo.CreateNoWindow = Not ShowWindow_
            ' Redirecting standard output requires UseShellExecute to be False.
            CmdStartInfo.UseShellExecute = False
            CmdStartInfo.RedirectStandardOutput = True
            If ShowWindow_ = True Then
                CmdStartInfo.WindowStyle = ProcessWindowStyle.Normal
            Else
                CmdStartInfo.WindowStyle = ProcessWindowStyle.Hidden
            End If
            cmd.StartInfo = CmdStartInfo
            cmd.Start()
            Threading.Thread.Sleep(100)
            ' Output is read to the end before WaitForExit, because waiting first can hang once
            ' the child fills the output pipe and blocks.
            CmdOutput_ = cmd.StandardOutput.ReadToEnd()
            cmd.WaitForExit()
            cmd.Dispose()
            ' True only means the process ran and its output was read; the command's exit code is
            ' not checked.
            Return True

        Catch ex As Exception
            ' The output is set before the alert, so callers that ignore the return value still
            ' display this text.
            CmdOutput_ = "Error Occur !!!"
            Dim Alert As New Alert With {
             .Title = "Exception",
             .Description = "Cmd extension event error- " & vbNewLine & ex.Message,
             .AlertType = Alert.AlertTypes.Error,
             .ButtonOptions = Alert.ButtonType.OK
            }
            Alert.ShowDialog()
            Alert.Dispose()
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns the first dotted group of four one-to-three-digit numbers found anywhere in Input_,
    ''' and sets Ip_ to "" when there is none.
    ''' </summary>
    Private Function TryExtractIp(Input_ As String, ByRef Ip_ As String) As Boolean
        Dim IpPattern As String = "\d{1,3}\.\d{1,3}\.\d{1,3}\.\d{1,3}"
        Dim Match_ As Match = Regex.Match(Input_, IpPattern)
        If Match_.Success Then
            Ip_ = Match_.Value
            Return True
        Else
            ' Ip_ is cleared on failure, so callers never see a leftover value.
            Ip_ = ""
            Return False
        End If
    End Function
#End Region

End Class
