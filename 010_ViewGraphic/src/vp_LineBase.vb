''' <summary>
''' Base for line-drawn shapes: stores colour, dash style, DXF colour, a transparency byte and a
''' screen/printer width pair, defaulting to black, DXF colour 7 and transparency 255. Colour and
''' current width are resolved against the Viewport when read, so a viewport must be set first.
''' </summary>
<Serializable()> Public MustInherit Class vp_LineBase : Inherits vp_ViewBase
    Private mLineColor As Color
    Private mLineStyle As System.Drawing.Drawing2D.DashStyle
    Private mLineWidth As New cLineWith
    Private mDXFColor As Byte
    Private mTransparent As Byte


    Public Property LineColor() As Color
        Get
            ' Only the raw colour is stored; each read passes it through Viewport.ConvertColor, so
            ' the colour returned can differ from the one set.
            Return Viewport.ConvertColor(mLineColor)
        End Get
        Set(ByVal value As Color)
            mLineColor = value
        End Set
    End Property

    Public Property LineWidth() As cLineWith
        Get
            Return mLineWidth
        End Get
        Set(ByVal value As cLineWith)
            mLineWidth = value
        End Set
    End Property

    ''' <summary>
    ''' Printer width while Viewport.IsPrinting is set, screen width otherwise.
    ''' </summary>
    Protected ReadOnly Property CurrentLineWith() As Single
        Get
            If Viewport.IsPrinting Then
                Return LineWidth.Printer
            Else
                Return LineWidth.Screen
            End If
        End Get
    End Property

    Public Property LineStyle() As System.Drawing.Drawing2D.DashStyle
        Get
            Return mLineStyle
        End Get
        Set(ByVal value As System.Drawing.Drawing2D.DashStyle)
            mLineStyle = value
        End Set
    End Property

    Public Property DXFColor() As Byte
        Get
            Return mDXFColor
        End Get
        Set(ByVal value As Byte)
            mDXFColor = value
        End Set
    End Property

    Public Property Transparent() As Byte
        Get
            Return mTransparent
        End Get
        Set(ByVal value As Byte)
            mTransparent = value
        End Set
    End Property

    ''' <summary>
    ''' Writes into the current cLineWith object, which the LineWidth setter may have assigned to
    ''' several shapes.
    ''' </summary>
    Public Sub SetLineWidth(ByVal ScreenWidth As Single, ByVal PrinterWidth As Single)
        LineWidth.Screen = ScreenWidth
        LineWidth.Printer = PrinterWidth
    End Sub

    Public Sub New()
        mLineColor = Color.Black
        mDXFColor = 7
        mTransparent = 255
    End Sub
End Class
