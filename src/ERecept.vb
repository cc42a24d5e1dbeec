' Holds the e-mail sending settings for one user and keeps them in erecept.dat under sUserPath as
' six pipe-separated fields. The constructor and LoadSettings read that file, when it exists, into
' the properties, and SaveSettings writes them back in the same order. The password is stored
' encrypted with Windows data protection for the current user, so ProtectPass on saving and
' UnprotectPass on loading must stay paired.
Imports System.Security.Cryptography

Public Class ERecept

  ''' <summary>
  ''' The port stays 25 when no settings file exists.
  ''' </summary>
  Private sSmtpServer As String, _
    iPort As Integer = 25, _
    sFrom As String, _
    sNamn As String, _
    sUser As String, _
    sPass As String

  Public Sub New()
    Dim sa() As String
    With Me
      ' Fields are read in the order server, port, sender, Namn, user, password, and
      ' Convert.ToInt32 throws if the port field is not numeric.
      If My.Computer.FileSystem.FileExists(sUserPath & "\erecept.dat") Then
        sa = Split(My.Computer.FileSystem.ReadAllText(sUserPath & "\erecept.dat"), "|")
        If IsArray(sa) Then
          .SmtpServer = sa(0)
          .Port = Convert.ToInt32(sa(1))
          .From = sa(2)
          .Namn = sa(3)
          .User = sa(4)
          .Pass = UnprotectPass(sa(5))
        End If
      End If
    End With
  End Sub

  ''' <summary>
  ''' Reads the file the same way the constructor does; with no file the properties keep their
  ''' current values.
  ''' </summary>
  Public Sub LoadSettings()
    Dim sa() As String

    With Me
      If My.Computer.FileSystem.FileExists(sUserPath & "\erecept.dat") Then
        sa = Split(My.Computer.FileSystem.ReadAllText(sUserPath & "\erecept.dat"), "|")
        If IsArray(sa) Then
          .SmtpServer = sa(0)
          .Port = Convert.ToInt32(sa(1))
          .From = sa(2)
          .Namn = sa(3)
          .User = sa(4)
          .Pass = UnprotectPass(sa(5))
        End If
      End If
    End With
  End Sub

  Public Sub SaveSettings()
    Dim sa(5) As String, s = "", i As Integer

    With Me
      sa(0) = .SmtpServer
      sa(1) = .Port.ToString
      sa(2) = .From
      sa(3) = .Namn
      sa(4) = .User
      sa(5) = ProtectPass(.sPass)
      
      ' Each field gets a leading pipe, giving "|smtp|25|..."; the Replace below removes only the
      ' first pipe, leaving "smtp|25|...".
      For i = 0 To 5
        s = s & "|" & sa(i)
      Next

      s = Replace(s, "|", "", 1, 1)

      ' False overwrites any existing file.
      My.Computer.FileSystem.WriteAllText(sUserPath & "\erecept.dat", s, False)

    End With
  End Sub

  ''' <summary>
  ''' Nothing or empty text is returned unchanged; anything else becomes base64 text that only the
  ''' same Windows user can decrypt, and base64 contains no pipe to split on.
  ''' </summary>
  Private Shared Function ProtectPass(ByVal s As String) As String
    If String.IsNullOrEmpty(s) Then Return s
    Dim b() As Byte = ProtectedData.Protect(System.Text.Encoding.UTF8.GetBytes(s), Nothing, DataProtectionScope.CurrentUser)
    Return Convert.ToBase64String(b)
  End Function

  Private Shared Function UnprotectPass(ByVal s As String) As String
    If String.IsNullOrEmpty(s) Then Return s
    Try
      Dim b() As Byte = ProtectedData.Unprotect(Convert.FromBase64String(s), Nothing, DataProtectionScope.CurrentUser)
      Return System.Text.Encoding.UTF8.GetString(b)
    Catch ex As FormatException
      Return s
    Catch ex As CryptographicException
      Return s
    End Try
  End Function

  Property SmtpServer() As String
    Get
      Return sSmtpServer
    End Get
    Set(ByVal value As String)
      sSmtpServer = value
    End Set
  End Property

  Property Port() As Integer
    Get
      Return iPort
    End Get
    Set(ByVal value As Integer)
      iPort = value
    End Set
  End Property

  Property From() As String
    Get
      Return sFrom
    End Get
    Set(ByVal value As String)
      sFrom = value
    End Set
  End Property

  Property Namn() As String
    Get
      Return sNamn
    End Get
    Set(ByVal value As String)
      sNamn = value
    End Set
  End Property

  Property User() As String
    Get
      Return sUser
    End Get
    Set(ByVal value As String)
      sUser = value
    End Set
  End Property

  Property Pass() As String
    Get
      Return sPass
    End Get
    Set(ByVal value As String)
      sPass = value
    End Set
  End Property
End Class
