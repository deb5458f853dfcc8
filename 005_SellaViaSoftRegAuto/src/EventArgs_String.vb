''' <summary>
''' Event data carrying one string, which the constructor sets and the String_Value property reads
''' or replaces.
''' </summary>
Public Class EventArgs_String

#Region " Declaration "

  Inherits EventArgs

  Private _String_Value As String

#End Region

#Region " CTOR "

  Public Sub New(String_ As String)
    _String_Value = String_
  End Sub

#End Region

#Region " Properties "

  Public Property String_Value() As String

    Get
      Return _String_Value
    End Get
    Set(value As String)
      _String_Value = value
    End Set

  End Property

#End Region

End Class
