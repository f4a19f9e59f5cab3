Imports App.Viewer
Imports BSlibv.BSExcelHelper.BSExcelReadWrite
Imports ChineseCapitalNumerals
Imports ExcelImport

''' <summary>
''' Each test builds a temporary workbook with NPOIExcelHelper, opens the main window on its Import
''' tab, presses the form's buttons, and then checks the grid and the messages that Ui records.
''' </summary>
Public Class ExcelImportTests
    ' A workbook of the given kind (".xls" or ".xlsx"); the first row is the header.
    Private Shared Function Workbook(ByVal kind As String, ParamArray rows As String()()) As String
        Dim table As New DataTable()
        For Each header As String In rows(0)
            table.Columns.Add(header)
        Next
        For Each row As String() In rows.Skip(1)
            table.Rows.Add(row)
        Next
        ' A new GUID name in the temp folder keeps the tests from sharing files, and the extension
        ' decides whether OutExcelToFile writes .xls or .xlsx.
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & kind)
        ' msg is ByRef, so VB passes the literal "" through a temporary copy and the failure text
        ' is dropped; only a False result fails the assertion.
        Assert.True(NPOIExcelHelper.OutExcelToFile(table, path, ""))
        Return path
    End Function

    ' Runs the steps with the main window open on its Import tab, as the toolbar button opens it.
    Private Shared Sub OnImportTab(ByVal steps As Action(Of ExcelImportForm))
        Ui.Run(Sub()
                   Using main As New MainForm
                       main.Show()
                       main.ToolStripButton5.PerformClick()
                       ' The steps get whatever the toolbar click leaves in _secondaryInstance,
                       ' and the cast fails if that is not an ExcelImportForm. Using disposes the
                       ' main window afterwards, even when an assertion throws.
                       steps(CType(main._secondaryInstance, ExcelImportForm))
                   End Using
               End Sub)
    End Sub

    ' The Import button, with the path chosen in its Open dialog.
    Private Shared Sub Import(ByVal form As ExcelImportForm, ByVal path As String)
        ' OnDialog answers the Open dialog with path while Answer runs the click on the Import
        ' button.
        Dim ui As New Ui With {.OnDialog = Sub(d) Ui.ChooseFile(d, path)}
        ui.Answer(Sub() form.BsButton1.PerformClick())
    End Sub

    Private Shared Function Column(ByVal form As ExcelImportForm, ByVal index As Integer) As Object()
        ' One grid column, top row first; cells that were never set give Nothing, which the
        ' conversion tests compare against.
        Return form.BsDataGridView1.Rows.Cast(Of DataGridViewRow)().Select(Function(r) r.Cells(index).Value).ToArray()
    End Function

    <Fact>
    Public Sub ImportShowsTheSheetTakesTheSourceColumnFromItsHeaderAndAddsTheResultColumn()
        ' The second header ends with the text of entry 1252, and the test expects the import to
        ' pick that column as the source by its header.
        Dim path As String = Workbook(".xlsx", {"Name", "Sum " & ResourceStrings.GetString(1252)}, {"a", "12.5"}, {"b", "3"})
        OnImportTab(Sub(form)
                        ' The Open dialog offers both kinds of workbook.
                        Dim types As Object() = Nothing
                        Dim ui As New Ui With {.OnDialog = Sub(d)
                                                               ' First throws when the dialog has no DropDownList
                                                               ' combo box, which fails the test before a file is
                                                               ' chosen.
                                                               types = d.Controls.OfType(Of ComboBox)().First(Function(b) b.DropDownStyle = ComboBoxStyle.DropDownList).Items.Cast(Of Object)().ToArray()
                                                               Ui.ChooseFile(d, path)
                                                           End Sub}
                        ui.Answer(Sub() form.BsButton1.PerformClick())
                        Assert.Equal({"*.xls", "*.xlsx"}, types)
                        ' The sheet's two headers are expected first, followed by the added result
                        ' column, titled with entry 1268.
                        Assert.Equal({"Name", "Sum " & ResourceStrings.GetString(1252), ResourceStrings.GetString(1268)}, form.BsDataGridView1.Columns.Cast(Of DataGridViewColumn)().Select(Function(c) c.HeaderText))
                        Assert.Equal({"12.5", "3"}, Column(form, 1))
                        ' Here "2" is both the number of data rows and the 1-based position of the
                        ' matched column, so this check alone cannot tell which of the two the box
                        ' shows.
                        Assert.Equal("2", form.BsTextBox1.Text)
                        Assert.True(form.BsButton2.Enabled)
                    End Sub)
    End Sub

    <Fact>
    Public Sub ADroppedWorkbookIsShownReadyToConvertAndAnyOtherFileGetsTheMessage()
        ' This test uses .xls so that the older workbook kind is covered alongside the .xlsx
        ' tests.
        Dim path As String = Workbook(".xls", {"Amount"}, {"7"})
        OnImportTab(Sub(form)
                        Dim ui As New Ui
                        ui.Answer(Sub()
                                      ' The text file is dropped first. Messages must then hold
                                      ' exactly that one entry, so dropping the workbook
                                      ' afterwards may raise no message.
                                      Drop(form.BsDataGridView1, "notes.txt")
                                      Drop(form.BsDataGridView1, path)
                                  End Sub)
                        Assert.Equal({"MsgBoxTS: " & ResourceStrings.GetString(1142)}, ui.Messages)
                        Assert.Equal({"7"}, Column(form, 0))
                        ' Two columns: the sheet's single column plus the added result column.
                        Assert.Equal(2, form.BsDataGridView1.ColumnCount)
                        Assert.True(form.BsButton2.Enabled)
                    End Sub)
    End Sub

    Private Shared Sub Drop(ByVal target As Control, ByVal path As String)
        Dim data As New DataObject(DataFormats.FileDrop, New String() {path})
        ' OnDragDrop is Protected in Control, so reflection calls it directly. This raises only
        ' DragDrop, without DragEnter, so a check made only in DragEnter is not exercised here.
        Dim onDragDrop = GetType(Control).GetMethod("OnDragDrop", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        onDragDrop.Invoke(target, {New DragEventArgs(data, 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy)})
    End Sub

    <Fact>
    Public Sub ConvertSkipsWhatItCannotReadAndTheTrialStopsAfterTheFifthRow()
        ' The six rows are traced as 1, x, 3, 4, 5, 6 to 1, nothing, 3, 4, 5, nothing: "x" cannot
        ' be read, and the trial stops after the fifth row, so the sixth stays empty.
        Dim path As String = Workbook(".xlsx", {"Amount"}, {"1"}, {"x"}, {"3"}, {"4"}, {"5"}, {"6"})
        OnImportTab(Sub(form)
                        Import(form, path)
                        Dim ui As New Ui
                        ui.Answer(Sub() form.BsButton2.PerformClick())
                        ' Taking FormatAmount as a Func(Of Decimal, String) lets the integer
                        ' literals below widen to Decimal.
                        Dim amount As Func(Of Decimal, String) = AddressOf CapitalAmountConverter.FormatAmount
                        Assert.Equal({amount(1), Nothing, amount(3), amount(4), amount(5), Nothing}, Column(form, 1))
                        Assert.Equal({"MsgBoxTS: " & ResourceStrings.GetString(1312)}, ui.Messages)
                        ' Once the trial message has been shown, the form must be usable again and
                        ' no progress dialog may remain open.
                        Assert.True(form.Enabled)
                        Assert.Empty(Application.OpenForms.OfType(Of Dialogs.ProgressDialog)())
                    End Sub)
    End Sub

    <Fact>
    Public Sub ConvertReadsCapitalAmountsBackToNumbers()
        Dim path As String = Workbook(".xlsx", {"Amount"}, {"叁"}, {"伍"})
        OnImportTab(Sub(form)
                        Import(form, path)
                        ' RadioButton2 turns the conversion around, so the capital numerals 叁 and
                        ' 伍 are expected back as "3" and "5".
                        form.RadioButton2.Checked = True
                        Dim ui As New Ui
                        ui.Answer(Sub() form.BsButton2.PerformClick())
                        Assert.Equal({"3", "5"}, Column(form, 1))
                    End Sub)
    End Sub

    <Fact>
    Public Sub TheProgressDialogsStopButtonEndsTheConversionWhenTheUserSaysSo()
        Dim path As String = Workbook(".xlsx", {"Amount"}, {"1"}, {"2"}, {"3"})
        OnImportTab(Sub(form)
                        Import(form, path)
                        ' The user presses Stop as the first result appears.
                        AddHandler form.BsDataGridView1.CellValueChanged,
                            Sub() Application.OpenForms.OfType(Of Dialogs.ProgressDialog)().Single().BsButton1.PerformClick()
                        ' The MsgBoxGO confirmation is answered with OK, so the stop goes ahead
                        ' and only the first row keeps a result.
                        Dim ui As New Ui With {.GoAnswer = DialogResult.OK}
                        ui.Answer(Sub() form.BsButton2.PerformClick())
                        Assert.Equal({CapitalAmountConverter.FormatAmount(1), Nothing, Nothing}, Column(form, 1))
                        Assert.Equal({"MsgBoxGO: " & ResourceStrings.GetString(1346)}, ui.Messages)
                    End Sub)
    End Sub

    <Fact>
    Public Sub ExportWritesTheGridToTheChosenFileAndWithNoRowsGivesTheMessage()
        Dim source As String = Workbook(".xlsx", {"Amount"}, {"1"}, {"2"})
        ' The target ends in .xls while the source is .xlsx, so the read-back below goes through
        ' the other workbook kind.
        Dim target As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".xls")
        OnImportTab(Sub(form)
                        Dim empty As New Ui
                        ' With nothing imported yet, the export is expected to refuse with the
                        ' no-rows message.
                        empty.Answer(Sub() form.BsButton3.PerformClick())
                        Assert.Equal({"MsgBoxTS: 没有行数据可以导出！"}, empty.Messages)

                        Import(form, source)
                        Dim ui As New Ui With {.OnDialog = Sub(d) Ui.ChooseFile(d, target)}
                        ui.Answer(Sub() form.BsButton3.PerformClick())
                        Assert.Equal({"MsgBoxOK: " & ResourceStrings.GetString(1666)}, ui.Messages)
                    End Sub)
        Dim written As New DataTable()
        ' The file is read back only after OnImportTab returns. Its headers must include the added
        ' result column, but only the source values are compared.
        Assert.True(NPOIExcelHelper.LoadingExcelFielToDataTable(target, written, ""))
        Assert.Equal({"Amount", ResourceStrings.GetString(1268)}, written.Columns.Cast(Of DataColumn)().Select(Function(c) c.ColumnName))
        Assert.Equal({"1", "2"}, written.Rows.Cast(Of DataRow)().Select(Function(r) r(0)))
    End Sub

    <Fact>
    Public Sub TheProgressDialogClosesOnlyOnRequestAndNeverDividesByZero()
        Ui.Run(Sub()
                   Using owner As New Form
                       owner.Show()
                       Dim store As New Hosting.KeyValueStore
                       ' The dialog is built directly with its own KeyValueStore, which is where a
                       ' close request is expected to show up.
                       Dim progress As New Dialogs.ProgressDialog(store)
                       progress.Show(owner)
                       ' Full opacity is expected right after Show.
                       Assert.Equal(1.0, progress.Opacity)
                       progress.SetProgressMaximum(0)
                       ' With a maximum of 0 and a progress of 1, the dialog must not divide by
                       ' zero; the label is expected to read 100, between entries 3662 and 3674.
                       progress.SetProgress(1)
                       Assert.Equal(ResourceStrings.ckb(3662) & "100" & ResourceStrings.ckb(3674), progress.Label3.Text)
                       progress.Close()
                       ' Close only records the request in store.IsClose and leaves the dialog
                       ' alive; RequestClose is what disposes it.
                       Assert.True(store.IsClose)
                       Assert.False(progress.IsDisposed)
                       progress.RequestClose()
                       Assert.True(progress.IsDisposed)
                   End Using
               End Sub)
    End Sub
End Class
