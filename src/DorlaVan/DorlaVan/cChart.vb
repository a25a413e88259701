' Renders the statistics to a new Bitmap: DrawPie turns a list of cPie entries into a pie with a
' legend to its right, and DrawText centres a message instead. Each cPie brings its own name,
' value, pen and brush, and DrawPie writes back the sweep it drew for it. The caller owns the
' returned bitmap, and cPie.Dispose releases the pens and brushes.
Namespace DorlaVan
''' <summary>
''' Draws the statistics: a pie chart, or a text where there is nothing to chart.
''' </summary>
Public Class cChart

    ''' <summary>
    ''' Width kept free at the right for the legend; the pie's diameter is what remains of the
    ''' width, capped by the height.
    ''' </summary>
    Private Const LEGEND_WIDTH As Integer = 170
    Private Const MARGIN As Integer = 10

    ''' <summary>
    ''' One slice per cPie, clockwise from the top, each slice's sweep its share of Total, with a
    ''' legend of the names and shares beside it. Sets each cPie's SweepAngle.
    ''' </summary>
    Public Function DrawPie(ByVal PicWidth As Integer, ByVal PicHeight As Integer, ByVal Values As ArrayList, ByVal Total As Double, ByVal BackColor As Color) As Bitmap
        ' Bitmap throws on a zero or negative size, so each side is at least 1 pixel.
        Dim l_Bitmap As New Bitmap(Math.Max(1, PicWidth), Math.Max(1, PicHeight))
        Using l_Graphics As Graphics = Graphics.FromImage(l_Bitmap)
            l_Graphics.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
            l_Graphics.Clear(BackColor)
            ' Diameter of the square the pie fills, inset by MARGIN on each side: for 400 by 300,
            ' Min(230, 300) - 20 gives 210; a picture narrower than the legend still gets a
            ' 1-pixel pie.
            Dim l_Size As Integer = Math.Max(1, Math.Min(PicWidth - LEGEND_WIDTH, PicHeight) - 2 * MARGIN)
            ' GDI+ measures angles clockwise from the positive x axis, so -90 starts the first
            ' slice at the top.
            Dim l_Start As Integer = -90
            Dim l_Drawn As Integer = 0
            For i As Integer = 0 To Values.Count - 1
                Dim l_Pie As cPie = CType(Values(i), cPie)
                ' the last slice closes the circle, so rounding never leaves a gap
                l_Pie.SweepAngle = If(i = Values.Count - 1, 360 - l_Drawn, CInt(l_Pie.Value / Total * 360))
                ' Each slice but the last rounds its share to whole degrees; with seven equal
                ' values 360/7 is about 51.4, so six slices take 51 and the last 360 - 306 = 54. A
                ' slice whose sweep comes out zero or below is not drawn, but its legend row still
                ' is.
                If l_Pie.SweepAngle > 0 Then
                    l_Graphics.FillPie(l_Pie.DrawBrush, MARGIN, MARGIN, l_Size, l_Size, l_Start, l_Pie.SweepAngle)
                    l_Graphics.DrawPie(l_Pie.DrawPen, MARGIN, MARGIN, l_Size, l_Size, l_Start, l_Pie.SweepAngle)
                End If
                l_Start += l_Pie.SweepAngle
                l_Drawn += l_Pie.SweepAngle

                ' Legend rows sit 24 pixels apart, each a 14-pixel swatch with its text 20 pixels
                ' further right, starting just past the pie.
                Dim l_Y As Integer = MARGIN + i * 24
                l_Graphics.FillRectangle(l_Pie.DrawBrush, l_Size + 2 * MARGIN, l_Y, 14, 14)
                ' The "0%" format multiplies by 100 and rounds, so 1 of 3 shows as 33%.
                l_Graphics.DrawString(l_Pie.Name & " " & (l_Pie.Value / Total).ToString("0%"), SystemFonts.DefaultFont, Brushes.Black, l_Size + 2 * MARGIN + 20, l_Y)
            Next
        End Using
        Return l_Bitmap
    End Function

    ''' <summary>
    ''' Text centred on a bitmap of the given size, for when there is nothing to chart.
    ''' </summary>
    Public Function DrawText(ByVal PicWidth As Integer, ByVal PicHeight As Integer, ByVal Text As String, ByVal BackColor As Color) As Bitmap
        Dim l_Bitmap As New Bitmap(Math.Max(1, PicWidth), Math.Max(1, PicHeight))
        Using l_Graphics As Graphics = Graphics.FromImage(l_Bitmap)
            l_Graphics.Clear(BackColor)
            Using l_Format As New StringFormat With {.Alignment = StringAlignment.Center, .LineAlignment = StringAlignment.Center}
                l_Graphics.DrawString(Text, SystemFonts.DefaultFont, Brushes.Black, New RectangleF(0, 0, PicWidth, PicHeight), l_Format)
            End Using
        End Using
        Return l_Bitmap
    End Function

    Public Sub Dispose()
    End Sub

End Class

Public Class cPie
    Private mName As String
    Private mValue As Double
    Private mDrawPen As Pen
    Private mDrawBrush As SolidBrush
    Private mSweepAngle As Integer

    ''' <summary>
    ''' The brush must be a SolidBrush or the cast throws; the pen and brush references are kept and
    ''' released by Dispose.
    ''' </summary>
    Public Sub New(ByVal iName As String, ByVal iValue As Double, ByVal iDrawPen As Pen, ByVal iDrawBrush As System.Drawing.Brush)
        mName = iName
        mValue = iValue
        mDrawPen = iDrawPen
        mDrawBrush = CType(iDrawBrush, SolidBrush)
    End Sub

    ''' <summary>
    ''' Clears both fields after disposing them, so a second call does nothing.
    ''' </summary>
    Public Sub Dispose()
        If mDrawPen IsNot Nothing Then mDrawPen.Dispose()
        If mDrawBrush IsNot Nothing Then mDrawBrush.Dispose()
        mDrawPen = Nothing
        mDrawBrush = Nothing
    End Sub

    Public Property Name() As String
        Get
            Return mName
        End Get
        Set(ByVal Value As String)
            mName = Value
        End Set
    End Property

    Public Property Value() As Double
        Get
            Return mValue
        End Get
        Set(ByVal Value As Double)
            mValue = Value
        End Set
    End Property

    Public Property DrawPen() As Pen
        Get
            Return mDrawPen
        End Get
        Set(ByVal Value As Pen)
            mDrawPen = Value
        End Set
    End Property

    Public Property DrawBrush() As SolidBrush
        Get
            Return mDrawBrush
        End Get
        Set(ByVal Value As SolidBrush)
            mDrawBrush = Value
        End Set
    End Property

    Public Property SweepAngle() As Integer
        Get
            Return mSweepAngle
        End Get
        Set(ByVal Value As Integer)
            mSweepAngle = Value
        End Set
    End Property

End Class
End Namespace
