Imports System.Reflection
Imports App.Viewer
Imports ChineseCapitalNumerals

''' <summary>
''' Drives the main window on an STA thread through Ui.Run to check its tab handling, the live
''' amount conversion in the document tab, the about dialog and the unlock dialog. Tabs are opened
''' with toolbar buttons or OpenReportTab. They are closed by a simulated mouse-up over a tab's
''' close area, raised through reflection on the protected OnMouseUp. Modal dialogs are answered by
''' a Ui instance whose timer hands each form to OnDialog, while message boxes are recorded in its
''' Messages. The unlock test clears the stored code before and after with
''' RegistryTests.ClearRegistry, because the dialog leaves a code in the registry.
''' </summary>
Public Class MainFormTests
    Private Shared Function TabNames(ByVal main As MainForm) As String()
        Return main.TabControl1.TabPages.Cast(Of TabPage)().Select(Function(p) p.Text).ToArray()
    End Function

    <Fact>
    Public Sub EachTabOpensOnceIsSelectedAgainAndReopensAfterItIsClosed()
        Ui.Run(Sub()
                   Using main As New MainForm
                       main.Show()
                       ' A fresh window holds only the document tab. ToolStripButton5 and
                       ' OpenReportTab then append Import and Report in call order.
                       Assert.Equal({"Document"}, TabNames(main))
                       main.ToolStripButton5.PerformClick()
                       main.OpenReportTab()
                       Assert.Equal({"Document", "Import", "Report"}, TabNames(main))
                       ' ToolStripButton1 and ToolStripButton2 bring the second and third tabs
                       ' forward.
                       main.ToolStripButton1.PerformClick()
                       Assert.Equal(1, main.TabControl1.SelectedIndex)
                       main.ToolStripButton2.PerformClick()
                       Assert.Equal(2, main.TabControl1.SelectedIndex)

                       ' Each opener runs while another tab is selected. Its own tab ending up
                       ' selected, with the count still three, shows that it switched to the
                       ' existing page rather than adding a duplicate.
                       Dim openers As New Dictionary(Of String, Action) From {
                           {"Document", Sub() main.ToolStripButton4.PerformClick()},
                           {"Import", Sub() main.ToolStripButton5.PerformClick()},
                           {"Report", Sub() main.OpenReportTab()}}
                       For Each opener In openers
                           ' FindIndex picks the first tab whose caption differs from the
                           ' opener's, which is index 1 for Document and index 0 for the others.
                           main.TabControl1.SelectedIndex = Array.FindIndex(TabNames(main), Function(n) n <> opener.Key)
                           opener.Value.Invoke()
                           Dim page As TabPage = main.TabControl1.SelectedTab
                           Assert.Equal(opener.Key, page.Text)
                           Assert.Equal(3, main.TabControl1.TabCount)
                           ' A click on the tab's close button (x).
                           Dim tab = main.TabControl1.GetTabRect(main.TabControl1.SelectedIndex)
                           ' The point lies 11 pixels left of the tab's right edge at mid-height.
                           ' For a tab spanning x 0 to 80 and y 0 to 20, that is (69, 10).
                           Dim click As New MouseEventArgs(MouseButtons.Left, 1, tab.Right - 11, tab.Top + tab.Height \ 2, 0)
                           ' OnMouseUp is protected on Control, so reflection is used to raise it
                           ' directly.
                           GetType(Control).GetMethod("OnMouseUp", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(main.TabControl1, {click})
                           Assert.Equal(2, main.TabControl1.TabCount)
                           ' After a close, a remaining tab must be selected and visible. The
                           ' opener's name in the message shows which case failed.
                           Assert.True(main.TabControl1.SelectedTab.Visible, opener.Key)
                           opener.Value.Invoke()
                           Assert.Equal(3, main.TabControl1.TabCount)
                           Assert.Equal(opener.Key, main.TabControl1.SelectedTab.Text)
                           ' Reopening must create a new page rather than revive the closed one.
                           Assert.NotSame(page, main.TabControl1.SelectedTab)
                       Next
                   End Using
               End Sub)
    End Sub

    <Fact>
    Public Sub TheDocumentTabShowsTheAmountAsItIsTyped()
        Ui.Run(Sub()
                   Using main As New MainForm
                       main.Show()
                       ' _documentInstance holds the form embedded in the Document tab, and typing
                       ' into its TextBox1 updates TextBox2 immediately.
                       Dim document As DocumentUi.DocumentForm = CType(main._documentInstance, DocumentUi.DocumentForm)
                       document.TextBox1.Text = "1234.5"
                       ' A parsable amount shows the converter's own formatting, while text that
                       ' does not parse shows a fixed resource string.
                       Assert.Equal(CapitalAmountConverter.FormatAmount(1234.5D), document.TextBox2.Text)
                       document.TextBox1.Text = "12a"
                       Assert.Equal(ResourceStrings.ckb(2326), document.TextBox2.Text)
                   End Using
               End Sub)
        ' The lower section of an amount such as 10001 keeps its zero before the one.
        Dim formatSection As MethodInfo = GetType(CapitalAmountConverter).GetMethod("FormatUnitGroups", BindingFlags.NonPublic Or BindingFlags.Static)
        ' FormatUnitGroups is private and static, so it is reached by reflection. Its result for
        ' "0001" must be exactly these two resource strings concatenated.
        Assert.Equal(ResourceStrings.ckb(2224) & ResourceStrings.ckb(2272), formatSection.Invoke(Nothing, {"0001"}))
    End Sub

    <Fact>
    Public Sub AboutShowsTheTitleAndVersionAndItsButtonClosesIt()
        Ui.Run(Sub()
                   Using main As New MainForm
                       main.Show()
                       Dim shown As String = Nothing
                       Dim about As AboutUi.AboutForm = Nothing
                       ' OnDialog must close the form, because main's menu click blocks in the
                       ' modal loop until it does. Here the about button does the closing after
                       ' the label text is recorded.
                       Dim ui As New Ui With {.OnDialog = Sub(d)
                                                              about = CType(d, AboutUi.AboutForm)
                                                              shown = about.Label1.Text
                                                              about.Button1.PerformClick()
                                                          End Sub}
                       ui.Answer(Sub() main.关于AToolStripMenuItem.PerformClick())
                       Assert.Contains("App", shown)
                       Assert.Contains(GetType(MainForm).Assembly.GetName().Version.ToString(), shown)
                       ' Visible is False once the button has dismissed the dialog.
                       Assert.False(about.Visible)
                   End Using
               End Sub)
    End Sub

    <Fact>
    Public Sub UnlockAsksForACodeAndRefusesAMadeUpOne()
        RegistryTests.ClearRegistry()
        Try
            Ui.Run(Sub()
                       Using main As New MainForm
                           main.Show()
                           Dim ui As New Ui With {.OnDialog = Sub(d)
                                                                  ' The first click with an empty code must bring up a
                                                                  ' prompt, and the second with a made-up code a
                                                                  ' refusal. Close then ends the modal loop.
                                                                  Dim settings As ad.SettingsForm = CType(d, ad.SettingsForm)
                                                                  settings.Button1.PerformClick()
                                                                  settings.TextBox2.Text = "bWFkZSB1cA=="
                                                                  settings.Button1.PerformClick()
                                                                  settings.Close()
                                                              End Sub}
                           ui.Answer(Sub() main.解锁限制ToolStripMenuItem.PerformClick())
                           ' Each message box is recorded as its type name and label text, in the
                           ' order it appeared.
                           Assert.Equal({"MsgBoxTS: Enter the activation code.", "MsgBoxTS: The activation code is not valid for this machine."}, ui.Messages)
                       End Using
                   End Sub)
            ' Checked after the UI thread has ended: the refused code must still have been saved
            ' to the registry.
            Assert.Equal("bWFkZSB1cA==", RegistryStorage.RegistryConfig.ReadFromRegistry())
        Finally
            RegistryTests.ClearRegistry()
        End Try
    End Sub
End Class
