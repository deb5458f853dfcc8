' Keeps a registration XML file on disk in step with an in-memory XDocument whose root is
' RegInfos, each RegInfo child holding an ID, a key, an expiry date and a nested Program name and
' version. One constructor loads an existing file, and the other two build a new document and
' write it to the path at once. InsertNewProgram and DeleteEntry then edit the document and save
' the whole file, and GetPlusKeyFromFile reads it by RegID, all using the path and document a
' constructor set.
Imports System.IO
Imports System.Xml
Imports System.Xml.Linq

Imports System.Security.Cryptography

Imports Microsoft.VisualBasic.ApplicationServices
'http://msdn.microsoft.com/en-us/library/dd537638
'https://msdn.microsoft.com/de-de/library/bb387098.aspx

Public Class DalnonoRegInfo

    Private _FileNameXMLFile As String
    Private UnattendedRegInfoFile As XElement

    Private _myXDocument As XDocument = Nothing
    Private _DalnonoRegInfo As XElement = Nothing

    Public Sub New(FileNameXMLFile As String)
        Me._FileNameXMLFile = FileNameXMLFile
        ' Loads the file as it stands, and a missing or malformed file makes XDocument.Load throw.
        _myXDocument = XDocument.Load(FileNameXMLFile)
    End Sub

    Public Sub New(FileNameXMLFile As String, Customer As String)
        Me._FileNameXMLFile = FileNameXMLFile
        ' Builds an empty RegInfos root under comments naming the customer, the creation moment in
        ' the current culture's short formats and the contact, then overwrites any file at the
        ' path.
        _myXDocument = New XDocument(
        New XDeclaration("1.0", "UTF-8", "yes"),
        New XComment("DALNONO registry file for software deployment by an administrator"),
        New XComment($"File created: {Date.Now.ToShortDateString} {Date.Now.ToShortTimeString}"),
        New XComment($"Customer: {Customer}"),
        New XComment($"For more information wrote us an e-mail to: {GlobalEnvironment.emailDalnonoSoftwareRegistration}"),
        New XComment("Or give us a call: +49(0) 1234 567 890"),
        New XElement("RegInfos")
        )
        _myXDocument.Save(_FileNameXMLFile)
    End Sub

    Public Sub New(FileNameXMLFile As String, Test As Boolean)
        Me._FileNameXMLFile = FileNameXMLFile
        ' Writes one fixed sample RegInfo entry, replacing any file already at the path.
        _myXDocument = New XDocument(
        New XDeclaration("1.0", "UTF-8", "yes"),
        New XComment("DALNONO Registration file for unattended registration info deployed by admin"),
        New XComment($"For more information wrote us an e-mail to {GlobalEnvironment.emailDalnonoSoftwareRegistration}"),
         New XElement("RegInfos",
                       New XElement("RegInfo",
                       New XElement("RegID", "0A1"),
                       New XElement("PlusKey", "F5EB+D8CU"),
                       New XElement("ExpiresDate", "2016-07-30"),
                       New XElement("Program",
                       New XElement("Name", "RTC"),
                       New XElement("Version", "1.00")
                       )
                       )
         )
        )
        _myXDocument.Save(_FileNameXMLFile)
    End Sub

    Public Sub InsertNewProgram(RegID As String, PlusKey As String, ExpiresDate As String, Program As String, Version As String)
        ' Appended at the end of the root without checking for an existing RegID, so duplicates
        ' can arise and the lookups below see only the first.
        Dim NewElement As XElement = New XElement("RegInfo",
                                                  New XElement("RegID", RegID),
                                                  New XElement("PlusKey", PlusKey),
                                                   New XElement("ExpiresDate", ExpiresDate),
                                                  New XElement("Program",
                                                   New XElement("Name", Program),
                                                  New XElement("Version", Version)
                                                               )
                                                  )
        If _myXDocument IsNot Nothing Then
            _myXDocument.Root.Add(NewElement)
            _myXDocument.Save(_FileNameXMLFile)
        Else
            If Debugger.IsAttached Then
                Debugger.Break()
            End If
        End If

    End Sub

    Public Sub DeleteEntry(RegID As String)
        ' Only the first RegInfo whose RegID text equals the argument is removed, and the file is
        ' saved even when nothing matched.
        Dim ToRemove = (From x As XElement In _myXDocument.<RegInfos>.<RegInfo>
                        Where x.<RegID>.Value = RegID).FirstOrDefault

        If ToRemove IsNot Nothing Then
            ToRemove.Remove()
        End If
        _myXDocument.Save(_FileNameXMLFile)
    End Sub

    Public Function GetPlusKeyFromFile(RegID As String) As String

        ' For example, with two entries of RegID "X" the first one's PlusKey is returned, and with
        ' none String.Empty is returned.
        Dim PkFromFile = (From x As XElement In _myXDocument.<RegInfos>.<RegInfo>
                          Where x.<RegID>.Value = RegID).FirstOrDefault
        Dim PlusKey As String
        If PkFromFile IsNot Nothing Then
            PlusKey = PkFromFile.<PlusKey>.Value.ToString
        Else
            PlusKey = String.Empty
        End If
        Return PlusKey

    End Function

    ''' <summary>
    ''' Edits made through the returned document reach the file only when a later insert or delete
    ''' saves it.
    ''' </summary>
    Public ReadOnly Property MyXDocument() As System.Xml.Linq.XDocument
        Get
            Return _myXDocument
        End Get
    End Property

End Class
