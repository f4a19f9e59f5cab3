' Converts amounts in one column of an Excel sheet between plain numbers and Chinese capital
' numerals, then lets the user save the result back to Excel. A workbook arrives either by
' dropping it on the grid or by choosing it in an open dialog, and both paths end in ShowImported,
' which fills the grid, guesses the source column and appends an empty result column. The convert
' button then walks every grid row, reading the column number typed in BsTextBox1 and writing into
' the last grid column. The save button exports the whole grid, result column included.
Imports System.IO
Imports System.Windows.Forms
Imports BSlibv

Namespace ExcelImport
Class ExcelImportForm

    ''' <summary>
    ''' Evaluated during construction, so the resource strings it reads must already be available
    ''' when the form is created.
    ''' </summary>
    Private TemplatePath As Object = GetTemplatePath()

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub ExcelImportForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    End Sub

#Region "托放"

    Private Sub BsDataGridView1_DragEnter(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles BsDataGridView1.DragEnter
        ' Only file drops get the Copy effect, so text or other dragged data shows the no-drop
        ' cursor and DragDrop is never raised for it.
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            ' Possible target flags: Move, Copy, Scroll, Link
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    Private Sub BsDataGridView1_DragDrop(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles BsDataGridView1.DragDrop
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            Dim Paths() As String = e.Data.GetData(DataFormats.FileDrop)
            ' Only the first dropped file is looked at and any others are ignored.
            If Path.GetExtension(Paths(0)) <> ".xls" And Path.GetExtension(Paths(0)) <> ".xlsx" Then
                Dim msgboxts1 As New MsgBoxTS("信息提示", ag.ResourceStrings.GetString(1142))
                msgboxts1.ShowDialog()
            Else
                Dim ErrorMessage As String = ""
                Dim DT As New DataTable()
                ' The loader fills DT in place and reports problems through ErrorMessage instead
                ' of throwing, so a False result is shown to the user as text.
                If BSExcelHelper.BSExcelReadWrite.NPOIExcelHelper.LoadingExcelFielToDataTable(Paths(0), DT, ErrorMessage) Then
                    ShowImported(DT)
                Else
                    Dim msgboxts2 As New MsgBoxTS("信息提示", ErrorMessage)
                    msgboxts2.ShowDialog()
                End If
                GC.Collect()
            End If
        End If
    End Sub

#End Region

#Region "导入"

    Private Sub BsButton1_Click(sender As Object, e As EventArgs) Handles BsButton1.Click
        Dim OpenF As OpenFileDialog
        Dim ErrorMessage As String
        Dim DT As DataTable
        OpenF = New OpenFileDialog
        OpenF.Filter = "*.xls|*.xls|*.xlsx|*.xlsx"
        ' FilterIndex is 1-based, so 2 preselects the .xlsx entry.
        OpenF.FilterIndex = 2
        OpenF.RestoreDirectory = True
        If OpenF.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ErrorMessage = ""
            DT = New DataTable
            If BSExcelHelper.BSExcelReadWrite.NPOIExcelHelper.LoadingExcelFielToDataTable(OpenF.FileName, DT, ErrorMessage) Then
                ShowImported(DT)
            Else
                Dim MsgErr As New MsgBoxTS("信息提示", ErrorMessage)
                MsgErr.ShowDialog()
            End If
        End If
        GC.Collect()
    End Sub

    ''' <summary>
    ''' Shows an imported table, whether opened or dropped, ready to convert.
    ''' </summary>
    Private Sub ShowImported(ByVal DT As DataTable)
        ' Captured before the result column is added, so LastCol + 1 becomes both the new column's
        ' name and its index.
        Dim LastCol As Integer
        Me.BsDataGridView1.BSAddSetData(DT)
        LastCol = Me.BsDataGridView1.ColumnCount - 1
        ' Scans the headers left to right and stops at the first match; with a match at index 2
        ' the text box gets "3", because the user-facing column number is 1-based.
        For i As Integer = 0 To LastCol
            If InStr(Me.BsDataGridView1.Columns(i).HeaderText, ag.ResourceStrings.GetString(1252)) > 0 Or InStr(Me.BsDataGridView1.Columns(i).HeaderText, ag.ResourceStrings.GetString(1260)) > 0 Then
                Me.BsTextBox1.BSText = (i + 1).ToString
                Exit For
            End If
        Next
        ' With four loaded columns, LastCol is 3 and a column named "4" lands at index 4, which is
        ' ColumnCount - 1, the cell that the convert loop writes to.
        Me.BsDataGridView1.Columns.Add(CStr(LastCol + 1), ag.ResourceStrings.GetString(1268))
        Me.BsButton2.Enabled = True
    End Sub

    Private Sub BsButton2_Click(sender As Object, e As EventArgs) Handles BsButton2.Click
        Dim ColTxt As String
        ' An empty grid gives -1, so nothing runs and no progress dialog appears.
        Dim RowMax As Long = Me.BsDataGridView1.RowCount - 1
        If RowMax >= 0 Then
            ' The form stays disabled while rows are processed, yet DoEvents keeps the progress
            ' dialog responsive to a close request.
            Me.Enabled = False
            ' The same store is handed to the progress dialog, and its IsClose flag is polled once
            ' per row below.
            Dim Store As New Hosting.KeyValueStore
            Dim Progress As New Dialogs.ProgressDialog(Store)
            Progress.Show(Me)
            Progress.SetStatusText(ag.ResourceStrings.GetString(1280))
            Progress.SetProgressMaximum(Me.BsDataGridView1.RowCount)
            Dim Stopped As Boolean = False
            For i As Long = 0 To RowMax
                Application.DoEvents()
                Dim CellText As String = ""
                Try
                    ' The text box holds a 1-based column number; text that Val reads as 0 gives
                    ' index -1, which throws and skips the row without touching progress.
                    CellText = CStr(Me.BsDataGridView1.Rows(CInt(i)).Cells(CInt(Val(Me.BsTextBox1.Text) - 1)).Value)
                Catch ex As Exception
                    CellText = ""
                    Continue For
                End Try
                Progress.SetStatusText(ag.ResourceStrings.GetString(1298) & CellText)
                Try
                    If Me.RadioButton1.Checked Then
                        ' A cell that CDec cannot read throws into the empty Catch, so that row's
                        ' result cell is simply left blank.
                        ColTxt = ChineseCapitalNumerals.CapitalAmountConverter.FormatAmount(CDec(CellText))
                        Me.BsDataGridView1.Rows(CInt(i)).Cells(Me.BsDataGridView1.ColumnCount - 1).Value = ColTxt
                    Else
                        ColTxt = CStr(ChineseCapitalNumerals.CapitalAmountConverter.ParseAmount(CellText))
                        Me.BsDataGridView1.Rows(CInt(i)).Cells(Me.BsDataGridView1.ColumnCount - 1).Value = ColTxt
                    End If
                Catch ex As Exception
                End Try
                ' True only when i is 4, the fifth row, so the registration check runs once per
                ' conversion.
                Dim IsFifth As Boolean = i + 10 = 14
                If IsFifth Then
                    Dim NotRegistered As Boolean = Not RegistryStorage.RegistryConfig.VerifyKeys()
                    If NotRegistered Then
                        Dim MsgTs As New MsgBoxTS("信息提示", ag.ResourceStrings.GetString(1312))
                        MsgTs.ShowDialog()
                        Stopped = True
                        Exit For
                    End If
                End If
                If Store.IsClose Then
                    Me.Focus()
                    Dim MsgGo As New MsgBoxGO(ag.ResourceStrings.GetString(1332), ag.ResourceStrings.GetString(1346))
                    If MsgGo.ShowDialog() = Windows.Forms.DialogResult.OK Then
                        Progress.RequestClose()
                        Stopped = True
                        Exit For
                    Else
                        ' Declining the prompt clears the flag so the loop keeps going instead of
                        ' asking again on the next row.
                        Store.IsClose = False
                    End If
                Else
                    ' Progress is 1-based, so after the last row it equals the RowCount maximum.
                    Progress.SetProgress(CInt(i + 1))
                End If
            Next
            Progress.RequestClose()
            Me.Enabled = True
            ' Success is told only when every row was gone through.
            If Not Stopped Then
                Dim MsgTiTl As New MsgBoxOK("信息提示", "成功")
                MsgTiTl.ShowDialog()
            End If
        End If
    End Sub

    Public Function GetTemplatePath() As String
        Dim DirPath As String = Application.StartupPath & ag.ResourceStrings.GetString(1382)
        Dim FullPath As String = ag.ResourceStrings.GetString(1406) & DirPath & ag.ResourceStrings.GetString(1436)
        Return FullPath
    End Function

#End Region

    Private Sub BsButton3_Click(sender As Object, e As EventArgs) Handles BsButton3.Click
        Dim SaveF As SaveFileDialog
        Dim OTPath As String
        Dim MsgTiTl As MsgBoxOK
        Dim MsgErr As MsgBoxOK
        If Me.BsDataGridView1.Rows.Count > 0 Then
            SaveF = New SaveFileDialog
            OTPath = ""
            With SaveF
                .RestoreDirectory = True
                .AddExtension = True
                .DefaultExt = ag.ResourceStrings.GetString(1520)
                .Filter = "*.xlsx|*.xlsx|*.xls|*.xls"
                .Title = ag.ResourceStrings.GetString(1614)
                ' Appends a 14-digit timestamp down to the second, so repeated exports get
                ' distinct default names.
                .FileName = "数字中文大写" & Format(Now, "yyyyMMddHHmmss")
                If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                    ' The grid, including the appended result column, is turned into a table and
                    ' written to the chosen path; OTPath is filled by the writer.
                    If BSExcelHelper.BSExcelReadWrite.NPOIExcelHelper.OutExcelToFile(BSTools.GetDgvToTable(Me.BsDataGridView1), SaveF.FileName, OTPath) Then
                        MsgTiTl = New MsgBoxOK("信息提示", ag.ResourceStrings.GetString(1666))
                        MsgTiTl.ShowDialog()
                    Else
                        MsgErr = New MsgBoxOK("信息提示", "导出excel完成" & vbCr & "文件地址：" & OTPath)
                        MsgErr.ShowDialog()
                    End If
                End If
            End With
        Else
            Dim MsgTs As New MsgBoxTS("信息提示", "没有行数据可以导出！")
            MsgTs.ShowDialog()
        End If
    End Sub
End Class
End Namespace
