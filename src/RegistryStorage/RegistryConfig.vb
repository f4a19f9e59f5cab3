' Checks a stored key against a list of accepted values and persists that key under
' HKEY_CURRENT_USER. The key is looked up in an INI entry first, and in the registry only when the
' INI yields an empty string. It is decrypted with the embedded public key, and the plain text
' must equal one entry of KeyNames.
Imports BSlibv.BSini
Imports Microsoft.Win32
Imports CryptionUtils

Namespace RegistryStorage
Module RegistryConfig
    ''' <summary>
    ''' Starts empty in the module constructor; callers must add the accepted values before
    ''' VerifyKeys, or it returns False.
    ''' </summary>
    Public KeyNames As List(Of String)
    Public PublicKey

    Sub New()
        KeyNames = New List(Of String)
        PublicKey = "UJ002345699876543009876543210123MIGfMA0GDSqGSIb3DQEDAQUAA4GMADCBiAKBgG3oPQ2"
    End Sub

    Public Function VerifyKeys() As Boolean
        Dim storedKey As String = ""
        storedKey = GetINI("CIP", "CL1111111111111110")
        Dim iniEmpty As Boolean = storedKey = ""
        If iniEmpty Then
            storedKey = ReadFromRegistry()
        End If
        Dim keyEmpty As Boolean = storedKey = ""
        If keyEmpty Then
            Return False
        End If
        Dim rsa As New RSAForJava
        Dim kvep As String = rsa.DecryptByPublicKey(storedKey, CStr(PublicKey))
        Dim lastIndex As Integer = KeyNames.Count - 1
        For num As Integer = 0 To lastIndex
            Dim jiami As Boolean = KeyNames(num) = kvep
            If jiami Then
                Return True
            End If
        Next

        Return False
    End Function

    Public Sub SaveToRegistry(ByVal Usbinfo As String)
        Dim reg2 As Microsoft.Win32.RegistryKey
        reg2 = My.Computer.Registry.CurrentUser
        ' Both branches write the same value, so an existing "path" is overwritten, and a missing
        ' subkey is created first.
        Dim regObject As Microsoft.Win32.RegistryKey = reg2.OpenSubKey("Software\x32", True)
        If regObject Is Nothing Then
            regObject = reg2.CreateSubKey("Software\x32")
        End If
        If regObject.GetValue("path") Is Nothing Then
            regObject.SetValue("path", Usbinfo)
            Return
        End If
        regObject.SetValue("path", Usbinfo)
    End Sub

    Public Function ReadFromRegistry() As String
        Dim reg2 As Microsoft.Win32.RegistryKey
        reg2 = My.Computer.Registry.CurrentUser
        ' Reading creates Software\x32 when it is absent; a missing "path" value gives an empty
        ' string.
        Dim regObject As Microsoft.Win32.RegistryKey = reg2.OpenSubKey("Software\x32", True)
        If regObject Is Nothing Then
            regObject = reg2.CreateSubKey("Software\x32")
        End If
        If regObject.GetValue("path") Is Nothing Then
            Return ""
        End If

        Return CStr(regObject.GetValue("path"))
    End Function
End Module
End Namespace
