' Builds a list of machine fingerprints, one per distinct MAC address. MACs come first from a
' native library call and then from WMI adapters with IP enabled; each is normalized and
' deduplicated. The fixed non-USB disk serial and the first non-empty baseboard serial are read
' once and joined around each MAC before hashing. The disk and baseboard lookups swallow errors
' and return an empty string, so a fingerprint still forms without them.
Imports System.Runtime.InteropServices
Imports System.Management
Imports System.Security.Cryptography
Imports System.Text

Namespace HardwareIds
Friend Class HardwareIdentifier
    ''' <summary>
    ''' Only the first matching drive is read; with no match or any exception the result is empty.
    ''' </summary>
    Private Shared Function GetDiskInfo() As String
        Try
            Using managementObjectSearcher As New ManagementObjectSearcher("SELECT * FROM Win32_DiskDrive WHERE MediaType LIKE '%Fixed%' AND InterfaceType<>'USB'")
                For Each managementObject As ManagementObject In managementObjectSearcher.[Get]()
                    Return managementObject("SerialNumber").ToString()
                Next

            End Using
        Catch ex As Exception
        End Try

        Return String.Empty
    End Function

    Private Declare Function HearID32 Lib "QueryInformation32.dll" () As IntPtr

    ''' <summary>
    ''' MACs are normalized by removing '-' and ':' and lowercasing, so "AA-BB-CC-DD-EE-FF" becomes
    ''' "aabbccddeeff". The Contains checks keep one entry per address when the native list and WMI
    ''' report the same adapter. Native entries come first and so set the output order.
    ''' </summary>
    Private Shared Function GetNetionMac32() As List(Of String)
        Dim str As String = String.Empty
        Dim mactemp As New List(Of String)()
        Dim t As IntPtr = HearID32()
        ' The native result is read as an ANSI string with entries separated by '|'; empty
        ' entries, such as those after a trailing separator, are skipped.
        Dim n As String = Marshal.PtrToStringAnsi(t)
        If n IsNot Nothing Then
            Dim macs = n.Split("|"c)
            If macs IsNot Nothing Then
                For i As Integer = 0 To macs.Length - 1

                    If macs(i) <> "" Then
                        macs(i) = macs(i).Replace("-", "").ToLower()
                        macs(i) = macs(i).Replace(":", "").ToLower()
                        If Not mactemp.Contains(macs(i)) Then
                            mactemp.Add(macs(i))
                        End If
                    End If
                Next
            End If
        End If
        Using mc As New ManagementObjectSearcher("Select * From Win32_NetworkAdapterConfiguration Where IPEnabled = True")
            For Each mo As ManagementObject In mc.Get()
                str = mo("MacAddress").ToString()
                If Not String.IsNullOrWhiteSpace(str) Then
                    Dim mac As String = str.Replace("-", "").ToLower()
                    mac = mac.Replace(":", "").ToLower()
                    If Not mactemp.Contains(mac) Then
                        mactemp.Add(mac)
                    End If
                End If
            Next
        End Using
        Return mactemp
    End Function

    Private Shared Function GetBaseBoardInfo() As String
        Try
            Using managementObjectSearcher As New ManagementObjectSearcher("SELECT *  FRom Win32_BaseBoard")
                For Each managementObject As ManagementObject In managementObjectSearcher.[Get]()
                    Dim str As String = managementObject("SerialNumber").ToString()

                    If Not String.IsNullOrEmpty(str) Then
                        Return str
                    End If
                Next

            End Using
        Catch ex As Exception
        End Try

        Return String.Empty
    End Function

    Public Sub New()
    End Sub

    Public Shared Function GetHashedIds() As List(Of String)
        Dim diskNuma As String = GetDiskInfo()
        Dim ret As List(Of String) = New List(Of String)
        ret = GetNetionMac32()

        Dim baseBoardInfo As String = GetBaseBoardInfo()
        For l As Integer = 0 To ret.Count - 1
            ' Each entry becomes disk:mac:board. With no disk serial it reads
            ' ":aabbccddeeff:BOARD". An empty MAC list gives an empty result.
            ret(l) = String.Join(":", diskNuma, ret(l), baseBoardInfo)
            Using sha As SHA256 = SHA256.Create()
                Dim computeHash As Byte() = sha.ComputeHash(Encoding.UTF8.GetBytes(ret(l)))
                Dim stringBuilder As New StringBuilder()
                For Each b As Byte In computeHash
                    ' The SHA-256 digest is written as 64 lowercase hex characters, and that text
                    ' is passed to Getstrmd5 to form the final value.
                    stringBuilder.Append(b.ToString("x2"))
                Next

                ret(l) = BSlibv.BSMD5.Getstrmd5(stringBuilder.ToString())
            End Using

        Next
        Return ret
    End Function

End Class
End Namespace
