''' <summary>
''' Keeps one user's settings in memory and stores them in userinfo.dat in the folder sUserPath, a
''' text file with one &lt;tag&gt;value&lt;/tag&gt; line per setting. The constructor first assigns
''' defaults. It then either reads the existing file, or writes a starter file built from those
''' defaults and reads it back, so the defaults must be set before CreateUserInfo runs. GetUserInfo
''' parses each setting on its own, substitutes a fallback when its tags are missing or its value
''' will not convert, and sets the shared flag bSelectSprak when no language has been chosen.
''' SaveSettings rewrites the whole file from the current property values.
''' </summary>
Public Class UserInfo
    Private iLastSelectedRootNode As Integer
    Private iLastSelectedRecept As Integer
    Private iLastSelectedKategori As Integer
    Private iSubmitRating As Integer
    Private sDatabasPath As String
    Private sLicens As String
    Private iLastReceptUpdate As Integer
    Private sAnvMail As String
    ''' <summary>
    ''' Starts at 0, but the constructor immediately sets Sprak to -1, the value that later triggers
    ''' language selection.
    ''' </summary>
    Private iSprak As Integer = 0
    Private iNrLastRecept As Integer
    Private iCheckForUpdates As Integer
    Private iSubmitRecipes As Integer
    Private sDbLang As String
    Private iWinMaximized As Integer
    Private sBildPath As String
    Private sNyttReceptUrlBugg As String

    ''' <summary>
    ''' Defaults are assigned through the properties before the file check because CreateUserInfo
    ''' serializes these same properties; NyttReceptUrlBugg and BildPath are left as Nothing here.
    ''' </summary>
    Public Sub New()
        With Me
            ' -1 is written into a new file and read back, which makes GetUserInfo set
            ' bSelectSprak on a first run.
            .Sprak = -1
            .CheckForUpdates = 1
            .SubmitRecipes = 0
            .SubmitRating = 0
            .NrLatestRecipes = 20
            ' Builds a placeholder address from the Windows account, e.g. user user1 on domain
            ' WORKGROUP gives trial_user1@WORKGROUP.
            .AnvMail = "trial_" & Environment.UserName & "@" & Environment.UserDomainName
            .DbLang = "0"
            .LastReceptUpdate = 0
        End With
        ' Either branch ends in GetUserInfo, so after construction every property holds a value
        ' read from the file or that setting's fallback.
        If My.Computer.FileSystem.FileExists(sUserPath & "\userinfo.dat") Then
            GetUserInfo()
        Else
            ' A new file holds the defaults just assigned plus fixed values for the selections,
            ' the rating flag and the database path; reading it back applies the fallbacks for any
            ' tag it lacks.
            CreateUserInfo()
            GetUserInfo()
        End If
    End Sub

    Public Property NyttReceptUrlBugg() As String
        Get
            Return sNyttReceptUrlBugg
        End Get
        Set(ByVal Value As String)
            sNyttReceptUrlBugg = Value
        End Set

    End Property
    Public Property BildPath() As String
        Get
            Return sBildPath
        End Get
        Set(ByVal Value As String)
            sBildPath = Value
        End Set
    End Property
    Public ReadOnly Property CurrentVersion() As Integer
        Get
            ' Version parts are joined as text, then parsed. For example, Major 2, Minor 10,
            ' Build 5 gives "2105", which is 2105. The value is recomputed on every read.
            Return _
                CInt(My.Application.Info.Version.Major & _
                My.Application.Info.Version.Minor & _
                My.Application.Info.Version.Build)
        End Get
    End Property
    Public Property WinMaximized() As Integer
        Get
            Return iWinMaximized
        End Get
        Set(ByVal Value As Integer)
            iWinMaximized = Value
        End Set
    End Property
    Public Property DbLang() As String
        Get
            Return sDbLang
        End Get
        Set(ByVal Value As String)
            sDbLang = Value
        End Set
    End Property
    Public Property SubmitRecipes() As Integer
        Get
            Return iSubmitRecipes
        End Get
        Set(ByVal Value As Integer)
            iSubmitRecipes = Value
        End Set
    End Property
    Public Property CheckForUpdates() As Integer
        Get
            Return iCheckForUpdates
        End Get
        Set(ByVal Value As Integer)
            iCheckForUpdates = Value
        End Set
    End Property
    ''' <summary>
    ''' Backed by iNrLastRecept and stored under the tag &lt;latestrecipes&gt;.
    ''' </summary>
    Public Property NrLatestRecipes() As Integer
        Get
            Return iNrLastRecept
        End Get
        Set(ByVal Value As Integer)
            iNrLastRecept = Value
        End Set
    End Property
    Public Property LastReceptUpdate() As Integer
        Get
            Return iLastReceptUpdate
        End Get
        Set(ByVal Value As Integer)
            iLastReceptUpdate = Value
        End Set
    End Property
    Public Property LastSelectedRootNode() As Integer
        Get
            Return iLastSelectedRootNode
        End Get
        Set(ByVal Value As Integer)
            iLastSelectedRootNode = Value
        End Set
    End Property
    Public Property LastSelectedRecept() As Integer
        Get
            Return iLastSelectedRecept
        End Get
        Set(ByVal Value As Integer)
            iLastSelectedRecept = Value
        End Set
    End Property
    Public Property LastSelectedKategori() As Integer
        Get
            Return iLastSelectedKategori
        End Get
        Set(ByVal Value As Integer)
            iLastSelectedKategori = Value
        End Set
    End Property
    Public Property SubmitRating() As Integer
        Get
            Return iSubmitRating
        End Get
        Set(ByVal Value As Integer)
            iSubmitRating = Value
        End Set
    End Property
    Public Property DatabasPath() As String
        Get
            Return sDatabasPath
        End Get
        Set(ByVal Value As String)
            sDatabasPath = Value
        End Set
    End Property
    Public Property Licens() As String
        Get
            Return sLicens
        End Get
        Set(ByVal Value As String)
            sLicens = Value
        End Set
    End Property
    Public Property AnvMail() As String
        Get
            Return sAnvMail
        End Get
        Set(ByVal Value As String)
            sAnvMail = Value
        End Set
    End Property
    Public Property Sprak() As Integer
        Get
            Return iSprak
        End Get
        Set(ByVal Value As Integer)
            iSprak = Value
        End Set
    End Property


    ''' <summary>
    ''' Overwrites userinfo.dat with all fifteen settings, one tagged line each; tag order does not
    ''' matter to GetUserInfo, which searches for each tag independently. Values are written as raw
    ''' text, so GetUserInfo later reads back exactly the characters between a tag pair.
    ''' </summary>
    Public Sub SaveSettings()
        Dim sTempStr As String
        sTempStr = "<lastselectedrootnode>" & CStr(LastSelectedRootNode) & "</lastselectedrootnode>" & vbNewLine
        sTempStr = sTempStr & "<lastselectedkategori>" & CStr(LastSelectedKategori) & "</lastselectedkategori>" & vbNewLine
        sTempStr = sTempStr & "<lastselectedrecept>" & CStr(LastSelectedRecept) & "</lastselectedrecept>" & vbNewLine
        sTempStr = sTempStr & "<databaspath>" & DatabasPath & "</databaspath>" & vbNewLine
        sTempStr = sTempStr & "<submitrating>" & CStr(SubmitRating) & "</submitrating>" & vbNewLine
        sTempStr = sTempStr & "<lastreceptupdate>" & CStr(LastReceptUpdate) & "</lastreceptupdate>" & vbNewLine
        sTempStr = sTempStr & "<anvmail>" & AnvMail & "</anvmail>" & vbNewLine
        sTempStr = sTempStr & "<sprak>" & CStr(Sprak) & "</sprak>" & vbNewLine
        sTempStr = sTempStr & "<latestrecipes>" & CStr(NrLatestRecipes) & "</latestrecipes>" & vbNewLine
        sTempStr = sTempStr & "<checkforupdates>" & CStr(CheckForUpdates) & "</checkforupdates>" & vbNewLine
        sTempStr = sTempStr & "<submitrecipes>" & CStr(SubmitRecipes) & "</submitrecipes>" & vbNewLine
        sTempStr = sTempStr & "<dblang>" & DbLang & "</dblang>" & vbNewLine
        sTempStr = sTempStr & "<winmaximized>" & CStr(WinMaximized) & "</winmaximized>" & vbNewLine
        sTempStr = sTempStr & "<bildpath>" & BildPath & "</bildpath>" & vbNewLine
        
        sTempStr = sTempStr & "<nyttrecept>" & NyttReceptUrlBugg & "</nyttrecept>" & vbNewLine
      
        ' Append is False, so the previous contents are replaced rather than extended; exceptions
        ' from the write are not caught here and reach the caller.
        My.Computer.FileSystem.WriteAllText(sUserPath & "\userinfo.dat", sTempStr, False)

    End Sub

    ''' <summary>
    ''' Fills every property from the file text, one Try block per setting: each finds its opening
    ''' and closing tag, takes the text between them and converts it, and any exception in that
    ''' block installs that setting's fallback without affecting the others.
    ''' </summary>
    Private Sub GetUserInfo()
        Dim iStartPos, iEndPos As Integer
        Dim sTaggar(), sTemp As String
        ' The read itself is outside the per-field Try blocks, so a missing or unreadable file
        ' raises out of this method and out of the constructor.
        sTemp = My.Computer.FileSystem.ReadAllText(sUserPath & "\userinfo.dat")
        ' Fifteen pairs: each even index holds an opening tag and the following odd index its
        ' closing tag, giving 30 entries for the upper bound 29.
        ReDim sTaggar(29)
        sTaggar(0) = "<lastselectedrootnode>"
        sTaggar(1) = "</lastselectedrootnode>"
        sTaggar(2) = "<lastselectedkategori>"
        sTaggar(3) = "</lastselectedkategori>"
        sTaggar(4) = "<lastselectedrecept>"
        sTaggar(5) = "</lastselectedrecept>"
        sTaggar(6) = "<databaspath>"
        sTaggar(7) = "</databaspath>"
        sTaggar(8) = "<submitrating>"
        sTaggar(9) = "</submitrating>"
        sTaggar(10) = "<lastreceptupdate>"
        sTaggar(11) = "</lastreceptupdate>"
        sTaggar(12) = "<anvmail>"
        sTaggar(13) = "</anvmail>"
        sTaggar(14) = "<sprak>"
        sTaggar(15) = "</sprak>"
        sTaggar(16) = "<latestrecipes>"
        sTaggar(17) = "</latestrecipes>"
        sTaggar(18) = "<checkforupdates>"
        sTaggar(19) = "</checkforupdates>"
        sTaggar(20) = "<submitrecipes>"
        sTaggar(21) = "</submitrecipes>"
        sTaggar(22) = "<dblang>"
        sTaggar(23) = "</dblang>"
        sTaggar(24) = "<winmaximized>"
        sTaggar(25) = "</winmaximized>"
        sTaggar(26) = "<bildpath>"
        sTaggar(27) = "</bildpath>"
        sTaggar(28) = "<nyttrecept>"
        sTaggar(29) = "</nyttrecept>"

        Try
            ' InStr is 1-based and returns 0 when the tag is absent; CompareMethod.Text makes the
            ' match case-insensitive. Adding the tag length moves the start past the opening tag,
            ' e.g. a 22-character tag found at position 1 gives a start of 23.
            iStartPos = InStr(sTemp, sTaggar(0), CompareMethod.Text) + Len(sTaggar(0))
            iEndPos = InStr(sTemp, sTaggar(1), CompareMethod.Text)
            ' If the closing tag is missing, iEndPos is 0 and the length iEndPos - iStartPos is
            ' negative, so Mid throws and the catch applies -1; an empty value makes
            ' Convert.ToInt32 throw and also ends in -1.
            LastSelectedRootNode = Convert.ToInt32(Mid(sTemp, iStartPos, iEndPos - iStartPos))
        Catch
            LastSelectedRootNode = -1
        End Try

        Try
            iStartPos = InStr(sTemp, sTaggar(2), CompareMethod.Text) + Len(sTaggar(2))
            iEndPos = InStr(sTemp, sTaggar(3), CompareMethod.Text)
            LastSelectedKategori = Convert.ToInt32(Mid(sTemp, iStartPos, iEndPos - iStartPos))
        Catch
            LastSelectedKategori = -1
        End Try

        Try
            iStartPos = InStr(sTemp, sTaggar(4), CompareMethod.Text) + Len(sTaggar(4))
            iEndPos = InStr(sTemp, sTaggar(5), CompareMethod.Text)
            LastSelectedRecept = Convert.ToInt32(Mid(sTemp, iStartPos, iEndPos - iStartPos))
        Catch
            LastSelectedRecept = -1
        End Try

        Try
            iStartPos = InStr(sTemp, sTaggar(6), CompareMethod.Text) + Len(sTaggar(6))
            iEndPos = InStr(sTemp, sTaggar(7), CompareMethod.Text)
            DatabasPath = Mid(sTemp, iStartPos, iEndPos - iStartPos)
        Catch
            ' Reached only when the value cannot be extracted, since a file written by
            ' CreateUserInfo stores sUserPath\main.rcp instead.
            DatabasPath = My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\Velvelix\Cookbook\main.rcp"
        End Try

        Try
            iStartPos = InStr(sTemp, sTaggar(8), CompareMethod.Text) + Len(sTaggar(8))
            iEndPos = InStr(sTemp, sTaggar(9), CompareMethod.Text)
            ' CInt throws on empty or non-numeric text, which leads to the fallback 1.
            SubmitRating = CInt(Mid(sTemp, iStartPos, iEndPos - iStartPos))
        Catch
            SubmitRating = 1
        End Try

        Try
            iStartPos = InStr(sTemp, sTaggar(10), CompareMethod.Text) + Len(sTaggar(10))
            iEndPos = InStr(sTemp, sTaggar(11), CompareMethod.Text)
            LastReceptUpdate = CInt(Mid(sTemp, iStartPos, iEndPos - iStartPos))
        Catch
            LastReceptUpdate = 0
        End Try

        Try
            iStartPos = InStr(sTemp, sTaggar(12), CompareMethod.Text) + Len(sTaggar(12))
            iEndPos = InStr(sTemp, sTaggar(13), CompareMethod.Text)
            AnvMail = Mid(sTemp, iStartPos, iEndPos - iStartPos)
        Catch
            AnvMail = "trial_" & Environment.UserName & "@" & Environment.UserDomainName
        End Try
        'Språkinformation
        Try
            iStartPos = InStr(sTemp, sTaggar(14), CompareMethod.Text) + Len(sTaggar(14))
            iEndPos = InStr(sTemp, sTaggar(15), CompareMethod.Text)
            Sprak = CInt(Mid(sTemp, iStartPos, iEndPos - iStartPos))
            ' A stored -1 means no language was chosen yet; this method only sets the flag True
            ' and never resets it to False.
            If (Sprak = -1) Then
                bSelectSprak = True
            End If
        Catch ex As Exception
            ' Unlike a stored -1, an unreadable value falls back to language 0 but still requests
            ' a language choice.
            Sprak = 0
            bSelectSprak = True
        End Try

        Try
            iStartPos = InStr(sTemp, sTaggar(16), CompareMethod.Text) + Len(sTaggar(16))
            iEndPos = InStr(sTemp, sTaggar(17), CompareMethod.Text)
            NrLatestRecipes = CInt(Mid(sTemp, iStartPos, iEndPos - iStartPos))
        Catch ex As Exception
            NrLatestRecipes = 20
        End Try

        Try
            iStartPos = InStr(sTemp, sTaggar(18), CompareMethod.Text) + Len(sTaggar(18))
            iEndPos = InStr(sTemp, sTaggar(19), CompareMethod.Text)
            CheckForUpdates = CInt(Mid(sTemp, iStartPos, iEndPos - iStartPos))
        Catch ex As Exception
            CheckForUpdates = 1
        End Try

        Try
            iStartPos = InStr(sTemp, sTaggar(20), CompareMethod.Text) + Len(sTaggar(20))
            iEndPos = InStr(sTemp, sTaggar(21), CompareMethod.Text)
            SubmitRecipes = CInt(Mid(sTemp, iStartPos, iEndPos - iStartPos))
        Catch ex As Exception
            SubmitRecipes = 0
        End Try

        Try
            iStartPos = InStr(sTemp, sTaggar(22), CompareMethod.Text) + Len(sTaggar(22))
            iEndPos = InStr(sTemp, sTaggar(23), CompareMethod.Text)
            DbLang = Mid(sTemp, iStartPos, iEndPos - iStartPos)
        Catch ex As Exception
            DbLang = "0"
        End Try

        Try
            iStartPos = InStr(sTemp, sTaggar(24), CompareMethod.Text) + Len(sTaggar(24))
            iEndPos = InStr(sTemp, sTaggar(25), CompareMethod.Text)
            WinMaximized = CInt(Mid(sTemp, iStartPos, iEndPos - iStartPos))
        Catch ex As Exception
            WinMaximized = 0
        End Try
        '<bildpath>
        Try
            ' Files made by CreateUserInfo contain no bildpath tag: both InStr calls return 0,
            ' giving start 10 and end 0, so Mid gets length -10, throws, and the catch sets the
            ' Pictures folder.
            iStartPos = InStr(sTemp, sTaggar(26), CompareMethod.Text) + Len(sTaggar(26))
            iEndPos = InStr(sTemp, sTaggar(27), CompareMethod.Text)
            BildPath = Mid(sTemp, iStartPos, iEndPos - iStartPos)
        Catch ex As Exception
            BildPath = My.Computer.FileSystem.SpecialDirectories.MyPictures
        End Try
        Try
            iStartPos = InStr(sTemp, sTaggar(28), CompareMethod.Text) + Len(sTaggar(28))
            iEndPos = InStr(sTemp, sTaggar(29), CompareMethod.Text)
            ' A new file stores an empty pair because NyttReceptUrlBugg was Nothing when it was
            ' written; the tags are then adjacent, Mid gets length 0 and returns an empty string,
            ' so the catch value false is used only when the tags cannot be found.
            NyttReceptUrlBugg = Mid(sTemp, iStartPos, iEndPos - iStartPos)
        Catch ex As Exception
            NyttReceptUrlBugg = "false"
        End Try

    End Sub

    ''' <summary>
    ''' Writes the starter file from the defaults assigned in the constructor; it has no bildpath
    ''' tag, so GetUserInfo's fallback supplies that value.
    ''' </summary>
    Private Sub CreateUserInfo()
        Dim sTemp As String
        sTemp = "<lastselectedrootnode>-1</lastselectedrootnode>" & vbCrLf
        sTemp = sTemp & "<lastselectedrecept>-1</lastselectedrecept>" & vbNewLine
        sTemp = sTemp & "<lastselectedkategori>-1</lastselectedkategori>" & vbNewLine
        ' The database path starts out in the same folder as userinfo.dat.
        sTemp = sTemp & "<databaspath>" & sUserPath & "\main.rcp</databaspath>" & vbNewLine
        sTemp = sTemp & "<submitrating>1</submitrating>" & vbNewLine
        sTemp = sTemp & "<lastreceptupdate>0</lastreceptupdate>" & vbNewLine
        sTemp = sTemp & "<anvmail>" & AnvMail & "</anvmail>" & vbNewLine
        ' Sprak is -1 at this point, so the file records that no language has been chosen.
        sTemp = sTemp & "<sprak>" & CStr(Sprak) & "</sprak>" & vbNewLine
        sTemp = sTemp & "<latestrecipes>" & CStr(NrLatestRecipes) & "</latestrecipes>" & vbNewLine
        sTemp = sTemp & "<checkforupdates>" & CStr(CheckForUpdates) & "</checkforupdates>" & vbNewLine
        sTemp = sTemp & "<submitrecipes>" & CStr(SubmitRecipes) & "</submitrecipes>" & vbNewLine
        sTemp = sTemp & "<dblang>" & DbLang & "</dblang>" & vbNewLine
        sTemp = sTemp & "<winmaximized>" & CStr(WinMaximized) & "</winmaximized>" & vbNewLine
        sTemp = sTemp & "<nyttrecept>" & NyttReceptUrlBugg & "</nyttrecept>" & vbNewLine
        
        Try
            My.Computer.FileSystem.WriteAllText(sUserPath & "\userinfo.dat", sTemp, False)
        Catch ex As Exception
            ' The error is only shown, not rethrown; the constructor then calls GetUserInfo, whose
            ' ReadAllText lies outside any Try and raises if the file was not written.
            MsgBox("Error i CreateUserInfo " & ex.Message)
        End Try
    End Sub
End Class
