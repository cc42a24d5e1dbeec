Imports ADODB

''' <summary>
''' The recipe database (objUserInfo.DatabasPath) through ADO. Rows come as Recordset.GetRows gives
''' them, indexed (field, record); a query without rows gives Nothing, so callers test IsArray.
''' </summary>
Public Class ReceptDatabas
    Private objConn As Connection

    Public Sub OpenDb()
        objConn = New Connection
        objConn.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & objUserInfo.DatabasPath)
    End Sub

    Public Sub CloseDb()
        If Not objConn Is Nothing Then objConn.Close()
        objConn = Nothing
    End Sub

    Public Function GetRecordset(ByVal sSql As String, ByVal ParamArray arrValues() As Object) As Array
        Dim objCmd As New Command
        Dim objRecordset As Recordset
        objCmd.ActiveConnection = objConn
        objCmd.CommandText = sSql
        objRecordset = objCmd.Execute(, arrValues)
        If objRecordset.EOF Then Return Nothing
        Return objRecordset.GetRows()
    End Function

    Public Sub UpdateRecordset(ByVal sSql As String)
        objConn.Execute(sSql)
    End Sub

    ''' <summary>
    ''' One recipe: 0 uid, 1 titel, 2 portioner, 3 tid, 4 ingredienser, 5 anvisningar, 6 rating,
    ''' 7 ratingsubmited, 8 webuid, 9 favorit, 10 kategori, 11 webrating, 12 receptsubmitted,
    ''' 13 anvrecept, 14 epost, 15 hemsida, 16 anvnamn.
    ''' </summary>
    Public Function GetRecept(ByVal uid As Integer) As Array
        Return GetRecordset("SELECT uid, titel, portioner, tid, ingredienser, anvisningar, rating, ratingsubmited, webuid, favorit, kategori, webrating, receptsubmitted, anvrecept, epost, hemsida, anvnamn FROM tblRecept WHERE uid=?;", uid)
    End Function

    Public Function AntalRecept() As Integer
        Return GetRecordset("SELECT Count(uid) FROM tblRecept;")(0, 0)
    End Function

    Public Function GetMaxUid() As Integer
        Dim arr As Array = GetRecordset("SELECT Max(uid) FROM tblRecept;")
        If IsDBNull(arr(0, 0)) Then Return 0
        Return arr(0, 0)
    End Function

    Public Function GetKategoriNamn(ByVal uid As Integer) As String
        Dim arr As Array = GetRecordset("SELECT tblKategorier.kategori FROM tblKategorier INNER JOIN tblRecept ON tblKategorier.uid = tblRecept.kategori WHERE tblRecept.uid=?;", uid)
        If Not IsArray(arr) Then Return ""
        Return arr(0, 0)
    End Function

    Public Function IsFavorit(ByVal uid As Integer) As Boolean
        Dim arr As Array = GetRecordset("SELECT favorit FROM tblRecept WHERE uid=?;", uid)
        If Not IsArray(arr) Then Return False
        Return CBool(arr(0, 0))
    End Function

    ''' <summary>
    ''' Widens tblRecept.hemsida, which older databases hold as a short text column, so that a
    ''' whole URL fits; runs once, as objUserInfo.NyttReceptUrlBugg records.
    ''' </summary>
    Public Sub KonverteraTblReceptUrl()
        UpdateRecordset("ALTER TABLE tblRecept ALTER COLUMN hemsida MEMO;")
        objUserInfo.NyttReceptUrlBugg = "true"
    End Sub
End Class
