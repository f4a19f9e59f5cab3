Imports BSlibv

Namespace ad
Class SettingsForm

    Private Sub SettingsForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Each key name held by RegistryConfig goes on its own line of the box.
        TextBox1.Lines = RegistryStorage.RegistryConfig.KeyNames.ToArray()
    End Sub

    ''' <summary>
    ''' The code is stored first; VerifyKeys then decides whether it unlocks this machine.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Trimming means a code of only spaces counts as empty, so it is refused before anything
        ' reaches the registry.
        Dim Code As String = TextBox2.Text.Trim()
        If Code = "" Then
            Dim MsgTs As New MsgBoxTS("信息提示", "Enter the activation code.")
            MsgTs.ShowDialog()
            Return
        End If
        RegistryStorage.RegistryConfig.SaveToRegistry(Code)
        If RegistryStorage.RegistryConfig.VerifyKeys() Then
            Dim MsgOk As New MsgBoxOK("信息提示", "Unlocked.")
            MsgOk.ShowDialog()
            ' The form closes only when the check passes; on failure it stays open so another code
            ' can be tried.
            Me.Close()
        Else
            Dim MsgErr As New MsgBoxTS("信息提示", "The activation code is not valid for this machine.")
            MsgErr.ShowDialog()
        End If
    End Sub
End Class
End Namespace
