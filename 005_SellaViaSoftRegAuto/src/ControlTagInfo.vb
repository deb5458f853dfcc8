' Serializable record of a control's location, size and name, with a compact summary for the
' debugger.
Imports System.Drawing
Imports System.Diagnostics
<Serializable, DebuggerDisplay("{DebuggerDisplay}")>
Public Class ControlTagInfo
    Public Property Location As Point

    ''' <summary>
    ''' Held as a Point, so X and Y carry the two dimensions.
    ''' </summary>
    Public Property Size As Point

    Public Property Name As String


    Private ReadOnly Property DebuggerDisplay() As String
        Get
            Return $"Location: {Me.Location.X},{Me.Location.Y}  Size: {Me.Size.X},{Me.Size.Y}   Name {Me.Name}  "
        End Get
    End Property


End Class
