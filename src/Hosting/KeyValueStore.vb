' Holds configuration text and simple state: three comma-separated lists of assemblies and
' namespaces, three tables of C# source fragments that query WMI, and the Id, IsClose and Msg
' values. The constructor fills every table with the same five keys. BuildKey stitches chosen
' fragments from each table into one multi-line block. Here the text is only assembled as strings
' and is never compiled or run.
Namespace Hosting
Friend Class KeyValueStore
    Public FirstValue As Object
    Public SecondValue As Object
    Public ThirdValue As Object
    Public Tables As Object
    Private _id As Long
    Private _isClose As Boolean
    Private _msg As Object

    Public Sub New()
        FirstValue = "mscorlib.dll,System.dll,System,System.Diagnostics,System.Management,System.Text"
        SecondValue = "mscorlib.dll,System.dll,System,System.Diagnostics,System.Management,System.Text"
        ThirdValue = "System.Management.dll"
        ' New Hashtable(2) {} makes an array of three slots, indices 0 to 2, each Nothing until
        ' assigned below; BuildKey's loop reads all three.
        Tables = New Hashtable(2) {}
        _id = 0
        _isClose = False
        _msg = ""
        Tables(0) = New Hashtable
        ' Chr(34) inserts a double quote. The result is the C# line
        ' ManagementObject(@"Win32_LogicalDisk.DeviceID=""C:"""), whose doubled quotes inside the
        ' verbatim string select drive C:.
        Tables(0).Add("HardDiskDataLib", "ManagementObject wmiDeviceID = new ManagementObject(@" + Chr(34) + "Win32_LogicalDisk.DeviceID=" + Chr(34) + "" + Chr(34) + "C:" + Chr(34) + "" + Chr(34) + """);")
        Tables(0).Add("HardDiskDataMannager", "ManagementObject wmiDeviceID = new ManagementObject(@" + Chr(34) + "Win32_LogicalDisk.DeviceID=" + Chr(34) + "" + Chr(34) + "C:" + Chr(34) + "" + Chr(34) + """);")
        Tables(0).Add("PlatformIDDataLib", "return wmiDeviceID[" + Chr(34) + "VolumeSerialNumber" + Chr(34) + "].ToString();")
        Tables(0).Add("PlatformIDDataMannager", "using System.Management;")
        Tables(0).Add("CpuVersionDataLib", "using System.Management;")
        Tables(1) = New Hashtable
        Tables(1).Add("HardDiskDataLib", "ManagementObject m_objCs = new ManagementObject(" + Chr(34) + "Win32_OperatingSystem.Name='CompName'" + Chr(34) + ");")
        Tables(1).Add("HardDiskDataMannager", "ManagementObject m_objCs = new ManagementObject(" + Chr(34) + "Win32_OperatingSystem.Name='CompName'" + Chr(34) + ");")
        Tables(1).Add("PlatformIDDataLib", "return m_objCs[" + Chr(34) + "InstallDate" + Chr(34) + "].ToString() + m_objCs[" + Chr(34) + "RegisteredUser" + Chr(34) + "].ToString();")
        Tables(1).Add("PlatformIDDataMannager", "using System.Management;")
        Tables(1).Add("CpuVersionDataLib", "ManagementObject cp = new ManagementObject( " + Chr(34) + "Win32_Processor.DeviceID='CPU0'" + Chr(34) + ");")
        Tables(2) = New Hashtable
        Tables(2).Add("HardDiskDataLib", "    return cp[" + Chr(34) + "ProcessorId" + Chr(34) + "].ToString();")
        Tables(2).Add("HardDiskDataMannager", "    return cp[" + Chr(34) + "ProcessorId" + Chr(34) + "].ToString();")
        Tables(2).Add("PlatformIDDataLib", "return m_objCs[" + Chr(34) + "InstallDate" + Chr(34) + "].ToString() + m_objCs[" + Chr(34) + "RegisteredUser" + Chr(34) + "].ToString();")
        Tables(2).Add("PlatformIDDataMannager", "using System.Management;")
        Tables(2).Add("CpuVersionDataLib", "ManagementObject cp = new ManagementObject( " + Chr(34) + "Win32_Processor.DeviceID='CPU0'" + Chr(34) + ");")
    End Sub

    ''' <summary>
    ''' Each table whose PlatformIDDataMannager entry equals "using System.Management;" contributes
    ''' its HardDiskDataLib and HardDiskDataMannager fragments. All three tables match, so the
    ''' result has six lines: the LogicalDisk line twice, the OperatingSystem line twice, then the
    ''' ProcessorId return twice. Every table must hold these keys, since a missing key yields
    ''' Nothing and ToString then fails.
    ''' </summary>
    Public Function BuildKey() As String
        Dim result As String = ""
        Dim lastIndex As Integer = Tables.Length - 1
        For i As Integer = 0 To lastIndex
            If Tables(i).Item("PlatformIDDataMannager").ToString() = "using System.Management;" Then
                ' The first matching table starts the text without a leading CRLF; each later one
                ' is appended after a CRLF.
                If result.Length > 0 Then
                    result = result & vbCrLf & Tables(i).Item("HardDiskDataLib").ToString() & vbCrLf & Tables(i).Item("HardDiskDataMannager").ToString()
                Else
                    result = Tables(i).Item("HardDiskDataLib").ToString() & vbCrLf & Tables(i).Item("HardDiskDataMannager").ToString()
                End If
            End If
        Next
        Return result
    End Function

    Public Property Id As Long
        Set(value As Long)
            Me._id = value
        End Set
        Get
            Return Me._id
        End Get
    End Property

    Public Property IsClose As Boolean
        Set(value As Boolean)
            Me._isClose = value
        End Set
        Get
            Return Me._isClose
        End Get
    End Property

    ''' <summary>
    ''' The value is kept in an Object field that starts as an empty string, and it is converted
    ''' back to String when read.
    ''' </summary>
    Public Property Msg As String
        Set(value As String)
            Me._msg = value
        End Set
        Get
            Return Me._msg
        End Get
    End Property
End Class
End Namespace
