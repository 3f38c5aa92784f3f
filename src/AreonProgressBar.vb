' The installer's progress bar: fills the share Value/MaximumValue in its colours and writes its Text,
' followed by the percentage when ShowPercent, inside its border.
Public Class AreonProgressBar
    Inherits Control

    ''' <summary>
    ''' Highlight folds the gradient with SetBlendTriangularShape(0.5F), so SecondaryColor peaks in
    ''' the middle and PrimaryColor sits at both ends; Normal runs straight from one colour to the
    ''' other.
    ''' </summary>
    Public Enum GradientOrientation
        Normal
        Highlight
    End Enum

    ''' <summary>
    ''' Only the gradient's direction follows this; the filled part always grows from the left along
    ''' Width.
    ''' </summary>
    Public Enum Direction
        Horizontal
        Vertical
    End Enum

    Public Enum Alignment
        Left
        Center
        Right
    End Enum

    ''' <summary>
    ''' Value is stored as given; clamping to 0..MaximumValue happens only when painting.
    ''' </summary>
    Private currentValue As Double

    Public Property MaximumValue As Double = 100
    Public Property ShowPercent As Boolean
    Public Property PrimaryColor As Color
    Public Property SecondaryColor As Color
    Public Property BorderColor As Color
    Public Property BorderStyle As BorderStyle
    Public Property ShowGloss As Boolean
    Public Property GlossOpacity As Integer
    ''' <summary>
    ''' Zero or less paints one unbroken block; otherwise blocks this wide are separated by
    ''' SegmentGap pixels.
    ''' </summary>
    Public Property SegmentSize As Integer
    Public Property SegmentGap As Integer
    Public Property GradientStyle As GradientOrientation
    Public Property Orientation As Direction
    Public Property TextAlign As Alignment

    Public Sub New()
        ' ResizeRedraw is needed because the filled width is a share of Width; double buffering
        ' keeps the repaint after each Value change from flickering.
        SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
    End Sub

    Public Property Value As Double
        Get
            Return currentValue
        End Get
        Set(value As Double)
            currentValue = value
            Invalidate()
        End Set
    End Property

    Protected Overrides Sub OnTextChanged(e As EventArgs)
        Invalidate()
        MyBase.OnTextChanged(e)
    End Sub

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        Dim g As Graphics = e.Graphics
        ' A maximum of zero or less gives an empty bar; otherwise Value 150 of 100 clamps to 1 and
        ' Value -5 to 0.
        Dim share As Double = If(MaximumValue > 0, Math.Min(Math.Max(Value / MaximumValue, 0), 1), 0)
        ' Example: Width 200 and share 0.375 give 75 filled pixels.
        Dim filled As Integer = CInt(Width * share)
        If filled > 0 AndAlso Height > 0 Then
            Dim mode = If(Orientation = Direction.Vertical, Drawing2D.LinearGradientMode.Vertical, Drawing2D.LinearGradientMode.Horizontal)
            ' The brush spans the whole client area rather than the filled part, so colours stay
            ' fixed in place and are uncovered as the bar grows.
            Using brush As New Drawing2D.LinearGradientBrush(ClientRectangle, PrimaryColor, SecondaryColor, mode)
                If GradientStyle = GradientOrientation.Highlight Then brush.SetBlendTriangularShape(0.5F)
                Dim segment As Integer = If(SegmentSize > 0, SegmentSize, filled)
                ' Example: filled 25, SegmentSize 10 and SegmentGap 2 draw blocks at x 0, 12 and
                ' 24 with widths 10, 10 and 1.
                For x As Integer = 0 To filled - 1 Step segment + SegmentGap
                    g.FillRectangle(brush, x, 0, Math.Min(segment, filled - x), Height)
                Next
            End Using
            If ShowGloss Then
                ' GlossOpacity is the alpha, so it must lie in 0..255 for FromArgb to accept it.
                Using gloss As New SolidBrush(Color.FromArgb(GlossOpacity, Color.White))
                    g.FillRectangle(gloss, 0, 0, filled, Height \ 2)
                End Using
            End If
        End If
        Dim flags As TextFormatFlags = TextFormatFlags.VerticalCenter Or
            If(TextAlign = Alignment.Left, TextFormatFlags.Left, If(TextAlign = Alignment.Right, TextFormatFlags.Right, TextFormatFlags.HorizontalCenter))
        ' CInt rounds half to even, so a share of 0.375 shows 38%.
        TextRenderer.DrawText(g, Text & If(ShowPercent, " " & CInt(share * 100) & "%", ""), Font, ClientRectangle, ForeColor, flags)
        If BorderStyle <> BorderStyle.None Then
            ' Drawn last so it sits over the fill and the text; every BorderStyle other than None
            ' gives the same one-pixel solid line.
            ControlPaint.DrawBorder(g, ClientRectangle, BorderColor, ButtonBorderStyle.Solid)
        End If
    End Sub
End Class
