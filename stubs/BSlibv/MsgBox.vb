' Stand-in for BSlibv's message dialogs: MsgBoxOK and MsgBoxTS tell the message with an OK button;
' MsgBoxGO asks whether to go on, and gives DialogResult.OK for OK and Cancel for the other.
Namespace BSlibv
    Public Class MsgBoxOK
        Inherits Form

        Protected ReadOnly Buttons As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .FlowDirection = FlowDirection.RightToLeft, .Height = 40}

        Public Sub New(ByVal title As String, ByVal message As String)
            Text = title
            FormBorderStyle = FormBorderStyle.FixedDialog
            MaximizeBox = False
            MinimizeBox = False
            ShowInTaskbar = False
            StartPosition = FormStartPosition.CenterScreen
            ClientSize = New Size(360, 150)
            Dim ok As New Button With {.Text = "OK", .DialogResult = DialogResult.OK}
            Buttons.Controls.Add(ok)
            Controls.Add(New Label With {.Text = message, .Dock = DockStyle.Fill, .Padding = New Padding(12), .TextAlign = ContentAlignment.MiddleLeft})
            Controls.Add(Buttons)
            AcceptButton = ok
        End Sub
    End Class

    Public Class MsgBoxTS
        Inherits MsgBoxOK

        Public Sub New(ByVal title As String, ByVal message As String)
            MyBase.New(title, message)
        End Sub
    End Class

    Public Class MsgBoxGO
        Inherits MsgBoxOK

        Public Sub New(ByVal title As String, ByVal message As String)
            MyBase.New(title, message)
            Dim cancel As New Button With {.Text = "Cancel", .DialogResult = DialogResult.Cancel}
            Buttons.Controls.Add(cancel)
            CancelButton = cancel
        End Sub
    End Class
End Namespace
