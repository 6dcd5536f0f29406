Public Class JobTests
    'Clicks the named button of the next Alert that opens, as a user would, and keeps its title
    Private AlertTitle As String = ""

    Private Sub Answer(ButtonName_ As String)
        Dim Clicker As New Timer With {.Interval = 200}
        AddHandler Clicker.Tick,
            Sub()
                For Each OpenForm As Form In Application.OpenForms
                    If TypeOf OpenForm Is Alert AndAlso OpenForm.Visible Then
                        Clicker.Stop()
                        AlertTitle = OpenForm.Text
                        CType(OpenForm.Controls(ButtonName_), Button).PerformClick()
                        Exit For
                    End If
                Next
            End Sub
        Clicker.Start()
    End Sub

    Private Function OpenProgram() As Time_Synch
        Dim Program As New Time_Synch
        Program.Show()
        Return Program
    End Function

    <Fact>
    Public Sub Start_ShowsVersion()
        Dim Program = OpenProgram()
        Assert.Equal("Time Synch", Program.Text)
        Assert.Equal("Version: 1.0.1", Program.Controls("Label10").Text)
    End Sub

    <Fact>
    Public Sub Alert_OkCancel_GivesTheButtonsResult()
        For Each Choice In {"Cancel_Button", "OK_Button"}
            Dim Question As New Alert With {.Title = "Restart", .AlertType = Alert.AlertTypes.Question,
                                            .ButtonOptions = Alert.ButtonType.OK_CANCEL}
            Answer(Choice)
            Dim Result = Question.ShowDialog()
            Assert.Equal("Restart", AlertTitle)
            Assert.Equal(If(Choice = "OK_Button", DialogResult.OK, DialogResult.Cancel), Result)
            Question.Dispose()
        Next
    End Sub
End Class
