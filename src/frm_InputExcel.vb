' Loads the first sheet of a chosen Excel workbook into the grid, then copies every grid row into
' tbInput and runs a stored procedure chosen by the form's Tag. A file must be loaded first:
' loading builds a DataTable whose columns are named A, B, C… from the first row's cell count and
' skips that first row as a header. Importing empties tbInput, inserts each row using those letter
' names as target columns, then calls calcInputExcel with the Tag, or calcInputExcelCar when Tag
' is 2.
Imports System.Data.Common
Imports NPOI.HSSF.UserModel
Imports NPOI.HSSF
Imports NPOI.XSSF.UserModel
Imports NPOI.XSSF
Imports System.IO


''' <summary>
''' 导入Excel表单到tbInput表
''' *** 重要提示 ***
''' 字段顺序必须跟Tag值对应的表一致
''' </summary>
''' <remarks></remarks>
Public Class frm_InputExcel

    '选择表
    Private Sub btnSelFilePath_Click(sender As Object, e As EventArgs) Handles btnSelFilePath.Click
        Try
            Dim ofd As New OpenFileDialog()
            ofd.Filter = "Excel 文件|*.xls;*.xlsx"
            If ofd.ShowDialog = Windows.Forms.DialogResult.OK Then
                Dim filePath As String = ofd.FileName
                '文件名是否正确
                If Path.GetExtension(filePath) Like ".xls*" = False Then
                    MsgBox("选择的不是Excel文件")
                    Exit Sub
                End If
                TextBox1.Text = filePath
                If Path.GetExtension(filePath) = ".xlsx" Then
                    'XSSFWorkbook
                    Dim book As NPOI.XSSF.UserModel.XSSFWorkbook
                    Using fs As New FileStream(filePath, FileMode.Open, FileAccess.Read)
                        book = New XSSFWorkbook(fs)
                    End Using
                    Dim sheet As XSSFSheet = book.GetSheetAt(0)
                    Dim rows As System.Collections.IEnumerator = sheet.GetRowEnumerator()
                    Dim dt As New DataTable()
                    ' LastCellNum is one past the last cell index, so a header with cells A–E
                    ' gives 5 columns named A–E; names come from character code 65+j, so a 27th
                    ' column would be named "[".
                    For j As Integer = 0 To sheet.GetRow(0).LastCellNum - 1
                        dt.Columns.Add(Convert.ToChar(65 + j).ToString())
                    Next
                    ' The first MoveNext consumes the first row (the header); the enumerator
                    ' yields only rows that exist in the sheet, so fully blank rows never reach
                    ' the table.
                    rows.MoveNext()
                    While rows.MoveNext()
                        Dim row As XSSFRow = rows.Current
                        Dim dr As DataRow = dt.NewRow()
                        ' Math.Min drops cells beyond the header width; fields a short row never
                        ' reaches stay DBNull, which the import later writes as SQL NULL.
                        For i As Integer = 0 To Math.Min(row.LastCellNum, dt.Columns.Count) - 1
                            Dim cell As XSSFCell = row.GetCell(i)
                            If cell Is Nothing Then
                                dr(i) = Nothing
                            Else
                                ' Every value is stored as text via ToString, so all DataTable
                                ' columns hold strings.
                                dr(i) = cell.ToString()
                            End If
                        Next
                        dt.Rows.Add(dr)
                    End While
                    DataGridView1.DataSource = dt
                ElseIf Path.GetExtension(filePath) = ".xls" Then
                    ' Same steps as the .xlsx branch, using the HSSF classes for the older binary
                    ' format.
                    Dim book As NPOI.HSSF.UserModel.HSSFWorkbook
                    Using fs As New FileStream(filePath, FileMode.Open, FileAccess.Read)
                        book = New HSSFWorkbook(fs)
                    End Using
                    Dim sheet As HSSFSheet = book.GetSheetAt(0)
                    Dim rows As System.Collections.IEnumerator = sheet.GetRowEnumerator()
                    Dim dt As New DataTable()
                    For j As Integer = 0 To sheet.GetRow(0).LastCellNum - 1
                        dt.Columns.Add(Convert.ToChar(65 + j).ToString())
                    Next
                    rows.MoveNext()
                    While rows.MoveNext()
                        Dim row As HSSFRow = rows.Current
                        Dim dr As DataRow = dt.NewRow()
                        For i As Integer = 0 To Math.Min(row.LastCellNum, dt.Columns.Count) - 1
                            Dim cell As HSSFCell = row.GetCell(i)
                            If cell Is Nothing Then
                                dr(i) = Nothing
                            Else
                                dr(i) = cell.ToString()
                            End If
                        Next
                        dt.Rows.Add(dr)
                    End While
                    DataGridView1.DataSource = dt
                End If
            End If
        Catch ex As Exception
            MsgBox("失败：" & ex.Message)
        End Try
    End Sub
    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        ' Opens the "help" folder under the current working directory in Explorer.
        Dim path As String = IO.Path.Combine(System.Environment.CurrentDirectory, "help")
        System.Diagnostics.Process.Start("explorer.exe", path)
    End Sub
    '开始导入
    Private Sub btn_input_Click(sender As Object, e As EventArgs) Handles btn_input.Click

        If DataGridView1.RowCount <= 0 Then
            MsgBox("无内容需要导入")
            Exit Sub
        End If

        Dim info As String = Nothing
        ' Tag 0, 1 and 2 mean residential, shop and parking data; any other value leaves info
        ' Nothing, and the question is still shown and can be accepted.
        If Me.Tag = 0 Then
            info = "确定导入 [住宅] 信息吗？"
        ElseIf Me.Tag = 1 Then
            info = "确定导入 [商铺] 信息吗？"
        ElseIf Me.Tag = 2 Then
            info = "确定导入 [车位] 信息吗？"
        End If

        If (MessageBox.Show(info, "", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes) Then
            Dim conn As DbConnection = Nothing
            Dim cmd As DbCommand = Nothing
            Try
                conn = Pool.DBFactory.CreateConnection
                conn.Open()
                cmd = conn.CreateCommand
                ' Emptying tbInput first makes it hold only this import before the calculation
                ' procedure runs.
                cmd.CommandText = "truncate table tbInput"
                cmd.ExecuteNonQuery()
                Dim rCount As Integer = DataGridView1.Rows.Count
                Dim cCount As Integer = DataGridView1.Columns.Count
                For i As Integer = 0 To rCount - 1
                    Dim f As String = Nothing
                    Dim v As String = Nothing
                    ' Moving the current cell scrolls the grid to the row being imported as
                    ' visible progress.
                    DataGridView1.CurrentCell = DataGridView1.Rows(i).Cells(0)
                    cmd.Parameters.Clear()
                    For j As Integer = 0 To cCount - 1
                        f += DataGridView1.Columns(j).HeaderText & ","
                        If IsDBNull(DataGridView1.Rows(i).Cells(j).Value) Then
                            ' Null cells become a literal NULL without a parameter; parameters are
                            ' named by column index, so gaps are fine, e.g. three columns with the
                            ' middle empty give "insert into tbInput(A,B,C) values
                            ' (@p0,NULL,@p2)".
                            v &= "NULL,"
                        Else
                            Dim p As DbParameter = cmd.CreateParameter()
                            p.ParameterName = "@p" & j.ToString
                            p.Value = DataGridView1.Rows(i).Cells(j).Value
                            cmd.Parameters.Add(p)
                            v &= p.ParameterName & ","
                        End If
                    Next
                    ' Left drops the trailing comma from both lists.
                    Dim sql As String = "insert into tbInput" & "(" & Microsoft.VisualBasic.Left(f, f.Length - 1) & ") values (" & Microsoft.VisualBasic.Left(v, v.Length - 1) & ")"
                    cmd.CommandText = sql
                    cmd.ExecuteNonQuery()
                    lb_msg.Text = (i + 1).ToString & " of " & rCount.ToString
                    lb_msg.Refresh()
                Next
                ' Clearing parameters keeps the last row's values off the procedure call.
                cmd.Parameters.Clear()
                lb_msg.Text &= "   正在计算，请稍候..."
                lb_msg.Refresh()

                ' Parking data uses its own procedure without an argument; other Tags pass the Tag
                ' number to calcInputExcel.
                If (Me.Tag = 2) Then
                    cmd.CommandText = "exec calcInputExcelCar "
                Else
                    cmd.CommandText = "exec calcInputExcel " & Me.Tag.ToString
                End If
                cmd.ExecuteNonQuery()
                cmd.Dispose()
                conn.Close()
                ' With conn set to Nothing, the Finally block does not dispose the already closed
                ' connection again.
                conn = Nothing
                MsgBox("导入完成")
                Me.Close()
            Catch ex As Exception
                MsgBox("错误：" & ex.Message)
            Finally
                If cmd IsNot Nothing Then cmd.Dispose()
                If conn IsNot Nothing Then conn.Dispose()
            End Try
        End If

    End Sub

  
End Class
