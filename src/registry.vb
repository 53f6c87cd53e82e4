Imports Microsoft.Win32
Imports System.IO
Imports System.Security.Cryptography
Imports System.Text

''' <summary>
''' The add-in's settings under HKEY_CURRENT_USER\path. A value written with encrypted = True is
''' stored as EncryptString128Bit gives it, and must be read back with encrypted = True.
''' </summary>
Public Class registry
    Const CNSTencryptionkey As String = "ENCRYPTION_KEY_PLACEHOLDER"
    Shared ReadOnly salt As Byte() = Encoding.UTF8.GetBytes("xTuple Outlook")

    ''' <summary>
    ''' Returns defaultvalue when the key or the value is absent.
    ''' </summary>
    Public Function read_registry_value(ByVal path As String, ByVal name As String, ByVal defaultvalue As String, ByVal encrypted As Boolean) As String
        Using key As RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(path)
            If key Is Nothing Then Return defaultvalue
            Dim value As Object = key.GetValue(name)
            If value Is Nothing Then Return defaultvalue
            If encrypted Then Return DecryptString128Bit(CStr(value), CNSTencryptionkey)
            Return CStr(value)
        End Using
    End Function

    Public Sub write_registry_valye(ByVal path As String, ByVal name As String, ByVal value As String, ByVal encrypted As Boolean)
        Using key As RegistryKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(path)
            If encrypted Then value = EncryptString128Bit(value, CNSTencryptionkey)
            key.SetValue(name, value)
        End Using
    End Sub

    ''' <summary>
    ''' Fills the connection settings from the registry; the password is stored as ProtectString
    ''' gives it, with the key string that the settings dialog uses.
    ''' </summary>
    Public Sub set_pg_values(ByRef db As String, ByRef server As String, ByRef port As String, ByRef enhanced As Boolean, ByRef ssl As Boolean, ByRef user As String, ByRef pass As String, ByRef time As String)
        db = read_registry_value(ThisAddIn.CNSTregistryhive, "_database", "", False)
        server = read_registry_value(ThisAddIn.CNSTregistryhive, "_server", "", False)
        port = read_registry_value(ThisAddIn.CNSTregistryhive, "_port", "", False)
        enhanced = CBool(read_registry_value(ThisAddIn.CNSTregistryhive, "_enchancedAuthentication", CStr(False), False))
        ssl = CBool(read_registry_value(ThisAddIn.CNSTregistryhive, "_requireSSL", CStr(False), False))
        user = read_registry_value(ThisAddIn.CNSTregistryhive, "_user", "", False)
        Dim secret As String = read_registry_value(ThisAddIn.CNSTregistryhive, "_silicone", "", False)
        pass = If(secret = "", "", UnprotectString(secret, CNSTencryptionkey))
        time = read_registry_value(ThisAddIn.CNSTregistryhive, "_time", "", False)
    End Sub

    ''' <summary>
    ''' Protected for the current Windows user (DPAPI), keytext being extra entropy: only that user
    ''' on this machine can read it back.
    ''' </summary>
    Public Function ProtectString(ByVal text As String, ByVal keytext As String) As String
        Return Convert.ToBase64String(ProtectedData.Protect(Encoding.UTF8.GetBytes(text), Encoding.UTF8.GetBytes(keytext), DataProtectionScope.CurrentUser))
    End Function

    ''' <summary>
    ''' Also reads a value that an earlier version stored with EncryptString128Bit.
    ''' </summary>
    Public Function UnprotectString(ByVal secret As String, ByVal keytext As String) As String
        Try
            Return Encoding.UTF8.GetString(ProtectedData.Unprotect(Convert.FromBase64String(secret), Encoding.UTF8.GetBytes(keytext), DataProtectionScope.CurrentUser))
        Catch ex As CryptographicException
            Return DecryptString128Bit(secret, keytext)
        End Try
    End Function

    ''' <summary>
    ''' AES with a 128-bit key drawn from keytext; the random IV leads the Base64 text.
    ''' </summary>
    Public Function EncryptString128Bit(ByVal text As String, ByVal keytext As String) As String
        Using aes As Aes = Aes.Create()
            aes.Key = New Rfc2898DeriveBytes(keytext, salt, 1000).GetBytes(16)
            aes.GenerateIV()
            Using buffer As New MemoryStream
                buffer.Write(aes.IV, 0, aes.IV.Length)
                Using crypto As New CryptoStream(buffer, aes.CreateEncryptor(), CryptoStreamMode.Write)
                    Dim data As Byte() = Encoding.UTF8.GetBytes(text)
                    crypto.Write(data, 0, data.Length)
                End Using
                Return Convert.ToBase64String(buffer.ToArray())
            End Using
        End Using
    End Function

    Public Function DecryptString128Bit(ByVal secret As String, ByVal keytext As String) As String
        Dim data As Byte() = Convert.FromBase64String(secret)
        Using aes As Aes = Aes.Create()
            aes.Key = New Rfc2898DeriveBytes(keytext, salt, 1000).GetBytes(16)
            aes.IV = data.Take(16).ToArray()
            Using plain As New MemoryStream
                Using crypto As New CryptoStream(plain, aes.CreateDecryptor(), CryptoStreamMode.Write)
                    crypto.Write(data, 16, data.Length - 16)
                End Using
                Return Encoding.UTF8.GetString(plain.ToArray())
            End Using
        End Using
    End Function
End Class
