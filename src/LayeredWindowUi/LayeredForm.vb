' Builds a borderless layered window that sits behind a target form as a drop shadow, 5 pixels
' larger on every side. The constructor copies the target's position, size and display settings
' and subscribes to its location, size and visibility events. It then paints the shadow bitmap
' through UpdateLayeredWindow. After that, the event handlers keep position, size and visibility
' in step, and a resize repaints the bitmap. WndProc keeps clicks from activating the shadow and
' hands activation back, while the extended styles let mouse input fall through to the windows
' beneath.
Imports System.Runtime.InteropServices
Imports BSlibv.BSCGWin

Namespace LayeredWindowUi
    Class LayeredForm

#Region "API"

        <DllImport("user32.dll", EntryPoint:="SetActiveWindow")>
        Private Shared Function SetActiveWindow(hWnd As IntPtr) As IntPtr

        End Function

#End Region

        ''' <summary>
        ''' 被陰影視窗包圍的視窗
        ''' </summary>
        Private forms As System.Windows.Forms.Form

        ''' <summary>
        ''' 建立陰影視窗
        ''' </summary>
        ''' <param name="form">被包圍的視窗</param>
        ''' <remarks></remarks>
        Public Sub New(ByVal form As Form)
            Me.InitializeComponent()
            forms = form
            Me.InitializeComponent()
            Me.TopMost = form.TopMost
            forms.BringToFront()
            Me.ShowInTaskbar = False
            Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
            '調整窗體位置
            Me.Location = New Point(form.Location.X - 5, form.Location.Y - 5)
            Me.Icon = form.Icon
            '設置是否顯示程式圖標
            Me.ShowIcon = form.ShowIcon
            '調整窗體大小
            Me.Width = form.Width + 10
            ' For a 400x300 target at (100,200), the shadow becomes 410x310 at (95,195), which
            ' leaves a 5-pixel band on each side.
            Me.Height = form.Height + 10
            Me.Text = form.Text
            ' Each handler reads the stored forms field rather than its sender.
            AddHandler form.LocationChanged, AddressOf Forms_LocationChanged
            AddHandler form.SizeChanged, AddressOf Forms_SizeChanged
            AddHandler form.VisibleChanged, AddressOf Forms_VisibleChanged
            ' UpdateLayeredBitmap uses Me.Handle, which creates the window with the WS_EX_LAYERED
            ' bit from CreateParams, so the bitmap can be pushed before ApplyLayeredExStyle adds
            ' the transparent bit.
            Me.UpdateLayeredBitmap()
            Me.ApplyLayeredExStyle()
        End Sub

        Protected Overrides Sub WndProc(ByRef m As Message)
            ' This is WM_MOUSEACTIVATE; returning 3 (MA_NOACTIVATE) stops a click from activating
            ' the shadow, and returning early keeps base handling from replacing that result.
            If m.Msg = &H21 Then
                m.Result = New IntPtr(3)
                Return
            End If
            ' WM_ACTIVATE. When the low word of wParam is nonzero, this window is being activated,
            ' so activation is handed back to the window in lParam, the one being deactivated,
            ' through SetActiveWindow before the default handling runs.
            If m.Msg = &H6 Then
                If (m.WParam.ToInt32() And &HFFFF) <> 0 Then
                    If m.LParam <> IntPtr.Zero Then
                        SetActiveWindow(m.LParam)
                    Else
                        SetActiveWindow(IntPtr.Zero)
                    End If
                End If
            End If
            ' Every message except WM_MOUSEACTIVATE reaches base handling, including WM_ACTIVATE
            ' after activation has been handed back.
            MyBase.WndProc(m)
        End Sub

        ''' <summary>
        ''' 同步被包圍視窗的狀態並掛接事件
        ''' </summary>
        Private Sub AddHandler_FromePaint()
            ' Repeats the constructor's synchronization. Each call adds another subscription to
            ' the three events, so each handler then runs one more time per event.
            Me.TopMost = forms.TopMost
            forms.BringToFront()
            Me.ShowInTaskbar = False
            Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
            Me.Location = New Point(forms.Location.X - 5, forms.Location.Y - 5)
            Me.Icon = forms.Icon
            Me.ShowIcon = forms.ShowIcon
            Me.Width = forms.Width + 10
            Me.Height = forms.Height + 10
            Me.Text = forms.Text
            AddHandler forms.LocationChanged, AddressOf Forms_LocationChanged
            AddHandler forms.SizeChanged, AddressOf Forms_SizeChanged
            AddHandler forms.VisibleChanged, AddressOf Forms_VisibleChanged
            Me.UpdateLayeredBitmap()
            Me.ApplyLayeredExStyle()
        End Sub

        Protected Overrides ReadOnly Property CreateParams As CreateParams
            Get
                Dim cp As CreateParams = MyBase.CreateParams
                'WS_EX_LAYERED
                cp.ExStyle = cp.ExStyle Or &H80000
                Return cp
            End Get
        End Property

        ''' <summary>
        ''' Turns on double-buffered user painting and turns off automatic scaling, so the window's
        ''' pixel size is never rescaled.
        ''' </summary>
        Private Sub DoubleBufferedForm()

            ' 设置改窗体具有最佳的显示效果
            Me.SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.DoubleBuffer Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.UserPaint Or ControlStyles.ResizeRedraw, True)
            Me.UpdateStyles()
            Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        End Sub

        '動態設置窗體位置
        Private Sub Forms_LocationChanged(sender As Object, e As System.EventArgs)
            ' Left and Top equal Location.X and Location.Y, so this keeps the same 5-pixel offset
            ' as the constructor.
            Me.Location = New Point(forms.Left - 5, forms.Top - 5)
        End Sub

        '跟隨調整窗體大小並重繪
        Private Sub Forms_SizeChanged(sender As Object, e As System.EventArgs)
            ' Size is set before repainting because UpdateLayeredBitmap draws into
            ' Me.ClientRectangle and passes Me.Width and Me.Height to UpdateLayeredWindow.
            Me.Width = forms.Width + 10
            Me.Height = forms.Height + 10
            Me.UpdateLayeredBitmap()
        End Sub

        '歸攏顯示/隱藏狀態
        Private Sub Forms_VisibleChanged(sender As Object, e As System.EventArgs)
            ' Only visibility is copied: hiding the target hides the shadow, and showing it shows
            ' the shadow again.
            Me.Visible = forms.Visible
        End Sub

        ''' <summary>
        ''' 設置 WS_EX_LAYERED 與 WS_EX_TRANSPARENT, 讓滑鼠穿透
        ''' </summary>
        Private Sub ApplyLayeredExStyle()
            Dim exStyle As Integer = Win32.GetWindowLong(Me.Handle, -20)
            ' Index -20 is GWL_EXSTYLE. &H80020 is WS_EX_LAYERED plus WS_EX_TRANSPARENT, OR-ed into
            ' the existing bits, so mouse input passes through to the windows below.
            Win32.SetWindowLong(Me.Handle, -20, exStyle Or &H80020)
        End Sub

        ''' <summary>
        ''' 繪製陰影並更新到分層視窗上
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub UpdateLayeredBitmap()
            '創建陰影點陣圖
            Dim screenBitmap As New Bitmap(forms.Width + 10, forms.Height + 10)
            ' All four margin values are 20, and FromLTRB passes them to DrawRect as left, top,
            ' right and bottom.
            Dim margins As New Rectangle(20, 20, 20, 20)

            Dim g As Graphics = Graphics.FromImage(screenBitmap)
            g.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
            g.PixelOffsetMode = Drawing2D.PixelOffsetMode.HighQuality
            ImageDrawRect.DrawRect(g, CType(ResourceAccess.ResourceStrings.GetBitmap01(), Bitmap), Me.ClientRectangle, Rectangle.FromLTRB(margins.X, margins.Y, margins.Width, margins.Height), 1, 1)
            g.Dispose()

            ' A Bitmap built from width and height alone is 32bpp ARGB, so the bitmap above meets
            ' this check. The test runs before any device context is taken.
            If Not Drawing.Image.IsCanonicalPixelFormat(screenBitmap.PixelFormat) Or Not Drawing.Image.IsAlphaPixelFormat(screenBitmap.PixelFormat) Then
                Throw New ApplicationException(ag.ResourceStrings.GetString(3110))
            End If

            Dim oldBitmap As IntPtr = IntPtr.Zero '原先選入的點陣圖
            Dim screenDC As IntPtr = Win32.GetDC(IntPtr.Zero) '螢幕DC
            Dim hbitmap As IntPtr = IntPtr.Zero '最終的的透明點陣圖
            ' The memory DC holds the source pixels for UpdateLayeredWindow; it and the screen DC
            ' are released in Finally.
            Dim CompatibleHdc As IntPtr = Win32.CreateCompatibleDC(screenDC) '屏外DC
            Dim sizeWnd As Win32.Size '屏外點陣圖的矩陣尺寸
            Dim blend As Win32.BLENDFUNCTION '控制透明度的結構體
            Dim pointSource As Win32.Point

            Try
                '定位最終顯示的坐標位置
                Dim posWnd As New Win32.Point(Me.Left, Me.Top)
                sizeWnd = New Win32.Size(Me.Width, Me.Height)
                blend = New Win32.BLENDFUNCTION()
                pointSource = New Win32.Point(0, 0)

                hbitmap = screenBitmap.GetHbitmap(Color.FromArgb(0))
                ' The old selection is kept so that it can be restored before the GDI bitmap is
                ' deleted.
                oldBitmap = Win32.SelectObject(CompatibleHdc, hbitmap)

                ' BlendOp 0 is AC_SRC_OVER and AlphaFormat 1 is AC_SRC_ALPHA, so each pixel's own
                ' alpha is combined with SourceConstantAlpha.
                blend.BlendOp = 0
                '透明度範圍是0~255
                blend.SourceConstantAlpha = Byte.Parse(ag.ResourceStrings.GetString(3154))
                '源圖帶alpha通道
                blend.AlphaFormat = 1
                ' In the call below, flag 2 (ULW_ALPHA) applies blend, while posWnd and sizeWnd
                ' move and resize the window in the same step, reading from pointSource (0,0) of
                ' the memory DC.
                blend.BlendFlags = 0

                '最終將效果繪製到窗體上
                Win32.UpdateLayeredWindow(Me.Handle, screenDC, posWnd, sizeWnd, CompatibleHdc, pointSource, 0, blend, 2)
            Finally
                ' A bitmap still selected into a DC cannot be deleted, so the old one is put back
                ' first. If GetHbitmap never succeeded, nothing was selected and this step is
                ' skipped.
                If hbitmap <> IntPtr.Zero Then
                    Win32.SelectObject(CompatibleHdc, oldBitmap)
                    Win32.DeleteObject(hbitmap)
                End If

                '釋放Dc資源
                Win32.ReleaseDC(IntPtr.Zero, screenDC)
                Win32.DeleteDC(CompatibleHdc)
                screenBitmap.Dispose()
            End Try
        End Sub

        ''' <summary>
        ''' Adds bits to a control's window style, index -16 (GWL_STYLE), while keeping the bits
        ''' already set.
        ''' </summary>
        Friend Class ClickThroughHelper
            Public Sub New()
            End Sub

            Public Shared Sub MakeClickThrough(ByVal owner As Object)
                ' owner must be a Control, or the cast throws InvalidCastException; reading Handle
                ' creates the window if it has none yet.
                Dim estyle As Integer = Win32.GetWindowLong(New HandleRef(owner, CType(owner, Control).Handle).Handle, (-16))
                Win32.SetWindowLong(New HandleRef(owner, CType(owner, Control).Handle).Handle, (-16), estyle Or &H80000 Or &H20000)
                ' &H80000 = WS_SYSMENU &H20000 = WS_MINIMIZEBOX
            End Sub
        End Class

    End Class
End Namespace
