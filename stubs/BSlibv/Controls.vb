' Stand-in for the BSlibv control library's plain controls, built on the matching
' Windows Forms controls, with only the members the program calls.
Namespace BSlibv
    Public Class BSProgressBar
        Inherits ProgressBar
    End Class
End Namespace

Namespace BSlibv.BSGDI.CustomButton
    Public Class BSButton
        Inherits Button
    End Class
End Namespace

Namespace BSlibv.BSGDI.CustomLinePanel
    Public Class BSLinePanel
        Inherits Panel
    End Class
End Namespace

Namespace BSlibv.BSGDI.CustomTextBox
    Public Class BSTextBox
        Inherits TextBox

        Public Property BSText As String
            Get
                Return Text
            End Get
            Set(value As String)
                Text = value
            End Set
        End Property
    End Class
End Namespace

Namespace BSlibv.BSGDI.CustomDataGridView
    Public Class BSDataGridView
        Inherits DataGridView

        ' Shows the table's columns and rows; the grid stays unbound so columns can be added after.
        Public Sub BSAddSetData(ByVal table As DataTable)
            Rows.Clear()
            Columns.Clear()
            For Each column As DataColumn In table.Columns
                Columns.Add(column.ColumnName, column.ColumnName)
            Next
            For Each row As DataRow In table.Rows
                Rows.Add(row.ItemArray)
            Next
        End Sub
    End Class
End Namespace

Namespace BSlibv.BSGDI.RotationProgress
    ' A spinner: NumberSpoke spokes between the two radii, the brightest one turning while Active.
    Public Class BSRotationProgress
        Inherits Control

        Private ReadOnly turnTimer As New Timer()
        Private position As Integer

        Public Property Color As Color = Color.Gray
        Public Property InnerCircleRadius As Integer = 8
        Public Property OuterCircleRadius As Integer = 10
        Public Property NumberSpoke As Integer = 10
        Public Property SpokeThickness As Integer = 4

        Public Sub New()
            DoubleBuffered = True
            AddHandler turnTimer.Tick, Sub()
                                           position = (position + 1) Mod Math.Max(NumberSpoke, 1)
                                           Invalidate()
                                       End Sub
        End Sub

        Public Property RotationSpeed As Integer
            Get
                Return turnTimer.Interval
            End Get
            Set(value As Integer)
                turnTimer.Interval = Math.Max(value, 1)
            End Set
        End Property

        Public Property Active As Boolean
            Get
                Return turnTimer.Enabled
            End Get
            Set(value As Boolean)
                turnTimer.Enabled = value
                Invalidate()
            End Set
        End Property

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim count As Integer = Math.Max(NumberSpoke, 1)
            Dim centre As New PointF(Width / 2.0F, Height / 2.0F)
            e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
            For i As Integer = 0 To count - 1
                Dim angle As Double = 2 * Math.PI * ((position + i) Mod count) / count
                Dim alpha As Integer = If(Active, 255 * (i + 1) \ count, 80)
                Using pen As New Pen(Color.FromArgb(alpha, Color), SpokeThickness)
                    pen.StartCap = Drawing2D.LineCap.Round
                    pen.EndCap = Drawing2D.LineCap.Round
                    e.Graphics.DrawLine(pen, centre.X + CSng(InnerCircleRadius * Math.Cos(angle)), centre.Y + CSng(InnerCircleRadius * Math.Sin(angle)),
                                        centre.X + CSng(OuterCircleRadius * Math.Cos(angle)), centre.Y + CSng(OuterCircleRadius * Math.Sin(angle)))
                End Using
            Next
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then turnTimer.Dispose()
            MyBase.Dispose(disposing)
        End Sub
    End Class
End Namespace
