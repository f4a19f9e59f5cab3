Namespace DocumentUi
Class DocumentForm

    ' The result follows the input as it is typed.
    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs) Handles TextBox1.TextChanged
        TextBox2.Text = ChineseCapitalNumerals.CapitalAmountConverter.FormatNumericText(TextBox1.Text)
    End Sub
End Class
End Namespace
