' Renders a text string into a noisy, distorted bitmap for a challenge image. Each constructor
' stores the text, hatch style and colours. It then validates the size with SetPicSize, resolves a
' font family with SetFont, and calls BuildCAPTCHA last, because that method reads all of those
' fields. BuildCAPTCHA fills a hatched background, shrinks a bold font until the text fits the
' width, applies a random perspective warp to the text outline, and scatters small dots. The
' finished bitmap is exposed through Image until Dispose releases it. One Random instance serves
' both the drawing and GenerateRandomString.
Imports System.Drawing.Drawing2D

Public Class CaptchaImage
    ''' <summary>
    ''' Default picture dimensions in pixels; the constructors pass their own sizes rather than
    ''' these values.
    ''' </summary>
    Public Enum DefaultPicSize
        Width = 150
        Height = 60
    End Enum

    ''' <summary>
    ''' Maps friendly names onto GDI+ hatch styles so BuildCAPTCHA can cast the value straight back
    ''' to HatchStyle; Grid maps to Cross and Cross to DiagonalCross.
    ''' </summary>
    Public Enum HatchStyles
        SmallConfetti = HatchStyle.SmallConfetti
        LargeConfetti = HatchStyle.LargeConfetti
        Grid = HatchStyle.Cross
        Cross = HatchStyle.DiagonalCross
        LargeCheckerBoard = HatchStyle.LargeCheckerBoard
        ZigZag = HatchStyle.ZigZag
        Diamond = HatchStyle.SolidDiamond
        SmallCheckerBoard = HatchStyle.SmallCheckerBoard
    End Enum

    ''' <summary>
    ''' Created once per instance and reused for the warp corners, the noise dots and
    ''' GenerateRandomString.
    ''' </summary>
    Private ran As New Random

    Private _text As String
    Private _width As Integer
    Private _height As Integer
    Private _failure As String
    Private _hatch As HatchStyles
    Private _mainColor As Color
    Private _secondaryColor As Color
    Private _image As Bitmap
    Private _fontFamily As String


    ''' <summary>
    ''' Typed as Object; assigning Nothing or an empty string throws, so any stored message is
    ''' non-empty.
    ''' </summary>
    Public Property FailureMessage
        Get
            Return _failure
        End Get
        Set(value)
            If String.IsNullOrEmpty(value) Then
                Throw New NullReferenceException("A return message wasn't specified and is required.")
            Else
                _failure = value
            End If
        End Set
    End Property
    Public ReadOnly Property Text As String
        Get
            Return _text
        End Get
    End Property
    Public ReadOnly Property Image As Bitmap
        Get
            Return _image
        End Get
    End Property
    Public ReadOnly Property Width As Integer
        Get
            Return _width
        End Get
    End Property
    Public ReadOnly Property Height As Integer
        Get
            Return _height
        End Get
    End Property
    Public ReadOnly Property MainColor As Color
        Get
            Return _mainColor
        End Get
    End Property
    Public ReadOnly Property SecondaryColor As Color
        Get
            Return _secondaryColor
        End Get
    End Property
    Public ReadOnly Property HatchType() As HatchStyles
        Get
            Return _hatch
        End Get
    End Property

    ''' <summary>
    ''' Uses a 60x60 picture with green on black, unlike the red on white used by the sized
    ''' overloads.
    ''' </summary>
    Public Sub New(s As String)
        _text = s
        _hatch = HatchStyles.LargeConfetti
        _mainColor = Color.Green
        _secondaryColor = Color.Black
        SetPicSize(60, 60)
        SetFont()
        BuildCAPTCHA()
    End Sub
    Public Sub New(s As String, width As Integer, height As Integer)
        _text = s
        _hatch = HatchStyles.LargeConfetti
        _mainColor = Color.Red
        _secondaryColor = Color.White
        SetPicSize(width, height)
        SetFont()
        BuildCAPTCHA()
    End Sub
    Public Sub New(s As String, width As Integer, height As Integer, fontName As String)
        _text = s
        _hatch = HatchStyles.LargeConfetti
        _mainColor = Color.Red
        _secondaryColor = Color.White
        SetPicSize(width, height)
        SetFont(fontName)
        BuildCAPTCHA()
    End Sub
    ''' <summary>
    ''' The hatch and colours given here affect only the background, since the text and noise are
    ''' drawn in solid black.
    ''' </summary>
    Public Sub New(s As String, width As Integer, height As Integer, fontName As String, hatch As HatchStyles, maincolor As Color, secondarycolor As Color)
        _text = s
        _hatch = hatch
        _mainColor = maincolor
        _secondaryColor = secondarycolor
        SetPicSize(width, height)
        SetFont(fontName)
        BuildCAPTCHA()
    End Sub
    ''' <summary>
    ''' Finalization is suppressed before the bitmap is released; the bitmap exists only once
    ''' BuildCAPTCHA has completed.
    ''' </summary>
    Public Sub Dispose()
        GC.SuppressFinalize(Me)
        Dispose(True)
    End Sub
    Protected Overridable Sub Dispose(disposing As Boolean)
        If disposing Then
            Image.Dispose()
        End If
    End Sub
    ''' <summary>
    ''' Both sizes must be positive; zero or negative values throw before any field changes, so the
    ''' constructor stops before BuildCAPTCHA.
    ''' </summary>
    Private Sub SetPicSize(width As Integer, height As Integer)
        If width <= 0 Then
            Throw New ArgumentOutOfRangeException("width", width, "Argument out of range, must be greater than zero.")
        End If
        If height <= 0 Then
            Throw New ArgumentOutOfRangeException("height", height, "Argument out of range, must be greater than zero.")
        End If
        _width = width
        _height = height
    End Sub
    ''' <summary>
    ''' A throwaway 5-point font tests the name, and an empty name selects Arial; if creating the
    ''' font throws, the generic serif family name is stored instead.
    ''' </summary>
    Private Sub SetFont(Optional ByVal fontName As String = "")
        Try
            Dim font As Font
            If Not String.IsNullOrEmpty(fontName) Then
                font = New Font(fontName, 5)
                _fontFamily = fontName
            Else
                font = New Font("Arial", 5)
                _fontFamily = "Arial"
            End If
            font.Dispose()
        Catch ex As Exception
            _fontFamily = FontFamily.GenericSerif.Name
        End Try
    End Sub
    Private Sub BuildCAPTCHA()
        Dim img As New Bitmap(Width, Height, Imaging.PixelFormat.Format32bppArgb)
        Dim g As Graphics = Graphics.FromImage(img)
        g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias

        'Changes background color
        Dim brush As Drawing2D.HatchBrush
        Dim rect As New Rectangle(0, 0, Width, Height)
        Dim pfont As Font
        Dim fsize As SizeF
        Dim fontsize As Integer

        brush = New Drawing2D.HatchBrush(CType(_hatch, System.Drawing.Drawing2D.HatchStyle), MainColor, SecondaryColor)
        g.FillRectangle(brush, rect)

        ' After the first decrement the loop tries height + 14 points, then steps down one point
        ' until the measured text is no wider than the picture; a 60-pixel-high image starts at 74
        ' points.
        fontsize = rect.Height + 15
        Do
            fontsize -= 1
            ' Each oversized attempt is disposed before the next font replaces it.
            If pfont IsNot Nothing Then pfont.Dispose()
            pfont = New Font(_fontFamily, fontsize, FontStyle.Bold)
            fsize = g.MeasureString(Text, pfont)
        Loop While fsize.Width > rect.Width

        Dim format As New StringFormat()
        format.Alignment = StringAlignment.Center
        format.LineAlignment = StringAlignment.Center

        Dim gPath As New Drawing2D.GraphicsPath()
        ' Turns the text into outline geometry centred in the rectangle, which Warp can then
        ' distort.
        gPath.AddString(Text, pfont.FontFamily, pfont.Style, pfont.Size, rect, format)
        Dim wf As Single = 4

        ' Each corner is pulled inward by a random amount up to a quarter of the size; for a
        ' 150-pixel width, the left-hand x values fall between 0 and 37.25.
        Dim points As PointF() = {
            New PointF((ran.Next(rect.Width) / wf), (ran.Next(rect.Height) / wf)),
            New PointF(rect.Width - ran.Next(rect.Width) / wf, ran.Next(rect.Height) / wf),
            New PointF(ran.Next(rect.Width) / wf, rect.Height - ran.Next(rect.Height) / wf),
            New PointF(rect.Width - ran.Next(rect.Width) / wf, rect.Height - ran.Next(rect.Height) / wf)}
        ' Translate(0, 0) leaves this an identity matrix, so only the perspective points shape the
        ' warp.
        Dim Matrix As Drawing2D.Matrix = New Drawing2D.Matrix
        Matrix.Translate(0, 0)
        ' libgdiplus (Mono) does not implement Warp and leaves the path empty: the text is then drawn
        ' unwarped.
        Dim unwarped As Drawing2D.GraphicsPath = CType(gPath.Clone(), Drawing2D.GraphicsPath)
        gPath.Warp(points, rect, Matrix, Drawing2D.WarpMode.Perspective, 0)
        If gPath.GetBounds().IsEmpty Then gPath = unwarped
        brush.Dispose()
        ' Both colours are black, so the text and the noise dots come out solid black whatever
        ' hatch the background used.
        brush = New Drawing2D.HatchBrush(Drawing2D.HatchStyle.LargeConfetti, Color.Black, Color.Black)
        g.FillPath(brush, gPath)
        Dim max As Integer = Math.Max(rect.Width, rect.Height)
        Dim i As Integer = 0
        ' Draws one dot per 30 square pixels: 150x60 gives 300 dots, each up to max/50 pixels
        ' wide, so with max 150 the sizes run from 0 to 2.
        While i < CType((rect.Width * rect.Height / 30.0F), Integer)
            Dim x = ran.Next(rect.Width)
            Dim y = ran.Next(rect.Height)
            Dim w As Integer = ran.Next(CType(max / 50, Integer))
            Dim h As Integer = ran.Next(CType(max / 50, Integer))
            g.FillEllipse(brush, x, y, w, h)
            i += 1
        End While
        pfont.Dispose()
        brush.Dispose()
        g.Dispose()

        ' The Graphics object is disposed before the bitmap is stored, so Image always returns a
        ' finished picture.
        _image = img
    End Sub

    ''' <summary>
    ''' Appends size random decimal digits from the shared Random; a size of zero or less yields an
    ''' empty string.
    ''' </summary>
    Function GenerateRandomString(ByVal size As Integer) As String
        Dim randomText As String = ""
        Dim i As Integer = 0
        Try
            While i < size
                randomText += ran.Next(10).ToString
                i += 1
            End While
        Catch ex As Exception
            randomText = String.Empty
        End Try

        Return randomText
    End Function
End Class
