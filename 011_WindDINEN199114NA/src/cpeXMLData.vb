' Loads cpe coefficients once at construction from an XML file embedded in the executing assembly.
' Lookups then take a zero-based row index and a region letter and return that row's cpe1 or cpe10
' column as a Double.
Imports SellaVia


Public Class cpeXMLData
    Implements ICpeValue

    Private _dtCpe As XSDcpe.cpeDataTable
    Public Sub New()
        Dim xsd As New XSDcpe
        ' The resource name is the assembly name followed by ".XMLcpe.xml", so it must match the
        ' embedded file's logical name.
        xsd.ReadXml(System.Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream(GetType(cpeXMLData).Assembly.GetName().Name + ".XMLcpe.xml"))
        ' Only the first table of the dataset is kept.
        _dtCpe = CType(xsd.Tables(0), XSDcpe.cpeDataTable)
    End Sub

    Public Function GetCpe1(ByVal row As Integer, ByVal region As String) As Double Implements ICpeValue.GetCpe1
        Select Case region
            Case "A"
                ' The row is used as a position in the table, not as a key value.
                Return Convert.ToDouble(_dtCpe(row).A_cpe1)
            Case "B"
                Return Convert.ToDouble(_dtCpe(row).B_cpe1)
            Case "C"
                Return Convert.ToDouble(_dtCpe(row).C_cpe1)
            Case "D"
                Return Convert.ToDouble(_dtCpe(row).D_cpe1)
            Case "E"
                Return Convert.ToDouble(_dtCpe(row).E_cpe1)
            Case Else

        End Select
        ' Any region not matching one of A to E falls through to 0.
        Return 0
    End Function

    Public Function GetCpe10(ByVal row As Integer, ByVal region As String) As Double Implements ICpeValue.GetCpe10
        Select Case region
            Case "A"
                Return Convert.ToDouble(_dtCpe(row).A_cpe10)
            Case "B"
                Return Convert.ToDouble(_dtCpe(row).B_cpe10)
            Case "C"
                Return Convert.ToDouble(_dtCpe(row).C_cpe10)
            Case "D"
                Return Convert.ToDouble(_dtCpe(row).D_cpe10)
            Case "E"
                Return Convert.ToDouble(_dtCpe(row).E_cpe10)
            Case Else

        End Select
        ' Unmatched regions return 0, as in GetCpe1.
        Return 0
    End Function
End Class
