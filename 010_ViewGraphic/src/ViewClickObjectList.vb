' A typed list of clickable view objects, indexed by position. Each object is stamped with an ID
' as it is added or inserted.
Imports System.ComponentModel


<DefaultProperty("Item")>
Public Class ViewClickObjectList
    Inherits CollectionBase

    Default Public Property Item(ByVal index As Integer) As IViewClickObject
        Get
            Return CType(List(index), IViewClickObject)
        End Get
        Set(ByVal Value As IViewClickObject)
            List(index) = Value
        End Set
    End Property

    Public Sub Add(ByVal obj As IViewClickObject, ByVal ID As String)

        ' The ID is assigned before the duplicate check. Adding an object that is already listed
        ' therefore overwrites its ID but does not add it a second time.
        obj.ID = ID
        If Not List.Contains(obj) Then
            List.Add(obj)
        End If

    End Sub

    ''' <summary>
    ''' Insert has no duplicate check, unlike Add.
    ''' </summary>
    Public Sub Insert(ByVal Index As Integer, ByVal Obj As IViewClickObject, ByVal ID As String)
        Obj.ID = ID
        List.Insert(Index, Obj)
    End Sub


    Public Sub Remove(ByVal Index As Integer)
        ' An out-of-range index is silently ignored, and the list is left unchanged.
        Try
            List.RemoveAt(Index)
        Catch
        End Try
    End Sub

End Class
