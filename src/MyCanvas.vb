''' <summary>
''' Wraps an off-screen Bitmap and its Graphics, cleared to a background colour, and lays a
''' user-defined coordinate system over its pixels. The constructor starts that system identical to
''' the pixel grid, with origin 0,0 and one unit per pixel. Callers then set CustomWidth,
''' CustomHeight, CustomLeft and CustomTop. The conversion functions use TransformFactorX/Y, which
''' are custom units per pixel, to map positions and lengths between the two systems. Anything drawn
''' through MyGraphic lands in Mybmp.
''' </summary>
Public Class MyCanvas   'Width : Height   百分比是由实际长宽的转换来的，但是是以Width为基准的

    ''' <summary>
    ''' Custom-unit extent spanning the whole canvas; it is divided by the pixel size to get the
    ''' transform factors.
    ''' </summary>
    Private CWidth As Double
    Private CHeight As Double

    Private CLeft As Double
    Private CTop As Double

    ''' <summary>
    ''' Pixel size taken from the constructor arguments and used as the divisor in
    ''' TransformFactorX/Y. It keeps the passed values even when the bitmap falls back to 160x120.
    ''' </summary>
    Private OWidth As Integer  'Original Width
    Private OHeight As Integer

    Private OLeft As Integer   'Original Left
    Private OTop As Integer

    Public Mybmp As Bitmap
    Public MyGraphic As Graphics

    Public Pen As New Pen(Color.Black)
    Private BackColor As Color

    Sub New(ByVal Width As Integer, ByVal Height As Integer, ByVal BackgroundColor As Color)   '创建一个背景为Color的Width * Height的画布
        OWidth = Width
        OHeight = Height
        OLeft = 0
        OTop = 0

        CWidth = OWidth
        CHeight = OHeight    '坐标和像素1：1
        CLeft = OLeft
        CTop = OTop

        ' A Bitmap cannot be created with a non-positive size, so a 160x120 one is made instead;
        ' OWidth and OHeight are left as passed.
        If Width <= 0 Or Height <= 0 Then
            Mybmp = New Bitmap(160, 120)         '大小调整为160*120
        Else
            Mybmp = New Bitmap(Width, Height)   '定义界面大小
        End If
        MyGraphic = Graphics.FromImage(Mybmp) '新建图像
        BackColor = BackgroundColor
        MyGraphic.Clear(BackColor)  '填充背景颜色
    End Sub
    Property CustomWidth() As Double
        Get
            Return CWidth
        End Get
        Set(ByVal value As Double)
            CWidth = value 'Width 自定义
        End Set
    End Property
    Property CustomHeight() As Double
        Get
            Return CHeight
        End Get
        Set(ByVal value As Double)
            CHeight = value
        End Set
    End Property
    Property CustomLeft() As Double
        Get
            Return CLeft
        End Get
        Set(ByVal value As Double)
            CLeft = value   '自定义横坐标原点
        End Set
    End Property
    Property CustomTop() As Double
        Get
            Return CTop
        End Get
        Set(ByVal value As Double)
            CTop = value
        End Set
    End Property

    ReadOnly Property Width() As Integer
        Get
            Return OWidth
        End Get
    End Property
    ReadOnly Property Height() As Integer
        Get
            Return OHeight
        End Get
    End Property
    ''' <summary>
    ''' Custom units per pixel: with OWidth 200 and CustomWidth 10 this is 0.05.
    ''' </summary>
    ReadOnly Property TransformFactorX() As Double
        Get
            Return CWidth / OWidth '返回横坐标系数
        End Get
    End Property
    ReadOnly Property TransformFactorY() As Double
        Get
            Return CHeight / OHeight '返回纵坐标系数
        End Get
    End Property


    '自写函数
    Public Function CXtoPix(ByVal X As Double) As Integer
        Try

            ' Subtracts the custom origin, then divides by units per pixel: with CustomLeft 0 and
            ' factor 0.05, X = 5 gives pixel 100. On an exception the message is shown and the
            ' function returns its default 0.
            Return CInt((X - CustomLeft) / TransformFactorX)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Function
    Public Function CYtoPix(ByVal Y As Double) As Integer
        Try

            Return CInt((Y - CustomTop) / TransformFactorY)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Function

    ''-------------宽度 和 高度
    Public Function CWtoPix(ByVal CustWidth As Double) As Integer
        Try
            CWtoPix = CInt(CustWidth / TransformFactorX)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Function

    Public Function CHtoPix(ByVal CustHeight As Double) As Integer
        Try
            ' Negated so that a positive custom height becomes a negative pixel length; with
            ' factor 0.5, a height of 10 gives -20.
            CHtoPix = CInt(-CustHeight / TransformFactorY)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Function

    Public Function PixToCX(ByVal X As Integer) As Double
        Try
            ' Inverse of CXtoPix: pixel 100 with factor 0.05 and CustomLeft 0 gives 5.
            PixToCX = X * TransformFactorX + CustomLeft

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Function
    Public Function PixToCY(ByVal Y As Integer) As Double
        Try
            PixToCY = Y * TransformFactorY + CustomTop

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Function

#Region "制作波形图"

    Public Sub DrawStepWave(ByRef MyPen As Pen, ByRef DPoint As Point())
        If IsNothing(DPoint) Then Exit Sub
        Dim MPoint(DPoint.Length * 2 - 1) As Point
        Dim I As Long
        For I = 0 To UBound(DPoint)
            MPoint(2 * I).X = DPoint(I).X   '确定平行轴
            MPoint(2 * I + 1).X = DPoint(I).X
        Next
    End Sub

#End Region
End Class
