' Shows a loading message and a spinning progress control centred over its owner window, without
' keeping focus. On load it subscribes CenterOnOwner to the owner's Move and SizeChanged events,
' so an owner must be set before the form is shown. On closing it removes those handlers, closes
' the overlay, and stops and disposes the spinner. The first time it becomes visible it creates a
' LayeredForm overlay owned by itself.
Namespace LoadingUi
Partial Friend Class LoadingForm
    ''' <summary>
    ''' initialSize is read after InitializeComponent, so later centring always uses the designer
    ''' size even if this form is resized.
    ''' </summary>
    Public Sub New()
        ' 此调用是 Windows 窗体设计器所必需的。
        InitializeComponent()
        ' 在 InitializeComponent() 调用之后添加任何初始化。
        initialSize = MyBase.Size
    End Sub
	<Runtime.InteropServices.DllImport("user32.dll")> _
	Private Shared Function SetActiveWindow(ByVal hWnd As IntPtr) As IntPtr
	End Function
    Private closeRequested As Boolean = False
    Private overlay As LayeredWindowUi.LayeredForm
    Public Sub SetMessage(Optional ByVal message As String = "正在加载")
        Label1.Text = message
    End Sub
    Public Sub RequestClose()
        closeRequested = True
        Me.Close()
    End Sub
    Private initialSize As Size
    Private Sub LoadingForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        AddHandler Owner.Move, AddressOf CenterOnOwner
        AddHandler Owner.SizeChanged, AddressOf CenterOnOwner
        Call CenterOnOwner(Me, Nothing)
        BsRotationProgress1.Active = True
    End Sub
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        ' WM_MOUSEACTIVATE answered with MA_NOACTIVATE (3): a click does not activate this form,
        ' and the base handler is skipped.
        If m.Msg = &H21 Then
            m.Result = New IntPtr(3)
            Exit Sub
        End If
        ' On WM_ACTIVATE, if this form is becoming active, activation goes back to the window in
        ' LParam, the one being deactivated, or is cleared when none is given.
        If m.Msg = &H6 Then
            If (m.WParam.ToInt32() And &HFFFF) <> 0 Then
                If m.LParam <> IntPtr.Zero Then
                    Call SetActiveWindow(m.LParam)
                Else
                    Call SetActiveWindow(IntPtr.Zero)
                End If
            End If
        End If
        MyBase.WndProc(m)
    End Sub
    Private Sub CenterOnOwner(ByVal sender As Object, ByVal e As System.EventArgs)
        If Owner Is Nothing Then
            Exit Sub
        End If
        ' Example: owner at X=100 and 800 wide, initial width 300, gives X = 100 + (800 - 300) / 2
        ' = 350.
        Me.Location = New Point(CInt(Owner.Location.X + (Owner.Width - initialSize.Width) / 2), CInt(Owner.Location.Y + (Owner.Height - initialSize.Height) / 2))
        ' Opacity is raised only from zero, so the form shows once it has been placed; other
        ' opacity values are left alone.
        If Opacity = 0 Then
            Opacity = 1
        End If
    End Sub

    Private Sub LoadingForm_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        ' Exceptions are swallowed so the close still goes ahead, but once one step throws, the
        ' steps after it are skipped.
        Try
            If overlay IsNot Nothing Then
                Call overlay.Close()
            End If
            Call BSlibv.BSCGWin.Win32.AnimateWindow(Handle, 150, &H90000)
            BsRotationProgress1.Active = False
            Call BsRotationProgress1.Dispose()
            RemoveHandler Owner.Move, AddressOf CenterOnOwner
            RemoveHandler Owner.SizeChanged, AddressOf CenterOnOwner
        Catch ex As Exception
        End Try
    End Sub
    Protected Overrides Sub OnVisibleChanged(ByVal e As System.EventArgs)
        If Visible Then
            If Not DesignMode Then
                Call BSlibv.BSCGWin.Win32.AnimateWindow(Handle, 150, &HA0000)
            End If
            ' The overlay is created only once, so later hide/show cycles reuse it.
            If (Not DesignMode) And (overlay Is Nothing) Then
                overlay = New LayeredWindowUi.LayeredForm(Me)
                Call overlay.Show(Me)
            End If
            MyBase.OnVisibleChanged(e)
        Else
            MyBase.OnVisibleChanged(e)
            Call BSlibv.BSCGWin.Win32.AnimateWindow(Handle, 150, &H90000)
        End If
    End Sub
End Class
End Namespace
