' Shows system log records in a paged grid and lets the user filter them by date or by the find
' form, view one record in a detail panel, delete, print and export. The grid field is built
' first, with DBStore.LoadSystemLogPage as its page loader. The constructor then adds the columns,
' and Load sets a default date range and runs the first query. Every query path, including find,
' ends in LoadData, and SetRight turns off buttons the current user lacks rights for.
Imports Pool
Public Class frm_SystemLog : Implements IForm

    ''' <summary>
    ''' The columns are made here, before the Load event, so the first query in Load already has
    ''' columns to fill.
    ''' </summary>
    Sub New()

        ' 此调用是设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。
        ini()
    End Sub

    ''' <summary>
    ''' The default range runs from midnight on the first of the current month to the current
    ''' moment.
    ''' </summary>
    Private Sub frm_SystemLog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SplitContainer1.Panel2Collapsed = True
        Panel1.Dock = DockStyle.Top
        SplitContainer1.Dock = DockStyle.Fill
        chk_Date.Checked = True
        dtp_From.Value = New Date(Now.Year, Now.Month, 1)
        dtp_To.Value = Now
        ' Sender and e are unused by the query handler, so Nothing is passed.
        btn_Query_Click(Nothing, Nothing)
    End Sub
    Public Sub ini()
        Try
            MultiPageDatagridViewControl1.Dock = DockStyle.Fill
            MultiPageDatagridViewControl1.AutoGenerateColumns = False
            ' The paged grid is placed in the left panel of the split container; the right panel
            ' holds the detail fields.
            SplitContainer1.Panel1.Controls.Add(MultiPageDatagridViewControl1)
            MultiPageDatagridViewControl1.AutoGenerateColumns = False
            '创建列
            Dim DataColumn As DataGridViewColumn
            For Each str As String In New String() {"ID", "UserName", "ClientIP", "LogDate", "LogTime", "Operation", "Detail"}
                DataColumn = New DataGridViewColumn(New DataGridViewTextBoxCell)
                DataColumn.Name = str
                Select Case str
                    ' Both columns bind to the same LogDate field and differ only in their display
                    ' formats, so one value is shown as a date part and a time part.
                    Case "LogDate", "LogTime"
                        DataColumn.DataPropertyName = "LogDate"
                    Case Else
                        DataColumn.DataPropertyName = str
                End Select
                DataColumn.SortMode = DataGridViewColumnSortMode.Automatic
                MultiPageDatagridViewControl1.Columns.Add(DataColumn)
            Next
            With MultiPageDatagridViewControl1
                .Columns("Operation").Width = 130
                .Columns("LogTime").Width = 60
            End With
            MultiPageDatagridViewControl1.Columns.Item("UserName").HeaderText = "用户名"
            MultiPageDatagridViewControl1.Columns.Item("ClientIP").HeaderText = "IP地址"
            MultiPageDatagridViewControl1.Columns.Item("LogDate").HeaderText = "日期"
            MultiPageDatagridViewControl1.Columns.Item("LogTime").HeaderText = "时间"
            MultiPageDatagridViewControl1.Columns.Item("Operation").HeaderText = "操作"
            MultiPageDatagridViewControl1.Columns.Item("Detail").HeaderText = "详细描述"
            ' ID stays in the row, hidden, because delete reads it to build the ID list.
            MultiPageDatagridViewControl1.Columns.Item("ID").Visible = False
            MultiPageDatagridViewControl1.Columns.Item("LogDate").DefaultCellStyle.Format = "yyyy-MM-dd"
            MultiPageDatagridViewControl1.Columns.Item("LogDate").Width = 100
            MultiPageDatagridViewControl1.Columns.Item("LogTime").DefaultCellStyle.Format = "HH:mm:ss"
            MultiPageDatagridViewControl1.Columns.Item("LogTime").Width = 100
            MultiPageDatagridViewControl1.Columns.Item("Detail").MinimumWidth = 120
            ' Detail takes whatever width the other columns leave, but never less than 120.
            MultiPageDatagridViewControl1.Columns.Item("Detail").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Also the callback the find form calls; FindStr is a filter fragment given to the first-page
    ''' load, and an empty string means no filter.
    ''' </summary>
    Public Sub LoadData(Optional ByVal FindStr As String = "")
        Try
            Cursor = Cursors.WaitCursor
            ' DoEvents lets the wait cursor appear before the load blocks the UI thread.
            Application.DoEvents()
            MultiPageDatagridViewControl1.LoadFirstPage(FindStr, Nothing)
        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Runs even when the load throws, so the cursor is never left busy.
            Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Refresh reruns the date query, so a filter from the find form is dropped.
    ''' </summary>
    Private Sub btn_Refresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Refresh.Click
        btn_Query_Click(sender, e)
    End Sub
    Private Sub btn_ShowDetail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ShowDetail.Click
        ' Opening the panel fills it at once, since no selection change fires when the panel
        ' opens.
        SplitContainer1.Panel2Collapsed = Not SplitContainer1.Panel2Collapsed
        If Not SplitContainer1.Panel2Collapsed Then
            DataGridView1_SelectionChanged(Nothing, Nothing)
        End If
    End Sub
    Private Sub DataGridView1_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MultiPageDatagridViewControl1.SelectionChanged

        ' With no selection the detail fields keep their previous text.
        If MultiPageDatagridViewControl1.SelectedRows.Count = 0 Then Exit Sub

        If Not SplitContainer1.Panel2Collapsed Then
            Dim Drv As DataGridViewRow = MultiPageDatagridViewControl1.SelectedRows(0)
            txt_UserName.Text = CType(Drv.Cells("UserName").Value, String)
            txt_ClientIP.Text = CType(Drv.Cells("ClientIP").Value, String)
            ' FormattedValue gives the same yyyy-MM-dd and HH:mm:ss text the grid shows, not the
            ' raw date.
            txt_Date.Text = CType(Drv.Cells("LogDate").FormattedValue, String)
            txt_Time.Text = CType(Drv.Cells("LogTime").FormattedValue, String)
            txt_Action.Text = CType(Drv.Cells("Operation").Value, String)
            txt_Detail.Text = CType(Drv.Cells("Detail").Value, String)
        End If
    End Sub
    Private Sub btn_Print_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Print.Click
        MultiPageDatagridViewControl1.Print(Me.Text)
    End Sub
    Private Sub btn_Export_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Export.Click
        MultiPageDatagridViewControl1.Export()
    End Sub
    Private Sub btn_Find_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Find.Click
        ' The find form calls LoadData with its own filter, which replaces any date filter.
        Dim DoFind As New frmFind.DoFindHandler(AddressOf LoadData)
        Dim frmFind1 As New frmFind(DoFind, "")
        Dim DataSource As New DataTable  '表的结构
        Dim Column As DataColumn = DataSource.Columns.Add("Name")
        Column = DataSource.Columns.Add("Value")
        ' Only UserName, ClientIP, Operation and Detail are offered; empty cases fall through to
        ' add a row, and Case Else skips the column. Name holds the header shown to the user and
        ' Value holds the field name.
        For Each Col As DataGridViewColumn In MultiPageDatagridViewControl1.Columns
            Select Case Col.DataPropertyName
                Case "UserName"
                Case "ClientIP"
                Case "Operation"
                Case "Detail"
                Case Else
                    Continue For
            End Select
            Dim Row As DataRow = DataSource.NewRow
            Row("Name") = Col.HeaderText
            Row("Value") = Col.DataPropertyName
            DataSource.Rows.Add(Row)
        Next
        frmFind1.DataSource = DataSource
        frmFind1.Show()
    End Sub
    Private Sub btn_Delete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Delete.Click
        ' Returns early unless the helper reports selected rows, then asks for confirmation.
        If Not IsRowsSelected(MultiPageDatagridViewControl1.DataGridView1) Then Exit Sub
        If MessageBox.Show("确定删除选中的记录?", Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Sub

        Dim IDList As New List(Of ULong)
        For Each Drv As DataGridViewRow In MultiPageDatagridViewControl1.SelectedRows
            ' Every selected row adds its hidden ID, converted to ULong.
            IDList.Add(CType(Drv.Cells("ID").Value, ULong))
        Next

        Try
            DBStore.DeleteSystemLog(IDList)
            ' Requerying with the date filter makes the deleted rows disappear from the grid.
            btn_Query_Click(sender, e)
        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    Private Sub btn_Query_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Query.Click
        '按时间查找
        If Not chk_Date.Checked Then
            LoadData("")
        Else
            ' The upper bound is one day past the To value and uses strict less-than, so every
            ' record on the To day is kept. The date strings are joined straight into the filter
            ' text.
            LoadData(" AND [LogDate] >='" & DateTimeToSQLString(dtp_From.Value) & "' " & _
                     "AND [LogDate] <'" & DateTimeToSQLString(dtp_To.Value.AddDays(1)) & "'")
        End If
    End Sub
    Private Sub chk_Date_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_Date.CheckedChanged
        ' The labels and pickers are enabled only while date filtering is on.
        lbl_From.Enabled = chk_Date.Checked
        lbl_To.Enabled = chk_Date.Checked
        dtp_From.Enabled = chk_Date.Checked
        dtp_To.Enabled = chk_Date.Checked
    End Sub
    ''' <summary>
    ''' Rights only ever disable controls and nothing here enables them again. Without Read the
    ''' whole toolbar and the query button go off, and OperateTerminal changes nothing on this form.
    ''' </summary>
    Public Sub SetRight(ByVal Smc As AppAccession) Implements IForm.SetRight
        If Smc.Read = False Then
            ToolStrip1.Enabled = False
            btn_Query.Enabled = False
        End If
        If Smc.WriteDatabase = False Then
            btn_Delete.Enabled = False
        End If
        If Smc.OperateTerminal = False Then
        End If
        If Smc.Print = False Then
            btn_Print.Enabled = False
        End If
        If Smc.Export = False Then
            btn_Export.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Created as a field initializer, so it exists before the constructor body runs. WithEvents
    ''' lets SelectionChanged be handled.
    ''' </summary>
    Private WithEvents MultiPageDatagridViewControl1 As New MultiPageDatagridviewControl(AddressOf DBStore.LoadSystemLogPage)
End Class
