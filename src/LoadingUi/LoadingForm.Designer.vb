Namespace LoadingUi
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LoadingForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents BsRotationProgress1 As BSlibv.BSGDI.RotationProgress.BSRotationProgress
    Friend WithEvents Label1 As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
                If Not components Is Nothing Then
                    CType(components, IDisposable).Dispose()
                End If
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    ''' <summary>
    ''' 必需的设计器变量。
    ''' </summary>
    ''' <remarks></remarks>
    Private components As Object

    ''' <summary>
    ''' Windows窗体设计器所必需的方法 - 不要使用代码编辑器修改此方法的内容。
    ''' </summary>
    ''' <remarks></remarks>
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.BsRotationProgress1 = New BSlibv.BSGDI.RotationProgress.BSRotationProgress()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'BsRotationProgress1
        '
        Me.BsRotationProgress1.Active = False
        Me.BsRotationProgress1.BackColor = System.Drawing.Color.FromArgb(CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.BsRotationProgress1.Color = System.Drawing.Color.Red
        Me.BsRotationProgress1.InnerCircleRadius = 15
        Me.BsRotationProgress1.Location = New System.Drawing.Point(85, 15)
        Me.BsRotationProgress1.Name = "BsRotationProgress1"
        Me.BsRotationProgress1.NumberSpoke = 65
        Me.BsRotationProgress1.OuterCircleRadius = 18
        Me.BsRotationProgress1.RotationSpeed = 20
        Me.BsRotationProgress1.Size = New System.Drawing.Size(70, 50)
        Me.BsRotationProgress1.SpokeThickness = 5
        Me.BsRotationProgress1.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoEllipsis = True
        Me.Label1.Location = New System.Drawing.Point(1, 67)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(238, 18)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "正在加载"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Form1
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(240, 90)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.BsRotationProgress1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "Form1"
        Me.Opacity = 0R
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "Form1"
        Me.ResumeLayout(False)

    End Sub
End Class
End Namespace
