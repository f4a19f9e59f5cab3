Namespace LayeredWindowUi
    <Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
    Partial Class LayeredForm
        Inherits System.Windows.Forms.Form

        <System.Diagnostics.DebuggerNonUserCode()>
        Protected Overrides Sub Dispose(disposing As Boolean)
            Try
                If disposing Then
                    If Not components Is Nothing Then components.Dispose()
                End If
            Finally
                MyBase.Dispose(disposing)
            End Try
        End Sub

        Private components As System.ComponentModel.IContainer

        <Global.System.Diagnostics.DebuggerStepThrough()>
        Private Sub InitializeComponent()
            Me.SuspendLayout()
            Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
            Me.ClientSize = New System.Drawing.Size(391, 219)
            Me.DoubleBuffered = True
            Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
            Me.MaximizeBox = False
            Me.MinimizeBox = False
            Me.Name = ag.ResourceStrings.GetString(3080)
            Me.ShowIcon = False
            Me.ShowInTaskbar = False
            Me.Text = ag.ResourceStrings.GetString(3080)
            Me.ResumeLayout(False)
        End Sub

    End Class
End Namespace
