Namespace DorlaVan
''' <summary>
''' One slice of a pie chart: its label, its value, and the pen and brush it is drawn with.
''' </summary>
Public Class cChart

    Public Function DrawPie(ByVal PicWidth As Integer, ByVal PicHeight As Integer, ByVal Values As ArrayList, ByVal Total As Double, ByVal BackColor As Color) As Bitmap
        Return Nothing
    End Function

    Public Function DrawText(ByVal PicWidth As Integer, ByVal PicHeight As Integer, ByVal Text As String, ByVal BackColor As Color) As Bitmap
        Return Nothing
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

    Public Sub New(ByVal iName As String, ByVal iValue As Double, ByVal iDrawPen As Pen, ByVal iDrawBrush As System.Drawing.Brush)
    End Sub

    ''' <summary>
    ''' Pen and SolidBrush are GDI+ objects that hold native handles, so each slice needs disposing
    ''' once it is no longer drawn.
    ''' </summary>
    Public Sub Dispose()
    End Sub

    Public Property Name() As String
        Get
            Return ""
        End Get
        Set(ByVal Value As String)
        End Set
    End Property

    Public Property Value() As Double
        Get
            Return 0
        End Get
        Set(ByVal Value As Double)
        End Set
    End Property

    Public Property DrawPen() As Pen
        Get
            Return Nothing
        End Get
        Set(ByVal Value As Pen)
        End Set
    End Property

    Public Property DrawBrush() As SolidBrush
        Get
            Return Nothing
        End Get
        Set(ByVal Value As SolidBrush)
        End Set
    End Property

    Public Property SweepAngle() As Integer
        Get
            Return 0
        End Get
        Set(ByVal Value As Integer)
        End Set
    End Property

End Class
End Namespace
