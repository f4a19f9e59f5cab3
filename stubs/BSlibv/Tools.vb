' Stand-in for BSlibv's helpers: BSTools (grid to table), BSMD5 (text digest) and BSini (the
' program's INI file, config.ini beside App.exe).
Imports System.IO
Imports System.Security.Cryptography
Imports System.Text

Namespace BSlibv
    Public Module BSTools
        ' The grid's columns (by header text) and rows as a DataTable.
        Public Function GetDgvToTable(ByVal grid As DataGridView) As DataTable
            Dim table As New DataTable()
            For Each column As DataGridViewColumn In grid.Columns
                table.Columns.Add(column.HeaderText)
            Next
            For Each row As DataGridViewRow In grid.Rows
                table.Rows.Add(row.Cells.Cast(Of DataGridViewCell)().Select(Function(c) c.Value).ToArray())
            Next
            Return table
        End Function
    End Module

    Public Module BSMD5
        ' The MD5 of the text's UTF-8 bytes as 32 lowercase hex digits.
        Public Function Getstrmd5(ByVal text As String) As String
            Dim hex As New StringBuilder()
            Using md5 As MD5 = MD5.Create()
                For Each b As Byte In md5.ComputeHash(Encoding.UTF8.GetBytes(text))
                    hex.Append(b.ToString("x2"))
                Next
            End Using
            Return hex.ToString()
        End Function
    End Module

    Public Module BSini
        ' The value of key in [section], or "" when the file, section or key is missing.
        Public Function GetINI(ByVal section As String, ByVal key As String) As String
            Dim iniPath As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "config.ini")
            If Not File.Exists(iniPath) Then Return ""
            Dim current As String = ""
            For Each line As String In File.ReadAllLines(iniPath)
                Dim text As String = line.Trim()
                If text.StartsWith("[") AndAlso text.EndsWith("]") Then
                    current = text.Substring(1, text.Length - 2).Trim()
                ElseIf text.Contains("=") AndAlso String.Equals(current, section, StringComparison.OrdinalIgnoreCase) Then
                    Dim split As Integer = text.IndexOf("="c)
                    If String.Equals(text.Substring(0, split).Trim(), key, StringComparison.OrdinalIgnoreCase) Then
                        Return text.Substring(split + 1).Trim()
                    End If
                End If
            Next
            Return ""
        End Function
    End Module
End Namespace
