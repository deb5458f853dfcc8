' Defines serialisable containers for results: InternalForces holds a comment and eleven Double
' values starting at 0, InternalForcesList and BearingList are typed lists over CollectionBase,
' and each Bearing owns two InternalForcesList, LoadCase and LoadCombi. Both list types copy
' themselves deeply by binary serialising into memory and reading back, which works because every
' type they reach is marked Serializable.
Option Explicit On
<Serializable>
Public Class InternalForcesList
    Inherits CollectionBase

    Default Public ReadOnly Property Item(ByVal index As Integer) As InternalForces
        Get
            Return CType(List.Item(index), InternalForces)
        End Get
    End Property

    Public Sub Add(ByVal objViewBase As InternalForces)
        List.Add(objViewBase)
    End Sub

    Public Sub Insert(ByVal Index As Integer, ByVal objViewBase As InternalForces)
        List.Insert(Index, objViewBase)
    End Sub

    ''' <summary>
    ''' Any exception from RemoveAt is caught, so Remove(5) on a three-item list does nothing.
    ''' </summary>
    Public Sub Remove(ByVal Index As Integer)
        Try
            List.RemoveAt(Index)
        Catch
        End Try
    End Sub

    Function Clone() As InternalForcesList
        'Binär Serialisieren
        Dim ms As New IO.MemoryStream
        Dim bf As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
        ' The clone shares no objects with the original, so editing a cloned InternalForces leaves
        ' this list untouched.
        bf.Serialize(ms, Me)
        'Seek setzt den Lese/Schreib Kopf zurück
        ms.Seek(0, IO.SeekOrigin.Begin)
        'Das was wir serialisiert haben, deserialisieren
        Clone = DirectCast(bf.Deserialize(ms), InternalForcesList)
        ms.Close()
    End Function

End Class

<Serializable>
Public Class InternalForces
    Property Comment As String = String.Empty
    Property N As Double = 0.0
    Property Vy As Double = 0.0
    Property Vz As Double = 0.0
    Property Mx As Double = 0.0
    Property My As Double = 0.0
    Property Mz As Double = 0.0
    Property Mi As Double = 0.0
    Property Sd As Double = 0.0
    Property f As Double = 0.0
    Property Z As Double = 0.0
    Property D As Double = 0.0
End Class

<Serializable>
Public Class BearingList
    Inherits CollectionBase

    Default Public ReadOnly Property Item(ByVal index As Integer) As Bearing
        Get
            Return CType(List.Item(index), Bearing)
        End Get
    End Property

    Public Sub Add(ByVal objViewBase As Bearing)
        List.Add(objViewBase)
    End Sub

    Public Sub Insert(ByVal Index As Integer, ByVal objViewBase As Bearing)
        List.Insert(Index, objViewBase)
    End Sub

    Public Sub Remove(ByVal Index As Integer)
        Try
            List.RemoveAt(Index)
        Catch
        End Try
    End Sub

    Function Clone() As BearingList
        'Binär Serialisieren
        Dim ms As New IO.MemoryStream
        Dim bf As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
        bf.Serialize(ms, Me)
        'Seek setzt den Lese/Schreib Kopf zurück
        ms.Seek(0, IO.SeekOrigin.Begin)
        'Das was wir serialisiert haben, deserialisieren
        Clone = DirectCast(bf.Deserialize(ms), BearingList)
        ms.Close()
    End Function

End Class

<Serializable>
Public Class Bearing
    ''' <summary>
    ''' ReadOnly auto-properties with New give each Bearing its own two lists; they cannot be
    ''' replaced, only emptied or filled.
    ''' </summary>
    ReadOnly Property LoadCase As New InternalForcesList
    ReadOnly Property LoadCombi As New InternalForcesList

    ''' <summary>
    ''' Clear goes through the auto-properties' backing fields, so the Bearing keeps its two list
    ''' objects and only their entries are removed.
    ''' </summary>
    Sub Clear()
        _LoadCase.Clear()
        _LoadCombi.Clear()
    End Sub

End Class
