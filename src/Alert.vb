''' <summary>
''' Dialog that, on Load, copies its four properties into the window: the title, the message, a
''' question icon for Question and an error icon otherwise, and a Cancel button shown only for
''' OK_CANCEL. Set the properties before showing it.
''' </summary>
Public Class Alert
    Public Enum AlertTypes
        [Error]
        Question
    End Enum

    Public Enum ButtonType
        OK
        OK_CANCEL
    End Enum

    Public Property Title As String = ""
    Public Property Description As String = ""
    Public Property AlertType As AlertTypes = AlertTypes.Error
    Public Property ButtonOptions As ButtonType = ButtonType.OK

    Private Sub Alert_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = Title
        DescriptionLabel.Text = Description
        IconBox.Image = If(AlertType = AlertTypes.Question, SystemIcons.Question, SystemIcons.Error).ToBitmap()
        Cancel_Button.Visible = (ButtonOptions = ButtonType.OK_CANCEL)
    End Sub
End Class
