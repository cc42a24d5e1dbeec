' Stand-in for the vendor's web site, which can't be had here. The program reaches it through
' http_proxy=http://127.0.0.1:<port>, so every request arrives with its whole URL. It keeps its
' state in the folder it is given: vendor.db (ratings and the recipes sent in) and updates\ (the
' update files scs<version>.exe it holds). Usage: vendor-server <port> <folder>
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Web
Imports Mono.Data.Sqlite

Module VendorServer
    Private sFolder As String
    Private ReadOnly sFields() As String = {"titel", "kategori", "portioner", "tid", "ingredienser", "anvisningar", "rating", "epost", "hemsida", "anvnamn", "kategorinamn", "anvmail", "lang"}

    Sub Main(ByVal args() As String)
        sFolder = args(1)
        Directory.CreateDirectory(Path.Combine(sFolder, "updates"))
        Using db = Open()
            Run(db, "CREATE TABLE IF NOT EXISTS ratings (webuid INTEGER, rating INTEGER, lang TEXT);")
            Run(db, "CREATE TABLE IF NOT EXISTS recipes (webuid INTEGER PRIMARY KEY AUTOINCREMENT, " & String.Join(" TEXT, ", sFields) & " TEXT);")
        End Using
        Dim listener As New TcpListener(IPAddress.Loopback, CInt(args(0)))
        listener.Start()
        While True
            Dim client As TcpClient = listener.AcceptTcpClient()
            Threading.ThreadPool.QueueUserWorkItem(Sub() Serve(client))
        End While
    End Sub

    Private Function Open() As SqliteConnection
        Dim db As New SqliteConnection("Data Source=" & Path.Combine(sFolder, "vendor.db"))
        db.Open()
        Return db
    End Function

    Private Function Run(ByVal db As SqliteConnection, ByVal sSql As String, ByVal ParamArray values() As Object) As List(Of Object())
        Dim rows As New List(Of Object())
        Using cmd = db.CreateCommand()
            cmd.CommandText = sSql
            For Each v In values
                cmd.Parameters.Add(New SqliteParameter With {.Value = v})
            Next
            Using r = cmd.ExecuteReader()
                While r.Read()
                    Dim row(r.FieldCount - 1) As Object
                    r.GetValues(row)
                    rows.Add(row)
                End While
            End Using
        End Using
        Return rows
    End Function

    ''' <summary>Reads one HTTP request, answers it and closes the connection.</summary>
    Private Sub Serve(ByVal client As TcpClient)
        Using client
            Dim stream = client.GetStream()
            Dim sHead As New StringBuilder
            While Not sHead.ToString().EndsWith(vbCrLf & vbCrLf)
                Dim b As Integer = stream.ReadByte()
                If b < 0 Then Return
                sHead.Append(ChrW(b))
            End While
            Dim lines = sHead.ToString().Split({vbCrLf}, StringSplitOptions.RemoveEmptyEntries)
            Dim iLength = lines.Where(Function(l) l.ToLowerInvariant().StartsWith("content-length:")).Select(Function(l) CInt(l.Substring(15).Trim())).FirstOrDefault()
            Dim body(iLength - 1) As Byte
            Dim iRead As Integer = 0
            While iRead < iLength
                iRead += stream.Read(body, iRead, iLength - iRead)
            End While
            Dim url As New Uri(lines(0).Split(" "c)(1))
            Dim query = HttpUtility.ParseQueryString(url.Query)
            Dim form = HttpUtility.ParseQueryString(Encoding.UTF8.GetString(body))
            Dim answer() As Byte
            Try
                answer = Respond(url.AbsolutePath.ToLowerInvariant(), query, form)
            Catch ex As Exception
                answer = Encoding.UTF8.GetBytes("Error: " & ex.Message)
            End Try
            Dim sStatus = If(answer Is Nothing, "404 Not Found", "200 OK")
            If answer Is Nothing Then answer = Encoding.UTF8.GetBytes("Not found")
            Dim head = Encoding.ASCII.GetBytes("HTTP/1.0 " & sStatus & vbCrLf & "Content-Length: " & answer.Length & vbCrLf & "Connection: close" & vbCrLf & vbCrLf)
            stream.Write(head, 0, head.Length)
            stream.Write(answer, 0, answer.Length)
        End Using
    End Sub

    Private Function Page(ByVal sTitle As String, ByVal sBody As String) As Byte()
        Return Encoding.UTF8.GetBytes("<html><head><title>" & sTitle & "</title></head><body>" & sBody & "</body></html>")
    End Function

    Private Function Respond(ByVal sPath As String, ByVal query As Specialized.NameValueCollection, ByVal form As Specialized.NameValueCollection) As Byte()
        Using db = Open()
            Select Case sPath
                Case "/cookbook/_subs/setreciperating.asp"
                    Run(db, "INSERT INTO ratings (webuid, rating, lang) VALUES (?, ?, ?);", CInt(query("uid")), CInt(query("rating")), query("lang"))
                    Return Encoding.UTF8.GetBytes("Success")
                Case "/cookbook/_subs/getreciperatings.asp"
                    Dim sRatings As New StringBuilder("Success" & vbCrLf)
                    For Each r In Run(db, "SELECT webuid, Sum(rating), Count(rating) FROM ratings WHERE lang=? GROUP BY webuid;", query("lang"))
                        sRatings.Append(r(0) & "," & r(1) & "," & r(2) & vbCrLf)
                    Next
                    Return Encoding.UTF8.GetBytes(sRatings.ToString())
                Case "/cookbook/_subs/submitrecipe.asp"
                    ' Each value comes with the "#scs#" mark the program puts before it.
                    Dim values = sFields.Select(Function(f) CObj(Replace(form(f), "#scs#", "", 1, 1))).ToArray()
                    Run(db, "INSERT INTO recipes (" & String.Join(", ", sFields) & ") VALUES (" & String.Join(", ", sFields.Select(Function(f) "?")) & ");", values)
                    Return Page("#Recipe submitted successfully#", "<uid>" & Run(db, "SELECT Max(webuid) FROM recipes;")(0)(0) & "</uid>")
                Case "/cookbook/_subs/getrecipes.asp"
                    Dim sRecipes As New StringBuilder
                    For Each r In Run(db, "SELECT webuid, titel, kategori, portioner, tid, ingredienser, anvisningar, (SELECT Count(rating) FROM ratings WHERE ratings.webuid=recipes.webuid), epost, anvnamn, hemsida, kategorinamn, (SELECT Total(rating) FROM ratings WHERE ratings.webuid=recipes.webuid) FROM recipes WHERE lang=? AND webuid>? ORDER BY webuid;", query("lang"), CInt(query("lastid")))
                        ' Web uid, title, category, servings, time, ingredients, instructions, sum and
                        ' count of ratings, e-mail, author, homepage, category name.
                        For Each v In {r(0), r(1), r(2), r(3), r(4), r(5), r(6), CInt(r(12)), r(7), r(8), r(9), r(10), r(11)}
                            sRecipes.Append("<#" & v & "#>")
                        Next
                        sRecipes.Append("</recept>" & vbCrLf)
                    Next
                    If sRecipes.Length = 0 Then Return Page("#No new recipes#", "")
                    Return Page("#Download success#", sRecipes.ToString())
                Case "/cookbook/updates/version.asp"
                    Dim iNewest = Directory.GetFiles(Path.Combine(sFolder, "updates"), "scs*.exe").Select(Function(f) CInt(Val(Path.GetFileNameWithoutExtension(f).Substring(3)))).DefaultIfEmpty(0).Max()
                    Return Page("#Latest version#", "<version>" & iNewest & "</version>")
                Case "/cookbook/_subs/register.asp"
                    ' A licence server's stand-in refuses every registration.
                    Return Encoding.UTF8.GetBytes("Unknown license key")
                Case "/files/swe.rcp"
                    Return SwedishDatabase(db)
            End Select
        End Using
        Return Nothing
    End Function

    ''' <summary>A recipe database made from the program's schema, holding the Swedish recipes.</summary>
    Private Function SwedishDatabase(ByVal db As SqliteConnection) As Byte()
        Dim sFile = Path.Combine(sFolder, "swe-" & Guid.NewGuid().ToString("N") & ".rcp")
        Using swe As New SqliteConnection("Data Source=" & sFile)
            swe.Open()
            Using cmd = swe.CreateCommand()
                cmd.CommandText = File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "schema.sql"))
                cmd.ExecuteNonQuery()
            End Using
            For Each r In Run(db, "SELECT webuid, titel, kategorinamn, portioner, tid, ingredienser, anvisningar, epost, anvnamn, hemsida FROM recipes WHERE lang='1' ORDER BY webuid;")
                If Run(swe, "SELECT uid FROM tblKategorier WHERE kategori=?;", r(2)).Count = 0 Then Run(swe, "INSERT INTO tblKategorier (kategori) VALUES (?);", r(2))
                Run(swe, "INSERT INTO tblRecept (webuid, titel, kategori, portioner, tid, ingredienser, anvisningar, epost, anvnamn, hemsida) VALUES (?, ?, (SELECT uid FROM tblKategorier WHERE kategori=?), ?, ?, ?, ?, ?, ?, ?);", r(0), r(1), r(2), r(3), r(4), r(5), r(6), r(7), r(8), r(9))
            Next
        End Using
        Dim bytes = File.ReadAllBytes(sFile)
        File.Delete(sFile)
        Return bytes
    End Function
End Module
