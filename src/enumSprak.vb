''' <summary>
''' The user's language as objUserInfo.Sprak holds it: 0 English, 1 Swedish.
''' </summary>
Public Enum enumSprak
    Engelska = 0
    Svenska = 1
End Enum
