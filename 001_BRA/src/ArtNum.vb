' Loads four article-number tables from a Jet database and maps a marking string to an article
' number. SetValues must run first: it reads the exam setting of the shared BRAData instance,
' picks the matching table set, fills the dataset and makes column 0 of each table its primary
' key. GetArtNum takes the type from the marking and either looks the whole marking up by key or,
' for AJ and NJ under BRA_2005, hands off to GetArtNumJ, which matches by name and a numeric
' range. A hit whose value does not begin with "1000", or no hit at all, gives one fixed fallback
' number. Input that cannot be parsed gives "...".
Imports JetOleDb
Public Class ArtNum
    ''' <summary>
    ''' At run time ADO.NET replaces |DataDirectory| with the application's data directory.
    ''' </summary>
    Private connStr As String = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=|DataDirectory|\BRA-ArtNum.mdb; Jet OLEDB:Database Password=DB_PASSWORD_PLACEHOLDER"
    ''' <summary>
    ''' SetValues appends the exam suffix to each base query, so BRA_2002 reads from tables such as
    ''' BRA_A_2002.
    ''' </summary>
    Private selStrBRA_A As String = "SELECT * FROM BRA_A"
    Private selStrBRA_N As String = "SELECT * FROM BRA_N"
    Private selStrBRA_AJ As String = "SELECT * FROM BRA_AJ"
    Private selStrBRA_NJ As String = "SELECT * FROM BRA_NJ"

    ''' <summary>
    ''' The connection, adapters and command builders are rebuilt on every SetValues call. The
    ''' builders derive insert, update and delete commands from each SELECT for any Update run on
    ''' the adapters.
    ''' </summary>
    Private conn As OleDbConnection
    Private daBRA_A As OleDbDataAdapter
    Private cbBRA_A As OleDbCommandBuilder
    Private daBRA_N As OleDbDataAdapter
    Private cbBRA_N As OleDbCommandBuilder

    Private daBRA_AJ As OleDbDataAdapter
    Private cbBRA_AJ As OleDbCommandBuilder
    Private daBRA_NJ As OleDbDataAdapter
    Private cbBRA_NJ As OleDbCommandBuilder

    ''' <summary>
    ''' The same dataset instance is kept across reloads and handed out by ds. It holds the tables
    ''' BRA-A, BRA-N, BRA-AJ and BRA-NJ.
    ''' </summary>
    Private _ds As New Data.DataSet

    Public ReadOnly Property ds() As Data.DataSet
        Get
            Return _ds
        End Get
    End Property

    Public Sub SetValues()
        ' BRA_2005 keeps the plain table names and BRA_2002 selects the _2002 variants. Any other
        ' value leaves the suffix empty.
        Dim Ext As String = String.Empty
        Select Case BRA.BRAData.Obj.TypeDesignExamination
            Case eTypeDesignExamination.BRA_2005
                Ext = ""
            Case eTypeDesignExamination.BRA_2002
                Ext = "_2002"
        End Select
        Try
            conn = New OleDbConnection(connStr)
            daBRA_A = New OleDbDataAdapter(selStrBRA_A & Ext, conn)
            ' With ContinueUpdateOnError, a row that fails during Update gets a row error and the
            ' remaining rows are still processed instead of an exception being thrown.
            daBRA_A.ContinueUpdateOnError = True
            cbBRA_A = New OleDbCommandBuilder(daBRA_A)

            daBRA_N = New OleDbDataAdapter(selStrBRA_N & Ext, conn)
            daBRA_N.ContinueUpdateOnError = True
            cbBRA_N = New OleDbCommandBuilder(daBRA_N)

            daBRA_AJ = New OleDbDataAdapter(selStrBRA_AJ & Ext, conn)
            daBRA_AJ.ContinueUpdateOnError = True
            cbBRA_AJ = New OleDbCommandBuilder(daBRA_AJ)

            daBRA_NJ = New OleDbDataAdapter(selStrBRA_NJ & Ext, conn)
            daBRA_NJ.ContinueUpdateOnError = True
            cbBRA_NJ = New OleDbCommandBuilder(daBRA_NJ)

            ' Clear removes rows from earlier loads but keeps the tables, so a reload does not
            ' duplicate rows.
            _ds.Clear()
            ' Opening the connection once keeps it open across all four fills, instead of each
            ' Fill opening and closing it on its own.
            conn.Open()
            daBRA_A.Fill(_ds, "BRA-A")
            daBRA_N.Fill(_ds, "BRA-N")
            daBRA_AJ.Fill(_ds, "BRA-AJ")
            daBRA_NJ.Fill(_ds, "BRA-NJ")
            conn.Close()

            ' Column 0 of every table becomes a single-column primary key so that GetArtNum can
            ' use Rows.Find. Duplicate values in that column make the assignment throw, which ends
            ' in the catch below.
            Dim key(0) As DataColumn
            For ii As Integer = 0 To _ds.Tables.Count - 1
                key(0) = _ds.Tables(ii).Columns(0)
                _ds.Tables(ii).PrimaryKey = key
            Next

        Catch ex As Exception
            ' Errors are only shown to the user, so the dataset can be left partly filled and
            ' without keys.
            MessageBox.Show(ex.Message.ToString)
        Finally
            If conn IsNot Nothing Then conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Expects a three-character prefix followed by the type, a hyphen and the rest. For example,
    ''' "BRA A-20-30" becomes "A-20-30" once spaces are removed, giving TypeStr "A" and the lookup
    ''' key "BRA A-20-30". A marking with no hyphen makes Substring throw, which ends in "...".
    ''' </summary>
    Public Function GetArtNum(ByVal Marking As String) As String
        Try
            Dim m As String = Marking.Substring(3).Replace(" ", "")
            Dim TypeStr As String = m.Substring(0, m.IndexOf("-"))
            Dim dt As Data.DataTable
            Select Case TypeStr
                Case "A"
                    dt = _ds.Tables("BRA-A")
                Case "N"
                    dt = _ds.Tables("BRA-N")
                Case "AJ"
                    dt = _ds.Tables("BRA-AJ")
                    ' Under BRA_2005, AJ and NJ markings are matched by name and range. For any
                    ' other exam setting, control falls through to the key lookup below.
                    Select Case BRA.BRAData.Obj.TypeDesignExamination
                        Case eTypeDesignExamination.BRA_2005
                            Return GetArtNumJ(Marking, dt)
                    End Select
                Case "NJ"
                    dt = _ds.Tables("BRA-NJ")
                    Select Case BRA.BRAData.Obj.TypeDesignExamination
                        Case eTypeDesignExamination.BRA_2005
                            Return GetArtNumJ(Marking, dt)
                    End Select
                ' An unknown type returns "..." without touching any table.
                Case Else
                    Return "..."
            End Select
            ' Find depends on the primary key set in SetValues. The key is rebuilt from the "BRA "
            ' prefix plus the marking with spaces removed.
            Dim dr As Data.DataRow = dt.Rows.Find("BRA " & m)
            If Not dr Is Nothing Then
                ' Only a stored value that starts with "1000" is returned. Any other value, like a
                ' missing row, yields the same fixed fallback number.
                If dr(1).ToString.IndexOf("1000") = 0 Then
                    Return CStr(dr(1))
                Else
                    Return "1000201586"
                End If
            End If
            Return "1000201586"
        Catch ex As Exception
            ' Any exception ends the method with "...". Examples are a marking shorter than three
            ' characters, or a table that is missing because SetValues has not run.
            MessageBox.Show(ex.Message)
        End Try
        Return "..."
    End Function

    ''' <summary>
    ''' Splits the full marking on hyphens. For example, "BRA AJ-10-20-150" gives the trimmed name
    ''' "BRA AJ-10-20" and the number 150, and rows are selected where Bezeichnung equals that name
    ''' and 150 lies within b_min..b_max. Fewer than four parts, or a missing table, give "...". A
    ''' non-numeric fourth part, or no matching row, gives the fallback number. Parts after the
    ''' fourth are ignored.
    ''' </summary>
    Private Function GetArtNumJ(ByVal Marking As String, ByVal dt As Data.DataTable) As String
        If Not dt Is Nothing Then
            Dim values() As String = Marking.Split(New Char() {"-"c})
            Dim bez As String
            Dim b As Integer
            If values.GetUpperBound(0) > 2 Then
                bez = String.Format("{0}-{1}-{2}", values(0).Trim, values(1).Trim, values(2).Trim)
                If Integer.TryParse(values(3), b) Then
                    ' Single quotes are doubled so the name stays a valid literal in the filter
                    ' expression. The integer b is inserted without quotes.
                    Dim dr() As Data.DataRow = dt.Select(String.Format("Bezeichnung ='{0}' AND  b_min<= {1} AND b_max >= {1}", bez.Replace("'", "''"), b))
                    If dr.GetUpperBound(0) > -1 Then
                        ' When several rows match, only the first row of the Select result is
                        ' used.
                        If dr(0)("Artikelnuer").ToString.IndexOf("1000") = 0 Then
                            Return dr(0)("Artikelnuer").ToString
                        Else
                            Return "1000201586"
                        End If
                    Else
                        Return "1000201586"
                    End If
                Else
                    Return "1000201586"
                End If
            End If
        End If
        Return "..."
    End Function
End Class
