Imports System.IO
Imports NPOI.SS.UserModel

Namespace Pool
    ''' <summary>Saves a grid's visible columns and rows to an Excel file (.xls or .xlsx, by the name chosen).</summary>
    Public Class Export
        ''' <summary>
        ''' This is the interactive entry point: it checks for rows, asks for a file name, and
        ''' reports either success or the exception message. The two-argument overload does the
        ''' writing and may throw.
        ''' </summary>
        Public Shared Sub ExportDGV(ByVal Dgv As DataGridView)
            ' Rows.Count includes the new-row placeholder when the grid allows adding. Such a grid
            ' with no data passes this check, and its export holds only the header.
            If Dgv.Rows.Count = 0 Then
                MessageBox.Show("没有可导出的数据", "导出", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            Using Dlg As New SaveFileDialog
                Dlg.Title = "导出到 Excel"
                Dlg.Filter = "Excel 97-2003 工作簿(*.xls)|*.xls|Excel 工作簿(*.xlsx)|*.xlsx"
                Dlg.OverwritePrompt = True
                If Dlg.ShowDialog() <> DialogResult.OK Then Exit Sub
                Try
                    ExportDGV(Dgv, Dlg.FileName)
                    MessageBox.Show("导出成功", "导出", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Catch ex As Exception
                    MessageBox.Show(ex.Message, "导出", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            End Using
        End Sub

        ''' <summary>Writes the grid to FileName: a header row of column titles, then one row per grid row.</summary>
        Public Shared Sub ExportDGV(ByVal Dgv As DataGridView, ByVal FileName As String)
            Dim Book As IWorkbook
            ' Only a .xlsx extension, in any case, gives the OpenXML format. Any other extension,
            ' or none, writes the 97-2003 format.
            If Path.GetExtension(FileName).ToLower = ".xlsx" Then
                Book = New NPOI.XSSF.UserModel.XSSFWorkbook
            Else
                Book = New NPOI.HSSF.UserModel.HSSFWorkbook
            End If
            Dim Sheet As ISheet = Book.CreateSheet("Sheet1")
            ' Hidden columns are dropped and the rest are put in display order. Sheet column i is
            ' Columns(i), whose grid Index can differ, which is why cells are looked up by Index.
            Dim Columns = (From c As DataGridViewColumn In Dgv.Columns Where c.Visible Order By c.DisplayIndex).ToList

            Dim Header As IRow = Sheet.CreateRow(0)
            For i As Integer = 0 To Columns.Count - 1
                Header.CreateCell(i).SetCellValue(Columns(i).HeaderText)
                ' The pixel width divided by 7 approximates characters, clamped to 8..255, and
                ' then times 256 for the sheet's units. For example, a 100-pixel column gives 100
                ' \ 7 = 14, so 14 * 256 = 3584.
                Sheet.SetColumnWidth(i, Math.Min(255, Math.Max(8, Columns(i).Width \ 7)) * 256)
            Next

            ' This counts only rows actually written, so skipped hidden and new rows leave no gaps
            ' in the sheet.
            Dim RowNo As Integer = 1
            For Each GridRow As DataGridViewRow In Dgv.Rows
                If GridRow.IsNewRow OrElse Not GridRow.Visible Then Continue For
                Dim Row As IRow = Sheet.CreateRow(RowNo)
                For i As Integer = 0 To Columns.Count - 1
                    Dim GridCell As DataGridViewCell = GridRow.Cells(Columns(i).Index)
                    Dim Value As Object = GridCell.Value
                    ' Numbers stay numbers; everything else is written as the grid shows it.
                    If TypeOf Value Is Integer OrElse TypeOf Value Is Long OrElse TypeOf Value Is Short OrElse TypeOf Value Is Byte _
                        OrElse TypeOf Value Is Decimal OrElse TypeOf Value Is Double OrElse TypeOf Value Is Single Then
                        ' Decimal and Long values beyond Double precision lose digits here.
                        Row.CreateCell(i).SetCellValue(Convert.ToDouble(Value))
                    Else
                        ' An empty cell's FormattedValue may be Nothing, and Convert.ToString
                        ' turns that into "".
                        Row.CreateCell(i).SetCellValue(Convert.ToString(GridCell.FormattedValue))
                    End If
                Next
                RowNo += 1
            Next

            ' FileMode.Create truncates an existing file; the dialog's overwrite prompt is the
            ' only check before that.
            Using Stream As New FileStream(FileName, FileMode.Create, FileAccess.Write)
                Book.Write(Stream)
            End Using
            Book.Close()
        End Sub
    End Class
End Namespace
