Namespace ExcelImport
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ExcelImportForm
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.BsButton1 = New BSlibv.BSGDI.CustomButton.BSButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.BsTextBox1 = New BSlibv.BSGDI.CustomTextBox.BSTextBox()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.BsButton2 = New BSlibv.BSGDI.CustomButton.BSButton()
        Me.BsButton3 = New BSlibv.BSGDI.CustomButton.BSButton()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.BsDataGridView1 = New BSlibv.BSGDI.CustomDataGridView.BSDataGridView()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.BsDataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.BsButton1)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.BsTextBox1)
        Me.GroupBox1.Controls.Add(Me.RadioButton1)
        Me.GroupBox1.Controls.Add(Me.RadioButton2)
        Me.GroupBox1.Controls.Add(Me.BsButton2)
        Me.GroupBox1.Controls.Add(Me.BsButton3)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(900, 60)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'BsButton1
        '
        Me.BsButton1.Location = New System.Drawing.Point(12, 22)
        Me.BsButton1.Name = "BsButton1"
        Me.BsButton1.Size = New System.Drawing.Size(90, 28)
        Me.BsButton1.TabIndex = 0
        Me.BsButton1.Text = "Import"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(120, 28)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "Source column"
        '
        'BsTextBox1
        '
        Me.BsTextBox1.Location = New System.Drawing.Point(225, 25)
        Me.BsTextBox1.Name = "BsTextBox1"
        Me.BsTextBox1.Size = New System.Drawing.Size(40, 23)
        Me.BsTextBox1.TabIndex = 1
        Me.BsTextBox1.Text = "1"
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Checked = True
        Me.RadioButton1.Location = New System.Drawing.Point(285, 26)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.TabIndex = 2
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "Number to capital"
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Location = New System.Drawing.Point(430, 26)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.TabIndex = 3
        Me.RadioButton2.Text = "Capital to number"
        '
        'BsButton2
        '
        Me.BsButton2.Enabled = False
        Me.BsButton2.Location = New System.Drawing.Point(580, 22)
        Me.BsButton2.Name = "BsButton2"
        Me.BsButton2.Size = New System.Drawing.Size(90, 28)
        Me.BsButton2.TabIndex = 4
        Me.BsButton2.Text = "Convert"
        '
        'BsButton3
        '
        Me.BsButton3.Location = New System.Drawing.Point(680, 22)
        Me.BsButton3.Name = "BsButton3"
        Me.BsButton3.Size = New System.Drawing.Size(90, 28)
        Me.BsButton3.TabIndex = 5
        Me.BsButton3.Text = "Export"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.BsDataGridView1)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        '
        'BsDataGridView1
        '
        Me.BsDataGridView1.AllowDrop = True
        Me.BsDataGridView1.AllowUserToAddRows = False
        Me.BsDataGridView1.BackgroundColor = System.Drawing.Color.White
        Me.BsDataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BsDataGridView1.Name = "BsDataGridView1"
        Me.BsDataGridView1.TabIndex = 0
        '
        'ExcelImportForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(900, 540)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "ExcelImportForm"
        Me.Text = "Import"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.BsDataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents BsDataGridView1 As BSlibv.BSGDI.CustomDataGridView.BSDataGridView
    Friend WithEvents BsButton1 As BSlibv.BSGDI.CustomButton.BSButton
    Friend WithEvents BsTextBox1 As BSlibv.BSGDI.CustomTextBox.BSTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents BsButton2 As BSlibv.BSGDI.CustomButton.BSButton
    Friend WithEvents BsButton3 As BSlibv.BSGDI.CustomButton.BSButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
End Class
End Namespace
