''' <summary>
''' Grundklasse für andere Formen
''' </summary>
'''
<Serializable()> MustInherit Public Class vp_ViewBase
    Implements IDisposable

    ''' <summary>
    ''' Backing field for all overrides of Viewport; vp_Text adds event wiring on top of it.
    ''' </summary>
    Private mViewPort As vp_Viewport

    Public Overridable Property Viewport() As vp_Viewport
        Get
            Return mViewPort
        End Get
        Set(ByVal Value As vp_Viewport)
            mViewPort = Value
        End Set
    End Property


    Private _Visible As Boolean = True

    ''' <summary>
    ''' Ob das FCurrentRect sichtbar ist oder versteckt
    ''' </summary>
    ''' 
    Public Property Visible() As Boolean
        Get
            Return _Visible
        End Get
        Set(ByVal Value As Boolean)
            _Visible = Value
        End Set
    End Property

    Private _Tag As Object = Nothing

    ''' <summary>
    ''' Eingabemerker um was speziellen zu machen
    ''' </summary>
    ''' 
    Public Property Tag() As Object
        Get
            Return _Tag
        End Get
        Set(ByVal Value As Object)
            _Tag = Value
        End Set
    End Property

    ''' <summary>
    ''' Filled by each subclass in SetBounds; Bounds returns a copy of this structure, so callers
    ''' cannot change it.
    ''' </summary>
    Protected _Bounds As New RectangleF

    Public ReadOnly Property Bounds() As RectangleF
        Get
            Return _Bounds
        End Get
    End Property

    Public MustOverride Sub Move(ByVal dx As Double, ByVal dy As Double)

    ''' <summary>
    ''' Verschiebt bzw. dreht die Objekte die sich im Rect befinden/befindet
    ''' </summary>
    ''' <param name="DrivePoint"></param>
    ''' <param name="Angle"></param>
    Public MustOverride Sub Drive(ByVal DrivePoint As vp_Point, ByVal Angle As Double)

    Public MustOverride Sub Mirror(ByVal BasisPoint As vp_Point, ByVal Angle As Double)

    'Setzt die Minimal- und Maximalpunkte des FCurrentRect
    Public MustOverride Sub Reset()

    Protected MustOverride Sub SetBounds()

    Protected MustOverride Sub SetMinMax()


    Public Overridable Sub Clear()
        ' The base Clear, Draw, DXF and SVG only show a message box with the runtime type name;
        ' subclasses override what they support.
        MsgBox(Me.GetType.ToString + ": Funktion noch nicht implementiert")
    End Sub

    Public Overridable Sub Draw(ByRef objG As Graphics)
        MsgBox(Me.GetType.ToString + ": Funktion noch nicht implementiert")
    End Sub

    Public Overridable Sub DXF()
        MsgBox(Me.GetType.ToString + ": Funktion noch nicht implementiert")
    End Sub

    Public Overridable Sub SVG()
        MsgBox(Me.GetType.ToString + ": Funktion noch nicht implementiert")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' FreeObject is empty here; subclasses place release work in an override.
        FreeObject()
    End Sub

    Public Overridable Function IsMouseOver(ByRef e As System.Windows.Forms.MouseEventArgs) As Boolean
        Return False
    End Function

    ''' <summary>
    ''' Deep copy by binary serialization, so every object in the graph must be Serializable. The
    ''' viewport is detached first to keep it and its event subscribers out of the stream; Finally
    ''' reattaches it even if serialization fails.
    ''' </summary>
    Public Overridable Function Clone() As vp_ViewBase
        Dim OldViewport As vp_Viewport = Viewport
        Viewport = Nothing
        Dim m As New System.IO.MemoryStream
        Dim NewForm As vp_ViewBase = Nothing
        Try
            Dim b As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
            b.Serialize(m, Me)
            m.Seek(0, System.IO.SeekOrigin.Begin)
            NewForm = CType(b.Deserialize(m), vp_ViewBase)
            ' Assigned through the property so subclasses such as vp_Text attach their handlers on
            ' the copy.
            NewForm.Viewport = OldViewport
        Finally
            Viewport = OldViewport
            m.Close()
        End Try
        Return NewForm
    End Function

    'For Memory Release
    Public Overridable Sub FreeObject()
    End Sub

    Protected Sub New()

    End Sub

End Class
