' Stand-in for BSlibv's Excel reader and writer; NPOI does the work for .xls and .xlsx alike.
Imports System.IO
Imports NPOI.HSSF.UserModel
Imports NPOI.SS.UserModel
Imports NPOI.XSSF.UserModel

Namespace BSlibv.BSExcelHelper.BSExcelReadWrite
    Public NotInheritable Class NPOIExcelHelper
        ' Fills the table from the first sheet, its first row giving the headers. False, with the
        ' reason in msg, when the file can't be read.
        Public Shared Function LoadingExcelFielToDataTable(ByVal path As String, ByVal table As DataTable, ByRef msg As String) As Boolean
            Try
                Dim book As IWorkbook
                Using stream As New FileStream(path, FileMode.Open, FileAccess.Read)
                    book = WorkbookFactory.Create(stream)
                End Using
                Dim sheet As ISheet = book.GetSheetAt(0)
                Dim header As IRow = sheet.GetRow(sheet.FirstRowNum)
                Dim formatter As New DataFormatter()
                For c As Integer = 0 To header.LastCellNum - 1
                    table.Columns.Add(formatter.FormatCellValue(header.GetCell(c)))
                Next
                For r As Integer = sheet.FirstRowNum + 1 To sheet.LastRowNum
                    Dim row As IRow = sheet.GetRow(r)
                    If row Is Nothing Then Continue For
                    Dim values(table.Columns.Count - 1) As Object
                    For c As Integer = 0 To values.Length - 1
                        values(c) = formatter.FormatCellValue(row.GetCell(c))
                    Next
                    table.Rows.Add(values)
                Next
                Return True
            Catch ex As Exception
                msg = ex.Message
                Return False
            End Try
        End Function

        ' Writes the table, headers first, as .xls or .xlsx by the file's extension.
        Public Shared Function OutExcelToFile(ByVal table As DataTable, ByVal path As String, ByRef msg As String) As Boolean
            Try
                Dim book As IWorkbook = If(IO.Path.GetExtension(path).ToLowerInvariant() = ".xls", CType(New HSSFWorkbook(), IWorkbook), New XSSFWorkbook())
                Dim sheet As ISheet = book.CreateSheet("Sheet1")
                Dim header As IRow = sheet.CreateRow(0)
                For c As Integer = 0 To table.Columns.Count - 1
                    header.CreateCell(c).SetCellValue(table.Columns(c).ColumnName)
                Next
                For r As Integer = 0 To table.Rows.Count - 1
                    Dim row As IRow = sheet.CreateRow(r + 1)
                    For c As Integer = 0 To table.Columns.Count - 1
                        row.CreateCell(c).SetCellValue(Convert.ToString(table.Rows(r)(c)))
                    Next
                Next
                Using stream As New FileStream(path, FileMode.Create, FileAccess.Write)
                    book.Write(stream)
                End Using
                Return True
            Catch ex As Exception
                msg = ex.Message
                Return False
            End Try
        End Function
    End Class
End Namespace
