''' <summary>
''' Loads a table from an XML resource embedded in the assembly when constructed; GetqValue then
''' reads a row's value from the column for the height band that h falls in.
''' </summary>
Public Class qXMLData
    Implements IqValue

    Private _dtw As XSDq.qDataTable

    Public Sub New()
        Dim ds As New XSDq
        ds.ReadXml(System.Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream(GetType(cpeXMLData).Assembly.GetName().Name + ".XMLq.xml"))
        _dtw = DirectCast(ds.Tables(0), XSDq.qDataTable)
    End Sub

    Public Function GetqValue(ByVal row As Integer, ByVal h As Double) As Double Implements IqValue.GetqValue
        ' Bands are tested in order, so h = 12 skips the first case and reads h_18; any h up to
        ' 10, even negative, reads h_10.
        Select Case h
            Case Is <= 10
                Return Convert.ToDouble(_dtw.Item(row).h_10)
            Case Is <= 18
                Return Convert.ToDouble(_dtw.Item(row).h_18)
            Case Is <= 25
                Return Convert.ToDouble(_dtw.Item(row).h_25)
            Case Else
                Throw New Exception("h > 25 m !!!")
        End Select
    End Function
End Class
