' Stand-in for ADODB, Microsoft's ActiveX Data Objects over the Jet engine, which no registry
' serves. Only the members ReceptDatabas calls are here. The work is handed on to SQLite through
' Mono.Data.Sqlite; the Jet SQL the program writes is turned into SQLite's first: #date# literals,
' TOP n, True/False, ALTER COLUMN, and date strings in the Jet 'yyyy-m-d' form.
Imports System.Data
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace ADODB

    Public Class Connection
        Friend Db As SqliteConnection

        ''' <summary>Opens "Provider=...;Data Source=file"; like Jet, a missing file is an error.</summary>
        Public Sub Open(ByVal ConnectionString As String)
            Dim sFile As String = Regex.Match(ConnectionString, "Data Source=([^;]*)", RegexOptions.IgnoreCase).Groups(1).Value
            sFile = sFile.Replace("\"c, IO.Path.DirectorySeparatorChar)
            If Not IO.File.Exists(sFile) Then Throw New IO.FileNotFoundException("Could not find file '" & sFile & "'.")
            Db = New SqliteConnection("Data Source=" & sFile)
            Db.Open()
        End Sub

        Public Sub Close()
            Db.Close()
            Db = Nothing
        End Sub

        Public Function Execute(ByVal CommandText As String) As Recordset
            Dim cmd As New Command
            cmd.ActiveConnection = Me
            cmd.CommandText = CommandText
            Return cmd.Execute()
        End Function
    End Class

    Public Class Command
        Public ActiveConnection As Connection
        Public CommandText As String

        ''' <summary>Runs CommandText with Parameters (an array) bound to its ? marks in order.</summary>
        Public Function Execute(Optional ByRef RecordsAffected As Object = Nothing, Optional ByRef Parameters As Object = Nothing, Optional ByVal Options As Integer = -1) As Recordset
            Dim rs As New Recordset
            For Each sSql As String In JetSql.ToSqlite(CommandText)
                Using cmd As SqliteCommand = ActiveConnection.Db.CreateCommand()
                    cmd.CommandText = sSql
                    If Parameters IsNot Nothing Then
                        For Each v As Object In Parameters
                            cmd.Parameters.Add(New SqliteParameter With {.Value = v})
                        Next
                    End If
                    Using r As IDataReader = cmd.ExecuteReader()
                        rs.Load(r)
                        RecordsAffected = r.RecordsAffected
                    End Using
                End Using
            Next
            Return rs
        End Function
    End Class

    Public Class Recordset
        Private lstRows As New Collections.Generic.List(Of Object())
        Private iFields As Integer

        Friend Sub Load(ByVal r As IDataReader)
            iFields = r.FieldCount
            While r.Read()
                Dim row(iFields - 1) As Object
                r.GetValues(row)
                lstRows.Add(row)
            End While
        End Sub

        Public ReadOnly Property EOF() As Boolean
            Get
                Return lstRows.Count = 0
            End Get
        End Property

        ''' <summary>All rows as ADO gives them: indexed (field, record).</summary>
        Public Function GetRows() As Object
            Dim arr(iFields - 1, lstRows.Count - 1) As Object
            For r As Integer = 0 To lstRows.Count - 1
                For f As Integer = 0 To iFields - 1
                    arr(f, r) = lstRows(r)(f)
                Next
            Next
            Return arr
        End Function

        Public Sub Close()
            lstRows.Clear()
        End Sub
    End Class

    ''' <summary>Jet's SQL dialect turned into SQLite's.</summary>
    Friend Module JetSql
        Private ReadOnly rxToken As New Regex("'(?:[^']|'')*'|#[^#']*#|\bTrue\b|\bFalse\b|\bTOP\s+(\d+)\s", RegexOptions.IgnoreCase)
        Private ReadOnly rxDateText As New Regex("^'(\d{4})-(\d{1,2})-(\d{1,2})'$")
        Private ReadOnly rxAlter As New Regex("^\s*ALTER\s+TABLE\s+(\w+)\s+ALTER\s+COLUMN\s+(\w+)\s+(\w+(?:\(\d+\))?)\s*;?\s*$", RegexOptions.IgnoreCase)

        Function ToSqlite(ByVal sSql As String) As String()
            Dim m As Match = rxAlter.Match(sSql)
            If m.Success Then
                ' SQLite has no ALTER COLUMN: the column is made anew with the new type.
                Dim t As String = m.Groups(1).Value, c As String = m.Groups(2).Value, sType As String = m.Groups(3).Value
                If sType.ToUpperInvariant() = "MEMO" Then sType = "TEXT"
                Return {"ALTER TABLE " & t & " ADD COLUMN " & c & "_new " & sType, "UPDATE " & t & " SET " & c & "_new = " & c,
                        "ALTER TABLE " & t & " DROP COLUMN " & c, "ALTER TABLE " & t & " RENAME COLUMN " & c & "_new TO " & c}
            End If
            Dim sLimit As String = ""
            sSql = rxToken.Replace(sSql, Function(t As Match) As String
                                             Dim s As String = t.Value
                                             If t.Groups(1).Success Then
                                                 sLimit = " LIMIT " & t.Groups(1).Value
                                                 Return ""
                                             End If
                                             Select Case s.ToUpperInvariant()
                                                 Case "TRUE" : Return "-1"
                                                 Case "FALSE" : Return "0"
                                             End Select
                                             If s.StartsWith("#") Then Return "'" & JetDate(s.Trim("#"c)).ToString("yyyy-MM-dd") & "'"
                                             Dim d As Match = rxDateText.Match(s)
                                             If d.Success Then Return "'" & New Date(CInt(d.Groups(1).Value), CInt(d.Groups(2).Value), CInt(d.Groups(3).Value)).ToString("yyyy-MM-dd") & "'"
                                             Return s
                                         End Function)
            If sLimit <> "" Then sSql = sSql.TrimEnd().TrimEnd(";"c) & sLimit & ";"
            Return {sSql}
        End Function

        ''' <summary>Jet reads a #...# literal as month/day/year first, then in the machine's own form.</summary>
        Private Function JetDate(ByVal s As String) As Date
            Dim d As Date
            If Date.TryParse(s, Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, d) Then Return d
            Return Date.Parse(s, Globalization.CultureInfo.CurrentCulture)
        End Function
    End Module

End Namespace
