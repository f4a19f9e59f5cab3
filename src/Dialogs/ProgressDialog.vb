' A progress window that stays centred over its owner, fades in and out, and does not take focus
' when clicked. Close attempts are refused until RequestClose sets closeAllowed. Until then, a
' close attempt or the button only sets IsClose on the shared key-value store. The public setters
' update the title, the status label, the bar's range and value, and the percentage label.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text
Imports System.Runtime.InteropServices
Imports BSlibv.BSGDI

Namespace Dialogs
Partial Friend Class ProgressDialog

  Dim store As Hosting.KeyValueStore

  <DllImport("user32.dll")>
  Private Shared Function SetActiveWindow(hWnd As IntPtr) As IntPtr
  End Function

  ''' <summary>
  ''' The form size recorded in the constructor, so centring uses the designed size rather than the
  ''' current size.
  ''' </summary>
  Private loadsize As Size
  Dim closeAllowed As Boolean = False

  Private Sub ProgressDialog_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

    ' A user or system close is turned into a cancel request: the form stays open and the store's
    ' IsClose flag is raised instead.
    If Not closeAllowed Then
      e.Cancel = True
      store.IsClose = True
      Return
    End If
    BSlibv.BSCGWin.Win32.AnimateWindow(Me.Handle, 150, &H90000)    '淡出--隐藏
    ' These handlers were added in Load, and removing them stops the owner's moves from
    ' repositioning a closed form.
    RemoveHandler Me.Owner.Move, AddressOf ProgressDialog_SizeChanged
    RemoveHandler Me.Owner.SizeChanged, AddressOf ProgressDialog_SizeChanged
  End Sub


  Private Sub ProgressDialog_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

    AddHandler Me.Owner.Move, AddressOf ProgressDialog_SizeChanged
    AddHandler Me.Owner.SizeChanged, AddressOf ProgressDialog_SizeChanged

    ' Placing the form once here centres it before the owner first moves, and sets Opacity to 1 if
    ' it is still 0.
    ProgressDialog_SizeChanged(Me, Nothing)

  End Sub

  Private Sub ProgressDialog_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    If Me.Owner Is Nothing Then Exit Sub
    ' Example: an owner at X 100 with width 800 and a loadsize width of 300 gives X = 100 + (800 -
    ' 300) / 2 = 350.
    Me.Location = New Point(Me.Owner.Location.X + (Me.Owner.Width - loadsize.Width) / 2, Me.Owner.Location.Y + (Me.Owner.Height - loadsize.Height) / 2)
    If Me.Opacity = 0 Then
      Me.Opacity = 1
    End If
  End Sub

  Protected Overrides Sub OnVisibleChanged(e As EventArgs)

    If Me.Visible Then
      If Not Me.DesignMode Then
        BSlibv.BSCGWin.Win32.AnimateWindow(Me.Handle, 150, &HA0000)    '淡入--显示
      End If
      MyBase.OnVisibleChanged(e)
    Else
      MyBase.OnVisibleChanged(e)
      BSlibv.BSCGWin.Win32.AnimateWindow(Me.Handle, 150, &H90000)    '淡出--隐藏
    End If

  End Sub

  Public Sub RequestClose()
    closeAllowed = True
    Me.Close()
  End Sub

  '文字
  Public Sub SetStatusText(status As String)
    '文字
    Me.Label2.Text = status
  End Sub

  '改变最大值
  Public Sub SetProgressMaximum(max As Integer)
    '最大值
    If max <= 0 Then
      ' A maximum of zero or less becomes 1, which also keeps the percentage division in
      ' SetProgress off zero.
      max = 1
    End If
    If max < Me.BsProgressBar1.Minimum Then
      Me.BsProgressBar1.Maximum = Me.BsProgressBar1.Minimum
    End If
    Me.BsProgressBar1.Maximum = max
  End Sub

  '改变最小值
  Public Sub SetProgressMinimum(min As Integer)
    ' The minimum is clamped so it never exceeds the current maximum.
    If min > Me.BsProgressBar1.Maximum Then
      min = Me.BsProgressBar1.Maximum
    End If
    Me.BsProgressBar1.Minimum = min
  End Sub

  '改变值
  Public Sub SetProgress(value As Integer)
    '值
    Me.BsProgressBar1.Value = value

    '操作多少%
    Me.Label3.Text = ag.ResourceStrings.ckb(3662) & Fix(value / Me.BsProgressBar1.Maximum * 100).ToString() & ag.ResourceStrings.ckb(3674)
  End Sub

  '标题
  Public Sub SetTitle(title As String)
    Me.Text = title
  End Sub


  Private Sub BsButton1_Click(sender As Object, e As EventArgs) Handles BsButton1.Click
    store.IsClose = True
  End Sub


  '点击时不抢占焦点
  Protected Overrides Sub WndProc(ByRef m As Message)
    Const WM_MOUSEACTIVATE As Integer = &H21
    Const WM_NCACTIVATE As Integer = &H86
    Const MA_NOACTIVATE As Integer = 3
    Select Case m.Msg
      Case WM_MOUSEACTIVATE
        ' Answering MA_NOACTIVATE lets a click reach the dialog without making it the active
        ' window.
        m.Result = New IntPtr(MA_NOACTIVATE)
        Return
      Case WM_NCACTIVATE
        ' On an activating WM_NCACTIVATE, activation is handed to the window in LParam, or to
        ' none, and base processing still runs.
        If (m.WParam.ToInt32() And &HFFFF) <> 0 Then
          If m.LParam <> IntPtr.Zero Then
            SetActiveWindow(m.LParam)
          Else
            SetActiveWindow(IntPtr.Zero)
          End If
        End If
        MyBase.WndProc(m)
      Case Else
        MyBase.WndProc(m)
    End Select
  End Sub


  Public Sub New(ByRef host As Hosting.KeyValueStore)
    ' This call is required by the Designer.
    InitializeComponent()

    ' The store reference is kept so the closing code and the button can set IsClose on it.
    store = host

    ' Add any initialization after the InitializeComponent() call.

    loadsize = Me.Size

  End Sub

End Class

End Namespace
