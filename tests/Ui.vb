Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' Runs a test's steps on a UI thread of their own, and answers the modal dialogs that open
' meanwhile as a user would.
Friend NotInheritable Class Ui
    ' What each message box said, as "MsgBoxTS: text".
    Public ReadOnly Messages As New List(Of String)
    ' The answer to MsgBoxGO (go on or stop); the other message boxes get OK.
    Public GoAnswer As DialogResult = DialogResult.OK
    ' Called once for every other modal form; it must close the form.
    Public OnDialog As Action(Of Form)
    Private ReadOnly handled As New HashSet(Of Form)

    Public Shared Sub Run(ByVal steps As Action)
        Dim failure As Exception = Nothing
        Dim thread As New Thread(Sub()
                                     Try
                                         steps()
                                     Catch ex As Exception
                                         failure = ex
                                     End Try
                                 End Sub)
        thread.SetApartmentState(ApartmentState.STA)
        thread.Start()
        thread.Join()
        If failure IsNot Nothing Then Throw New Exception(failure.ToString(), failure)
    End Sub

    Public Sub Answer(ByVal steps As Action)
        Using timer As New System.Windows.Forms.Timer With {.Interval = 30}
            AddHandler timer.Tick, AddressOf Tick
            timer.Start()
            steps()
        End Using
    End Sub

    Private Sub Tick(sender As Object, e As EventArgs)
        For Each form As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If Not form.Visible OrElse Not form.Modal OrElse handled.Contains(form) Then Continue For
            handled.Add(form)
            If TypeOf form Is BSlibv.MsgBoxOK Then
                Messages.Add(form.GetType().Name & ": " & form.Controls.OfType(Of Label)().First().Text)
                form.DialogResult = If(TypeOf form Is BSlibv.MsgBoxGO, GoAnswer, DialogResult.OK)
            Else
                ' Answered from the message loop, so that the timer goes on ticking for the
                ' dialogs this one opens.
                Dim dialog As Form = form
                form.BeginInvoke(Sub() OnDialog(dialog))
            End If
        Next
    End Sub

    ' Answers a file dialog with the given path, as typed into its file name box.
    Public Shared Sub ChooseFile(ByVal dialog As Form, ByVal path As String)
        Dim boxes As New List(Of ComboBox)
        FindBoxes(dialog, boxes)
        boxes.First(Function(b) b.DropDownStyle = ComboBoxStyle.DropDown).Text = path
        dialog.AcceptButton.PerformClick()
    End Sub

    Private Shared Sub FindBoxes(ByVal parent As Control, ByVal boxes As List(Of ComboBox))
        For Each child As Control In parent.Controls
            If TypeOf child Is ComboBox Then boxes.Add(CType(child, ComboBox))
            FindBoxes(child, boxes)
        Next
    End Sub
End Class
