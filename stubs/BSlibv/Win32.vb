' Stand-in for BSlibv's BSCGWin. Win32 stands for the Windows API, which is not here: its calls
' do nothing and report no handle. ImageDrawRect draws an image into a rectangle keeping its
' margins unstretched (nine-slice).
Namespace BSlibv.BSCGWin
    Public NotInheritable Class Win32
        Public Structure Size
            Public cx As Integer
            Public cy As Integer

            Public Sub New(ByVal cx As Integer, ByVal cy As Integer)
                Me.cx = cx
                Me.cy = cy
            End Sub
        End Structure

        Public Structure Point
            Public x As Integer
            Public y As Integer

            Public Sub New(ByVal x As Integer, ByVal y As Integer)
                Me.x = x
                Me.y = y
            End Sub
        End Structure

        Public Structure BLENDFUNCTION
            Public BlendOp As Byte
            Public BlendFlags As Byte
            Public SourceConstantAlpha As Byte
            Public AlphaFormat As Byte
        End Structure

        ''' <summary>
        ''' This stub returns False and animates nothing, whereas the Windows call shows or hides
        ''' the window with the chosen animation and returns nonzero on success.
        ''' </summary>
        Public Shared Function AnimateWindow(ByVal hwnd As IntPtr, ByVal time As Integer, ByVal flags As Integer) As Boolean
            Return False
        End Function

        ''' <summary>
        ''' Always 0 in this stub; Windows returns the requested window value, such as its style,
        ''' and SetWindowLong returns the value it replaces.
        ''' </summary>
        Public Shared Function GetWindowLong(ByVal hwnd As IntPtr, ByVal index As Integer) As Integer
            Return 0
        End Function

        Public Shared Function SetWindowLong(ByVal hwnd As IntPtr, ByVal index As Integer, ByVal value As Integer) As Integer
            Return 0
        End Function

        Public Shared Function GetDC(ByVal hwnd As IntPtr) As IntPtr
            Return IntPtr.Zero
        End Function

        Public Shared Function ReleaseDC(ByVal hwnd As IntPtr, ByVal hdc As IntPtr) As Integer
            Return 0
        End Function

        Public Shared Function CreateCompatibleDC(ByVal hdc As IntPtr) As IntPtr
            Return IntPtr.Zero
        End Function

        Public Shared Function DeleteDC(ByVal hdc As IntPtr) As Boolean
            Return False
        End Function

        Public Shared Function SelectObject(ByVal hdc As IntPtr, ByVal obj As IntPtr) As IntPtr
            Return IntPtr.Zero
        End Function

        Public Shared Function DeleteObject(ByVal obj As IntPtr) As Boolean
            Return False
        End Function

        ''' <summary>
        ''' This stub draws nothing and returns False, whereas Windows repaints the layered window
        ''' from the source DC with the given blend.
        ''' </summary>
        Public Shared Function UpdateLayeredWindow(ByVal hwnd As IntPtr, ByVal hdcDst As IntPtr, ByRef pptDst As Point, ByRef psize As Size, ByVal hdcSrc As IntPtr, ByRef pprSrc As Point, ByVal crKey As Integer, ByRef pblend As BLENDFUNCTION, ByVal flags As Integer) As Boolean
            Return False
        End Function
    End Class

    Public NotInheritable Class ImageDrawRect
        ' Draws frame index (1-based) of an image strip of count frames into destination; the
        ' margins' Left, Top, Right and Bottom are the unstretched border widths.
        Public Shared Sub DrawRect(ByVal g As Graphics, ByVal image As Bitmap, ByVal destination As Rectangle, ByVal margins As Rectangle, ByVal index As Integer, ByVal count As Integer)
            If image Is Nothing Then Return
            Dim frameWidth As Integer = image.Width \ Math.Max(count, 1)
            Dim source As New Rectangle(frameWidth * (index - 1), 0, frameWidth, image.Height)
            Dim xs() As Integer = {0, margins.Left, frameWidth - margins.Right, frameWidth}
            Dim ys() As Integer = {0, margins.Top, image.Height - margins.Bottom, image.Height}
            Dim xd() As Integer = {0, margins.Left, destination.Width - margins.Right, destination.Width}
            Dim yd() As Integer = {0, margins.Top, destination.Height - margins.Bottom, destination.Height}
            For row As Integer = 0 To 2
                For col As Integer = 0 To 2
                    Dim src As Rectangle = Rectangle.FromLTRB(source.X + xs(col), ys(row), source.X + xs(col + 1), ys(row + 1))
                    Dim dst As Rectangle = Rectangle.FromLTRB(destination.X + xd(col), destination.Y + yd(row), destination.X + xd(col + 1), destination.Y + yd(row + 1))
                    If src.Width > 0 AndAlso src.Height > 0 AndAlso dst.Width > 0 AndAlso dst.Height > 0 Then
                        g.DrawImage(image, dst, src, GraphicsUnit.Pixel)
                    End If
                Next
            Next
        End Sub
    End Class
End Namespace
