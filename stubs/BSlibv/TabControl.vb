' Stand-in for BSlibv's tab strip (BSTabPage), built on the Windows Forms TabControl: its pages
' host forms, and with CloseButtonVisible each tab has a close button (x) that disposes the page.
Imports System.Drawing.Drawing2D

Namespace BSlibv.BSTabPage
    Public Class TabPage
        Inherits System.Windows.Forms.TabPage
    End Class

    Public Class TabPageCollection
        Inherits System.Windows.Forms.TabControl.TabPageCollection

        Private ReadOnly owner As TabControl

        Public Sub New(ByVal owner As TabControl)
            MyBase.New(owner)
            Me.owner = owner
        End Sub

        ' Shows the form inside a new page, selects the page and returns it.
        Public Overloads Function Add(ByVal form As Form) As TabPage
            Dim page As New TabPage With {.Text = form.Text}
            form.TopLevel = False
            form.FormBorderStyle = FormBorderStyle.None
            form.Dock = DockStyle.Fill
            page.Controls.Add(form)
            MyBase.Add(page)
            form.Show()
            owner.SelectedTab = page
            Return page
        End Function

        Public Sub SetToTabPackShow(ByVal page As System.Windows.Forms.TabPage)
            owner.SelectedTab = page
        End Sub

        Public Sub BackSelectedTab()
            If owner.SelectedIndex > 0 Then owner.SelectedIndex -= 1
        End Sub

        Public Sub NextSelectedTab()
            If owner.SelectedIndex < Count - 1 Then owner.SelectedIndex += 1
        End Sub
    End Class

    Public Class TabControl
        Inherits System.Windows.Forms.TabControl

        Private ReadOnly pages As BSTabPage.TabPageCollection
        Private closeVisible As Boolean

        Public Sub New()
            pages = New BSTabPage.TabPageCollection(Me)
        End Sub

        Public Shadows ReadOnly Property TabPages As BSTabPage.TabPageCollection
            Get
                Return pages
            End Get
        End Property

        Public Property CloseButtonVisible As Boolean
            Get
                Return closeVisible
            End Get
            Set(value As Boolean)
                closeVisible = value
                DrawMode = If(value, TabDrawMode.OwnerDrawFixed, TabDrawMode.Normal)
                Padding = New Point(If(value, 18, 6), 3)
            End Set
        End Property

        Public Property BackHighColor As Color
        Public Property BackLowColor As Color
        Public Property BorderColor As Color
        Public Property BorderColorDisabled As Color
        Public Property KeyCloseEnabled As Boolean
        Public Property KeyTabEnabled As Boolean
        Public Property MenuRenderer As ToolStripRenderer
        Public Property SmoothingMode As SmoothingMode
        Public Property TabBackHighColor As Color
        Public Property TabBackHighColorDisabled As Color
        Public Property TabBackLowColor As Color
        Public Property TabBackLowColorDisabled As Color
        Public Property TabBorderEnhanced As Boolean
        Public Property TabCloseButtonImage As Image
        Public Property TabCloseButtonImageDisabled As Image
        Public Property TabCloseButtonImageHot As Image
        Public Property TabCloseButtonSize As Size
        Public Property TabCloseButtonVisible As Boolean
        Public Property TabGlassGradient As Boolean
        Public Property TabHeight As Integer
        Public Property TabIconSize As Size
        Public Property TabLeftOffset As Integer
        Public Property TabMinimumWidth As Integer
        Public Property TabOffset As Integer
        Public Property TabPadLeft As Integer
        Public Property TabTop As Integer
        Public Property TopSeparator As Boolean

        Private Function CloseBox(ByVal index As Integer) As Rectangle
            Dim tab As Rectangle = GetTabRect(index)
            Return New Rectangle(tab.Right - 16, tab.Top + (tab.Height - 10) \ 2, 10, 10)
        End Function

        Protected Overrides Sub OnDrawItem(e As DrawItemEventArgs)
            MyBase.OnDrawItem(e)
            Dim tab As Rectangle = GetTabRect(e.Index)
            TextRenderer.DrawText(e.Graphics, pages(e.Index).Text, Font, New Rectangle(tab.X + 4, tab.Y, tab.Width - 20, tab.Height), ForeColor, TextFormatFlags.VerticalCenter Or TextFormatFlags.Left)
            Dim box As Rectangle = CloseBox(e.Index)
            e.Graphics.DrawLine(Pens.DimGray, box.Left, box.Top, box.Right, box.Bottom)
            e.Graphics.DrawLine(Pens.DimGray, box.Left, box.Bottom, box.Right, box.Top)
        End Sub

        ' A click on a tab's close button disposes the page and the form it hosts, then shows the
        ' page that is selected, which Mono leaves hidden when it takes the closed page's index.
        Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            If Not closeVisible OrElse e.Button <> MouseButtons.Left Then Return
            For i As Integer = 0 To pages.Count - 1
                If CloseBox(i).Contains(e.Location) Then
                    pages(i).Dispose()
                    If SelectedTab IsNot Nothing Then SelectedTab.Show()
                    Return
                End If
            Next
        End Sub
    End Class
End Namespace
