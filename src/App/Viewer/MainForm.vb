' Hosts a main window whose tab control holds three child forms, each created the first time it is
' opened, along with toolbar buttons for moving between tabs and a status label that can blink.
' Each Open*Tab method keeps an instance, its tab page and a created flag, and builds a new page
' when the one added earlier has been disposed. Loading the form starts a background job that
' fills RegistryStorage.RegistryConfig.KeyNames and then opens the document tab. ShowStatus and
' Timer1_Tick share blinkTicks and ToolStripStatusLabel5 to flash a repeated message.
Namespace App.Viewer
Partial Class MainForm
    ''' <summary>
    ''' Instance, tab page and created flag form one group per tab. The flag stays True after the
    ''' first open, so later calls depend on the tab's IsDisposed to notice a closed page.
    ''' </summary>
    Public _documentInstance As Object
    Public _documentTab As Object
    Public _documentCreated As Boolean

    Public _reportInstance As Object
    Public _reportTab As Object
    Public _reportCreated As Boolean

    ''' <summary>
    ''' Counts Timer1 ticks since the current blink began, and ShowStatus resets it to zero.
    ''' </summary>
    Private blinkTicks As Integer = 0

    Public _secondaryInstance As Object
    Public _secondaryTab As Object
    Public _secondaryCreated As Boolean

    Sub New()

        ' 此调用是设计器所必需的。
        InitializeComponent()
        ' 在 InitializeComponent() 调用之后添加任何初始化。

    End Sub

    Public Sub OpenDocumentTab()
        If _documentCreated <> True Then
            _documentInstance = New DocumentUi.DocumentForm
            _documentTab = TabControl1.TabPages.Add(_documentInstance)
            _documentCreated = True
        Else
            If CType(_documentTab, Control).IsDisposed = True Then
                _documentInstance = New DocumentUi.DocumentForm
                _documentTab = TabControl1.TabPages.Add(_documentInstance)
            End If
            ' Only the reopen path calls SetToTabPackShow, while the first open relies on Add
            ' alone.
            TabControl1.TabPages.SetToTabPackShow(_documentTab)
        End If
    End Sub

    Public Sub OpenReportTab()
        If _reportCreated <> True Then
            _reportInstance = New ReportUi.ReportForm
            _reportTab = TabControl1.TabPages.Add(_reportInstance)
            _reportCreated = True
        Else
            ' The report tab is cast to BSlibv.BSTabPage.TabPage, where the other tabs use a
            ' Control cast.
            If CType(_reportTab, BSlibv.BSTabPage.TabPage).IsDisposed = True Then
                _reportInstance = New ReportUi.ReportForm
                _reportTab = TabControl1.TabPages.Add(_reportInstance)
            End If
            TabControl1.TabPages.SetToTabPackShow(CType(_reportTab, BSlibv.BSTabPage.TabPage))
        End If
    End Sub

    Private Sub Main_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        BackgroundWorker1.RunWorkerAsync()

        OpenDocumentTab()

        ' KeyPreview lets the form receive key events before the focused control does.
        Me.KeyPreview = True

    End Sub

    Private Sub ShowStatus(ByVal statusText As String, ByVal statusImage As Image)
        If statusImage IsNot Nothing Then
            ToolStripStatusLabel5.Image = statusImage
        Else
            ToolStripStatusLabel5.Image = ResourceAccess.ResourceStrings.就绪
        End If

        If statusText IsNot String.Empty Then
            ' Repeating the text already shown starts a blink rather than a silent update. New
            ' text stops any blink and clears the link styling, so the label returns to its plain
            ' state.
            If ToolStripStatusLabel5.Text = statusText Then
                Timer1.Start()
                blinkTicks = 0
            Else
                Timer1.Stop()
                ToolStripStatusLabel5.IsLink = False
            End If
            ToolStripStatusLabel5.Text = statusText
        Else
            ToolStripStatusLabel5.Text = "Ready"
        End If
    End Sub

    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        TabControl1.TabPages.BackSelectedTab()
    End Sub


    Private Sub ToolStripButton2_Click(sender As Object, e As EventArgs) Handles ToolStripButton2.Click
        TabControl1.TabPages.NextSelectedTab()
    End Sub

    Private Sub ToolStripButton4_Click(sender As Object, e As EventArgs) Handles ToolStripButton4.Click
        OpenDocumentTab()
    End Sub

    Private Sub ToolStripButton5_Click(sender As Object, e As EventArgs) Handles ToolStripButton5.Click
        OpenSecondaryTab()
    End Sub

    Public Sub OpenSecondaryTab()
        If _secondaryCreated <> True Then
            _secondaryInstance = New ExcelImport.ExcelImportForm
            _secondaryTab = TabControl1.TabPages.Add(_secondaryInstance)
            _secondaryCreated = True
        Else
            If CType(_secondaryTab, Control).IsDisposed = True Then
                _secondaryInstance = New ExcelImport.ExcelImportForm
                _secondaryTab = TabControl1.TabPages.Add(_secondaryInstance)
            End If
            TabControl1.TabPages.SetToTabPackShow(_secondaryTab)
        End If
    End Sub

    Private Sub 关于AToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 关于AToolStripMenuItem.Click
        Dim About As New AboutUi.AboutForm
        About.ShowDialog()
        ' ShowDialog hides the form on close rather than disposing it, so it is disposed here.
        About.Dispose()
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick

        ToolStripStatusLabel5.IsLink = Not ToolStripStatusLabel5.IsLink

        blinkTicks += 1

        ' The timer stops only on a tick that leaves IsLink False once at least 8 ticks have
        ' passed. Starting from False, the 8th tick lands on False and stops it. Starting from
        ' True, it stops on the 9th.
        If blinkTicks >= 8 And ToolStripStatusLabel5.IsLink = False Then
            Timer1.Stop()
        End If

    End Sub

    Private Sub 解锁限制ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 解锁限制ToolStripMenuItem.Click
        Dim NewactivationForm As New ad.SettingsForm
        NewactivationForm.ShowDialog()
    End Sub

    Private Sub BackgroundWorker1_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        ' Runs on a worker thread while Main_Load opens the document tab, and writes its result
        ' straight into KeyNames.
        RegistryStorage.RegistryConfig.KeyNames = HardwareIds.HardwareIdentifier.GetHashedIds()
    End Sub

    Private Sub BackgroundWorker1_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
    End Sub
End Class
End Namespace
