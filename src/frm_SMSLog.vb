' Shows a paged grid of send-log records for either SMS or email, chosen by the constructor
' argument. The constructor picks the page loader and form tag, then ini places the grid in the
' panel and defines its columns. On load the date range defaults to the current month and a query
' runs. The query, refresh and delete buttons all rebuild a filter string and pass it through
' LoadData to the grid's first page, and the find dialog gets LoadData as its search callback.
' SetRight disables buttons according to permission flags.
Option Strict Off
Imports System.Data.OleDb
Imports Pool
Imports Solledex.DBData

Public Class frm_SMSLog
    Implements Pool.IForm

    ''' <summary>
    ''' Picks the page loader and the header of the Phone column, and is passed to DeleteSMSLog, so
    ''' one form serves both logs.
    ''' </summary>
    Private LogType As SMSLog.TypeOfLog

    Public Sub New(ByVal T As SMSLog.TypeOfLog)
        InitializeComponent()
        LogType = T

        ' An unknown type throws before ini runs, so ini is never reached with no grid created.
        Select Case T
            Case SMSLog.TypeOfLog.SMS
                Me.Tag = "715"
                ' The grid is built around the page-loading method for this log type; it replaces
                ' the field's initial Nothing.
                MultiPageDatagridViewControl1 = New MultiPageDatagridviewControl(AddressOf DBStore.LoadSMSLogPage)
                Me.Text = "短信发送日志"
            Case SMSLog.TypeOfLog.Email
                Me.Tag = "716"
                MultiPageDatagridViewControl1 = New MultiPageDatagridviewControl(AddressOf DBStore.LoadEmailLogPage)
                Me.Text = "邮件发送日志"
            Case Else
                Throw New Exception("Unknown LogType")
        End Select
        ' Must follow the Select, because ini adds and configures the grid created above.
        ini()
    End Sub
    Private WithEvents MultiPageDatagridViewControl1 As MultiPageDatagridviewControl = Nothing
    Private Sub frm_SystemLog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        chk_Date.Checked = True
        ' From defaults to the first day of the current month and To to now.
        dtp_From.Value = New Date(Now.Year, Now.Month, 1)
        dtp_To.Value = Now

        ' Passing Nothing is harmless because btn_Query_Click never reads sender or e.
        btn_Query_Click(Nothing, Nothing)
    End Sub
    Public Sub ini()

        Try
            MultiPageDatagridViewControl1.Dock = Windows.Forms.DockStyle.Fill

            ' Only the columns defined below appear, each bound to a field through
            ' DataPropertyName.
            MultiPageDatagridViewControl1.AutoGenerateColumns = False

            pnlData.Controls.Add(MultiPageDatagridViewControl1)

            Dim Column1 As DataGridViewColumn
            ' Each name is both the column name and the bound field; other methods look columns up
            ' by these names, such as "ID" when deleting.
            Dim arr() As String = {"ID", "Phone", "Memo", "IsSuccess", "SendReason", "Message", "PersonID", "DepType", "AddDate", "Note"}
            For Each i As String In arr

                If i = "IsSuccess" Then
                    Column1 = New DataGridViewColumn(New DataGridViewCheckBoxCell)
                Else
                    Column1 = New DataGridViewColumn(New DataGridViewTextBoxCell)
                End If
                Column1.Name = i
                If i = "LogDate" OrElse i = "LogTime" Then
                    Column1.DataPropertyName = "LogDate"
                Else
                    Column1.DataPropertyName = i
                End If

                Column1.SortMode = DataGridViewColumnSortMode.Automatic
                MultiPageDatagridViewControl1.Columns.Add(Column1)
            Next
            With MultiPageDatagridViewControl1
                ' ID stays in the grid while hidden because the delete handler reads it from each
                ' selected row.
                .Columns("ID").Visible = False
                .Columns("PersonID").Visible = False
                .Columns("DepType").Visible = False

                Select Case LogType
                    Case SMSLog.TypeOfLog.SMS
                        .Columns("Phone").HeaderText = "电话号码"
                    Case SMSLog.TypeOfLog.Email
                        .Columns("Phone").HeaderText = "邮件地址"
                End Select
                .Columns("Memo").HeaderText = "说明"
                .Columns("IsSuccess").HeaderText = "是否成功"
                .Columns("Message").HeaderText = "消息内容"
                .Columns("SendReason").HeaderText = "发送原因"
                .Columns("AddDate").HeaderText = "发送时间"
                .Columns("Note").HeaderText = "备注"

                .Columns("IsSuccess").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .Columns("IsSuccess").Width = 60
                .Columns("Phone").Width = 120
                .Columns("Memo").Width = 200
                .Columns("Message").Width = 160
                .Columns("AddDate").Width = 120
                .Columns("Note").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
 
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
     
    End Sub

    ''' <summary>
    ''' FindStr is a chain of conditions that each start with " AND ", and an empty string means no
    ''' filter. DoEvents lets the wait cursor appear before the load blocks.
    ''' </summary>
    Public Sub LoadData(Optional ByVal FindStr As String = "")

        Try
            Me.Cursor = Cursors.WaitCursor
            Application.DoEvents()
            MultiPageDatagridViewControl1.LoadFirstPage(FindStr, Nothing)
          
        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Restores the cursor even when the load throws.
            Me.Cursor = Cursors.Default
        End Try

    End Sub
    Private Sub btn_Refresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Refresh.Click
        btn_Query_Click(sender, e)
    End Sub

    Private Sub btn_Print_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Print.Click
        MultiPageDatagridViewControl1.Print(Me.Text)
    End Sub

    Private Sub btn_Export_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Export.Click
        MultiPageDatagridViewControl1.Export()

    End Sub

    Private Sub btn_Find_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Find.Click


        ' LoadData matches the dialog's handler, so a search runs through the same path as a
        ' query.
        Dim findFun As New frmFind.DoFindHandler(AddressOf LoadData)
        Dim Frm As New frmFind(findFun, "")

        Dim dt As New System.Data.DataTable
        dt.Columns.Add("Name")
        dt.Columns.Add("Value")

        ' Only text columns are offered for searching; Name holds the visible header and Value
        ' holds the field name.
        For Each Cloumn As DataGridViewColumn In MultiPageDatagridViewControl1.Columns
            Select Case Cloumn.DataPropertyName
                Case "Phone", "Memo", "SendReason", "Message", "Note"
                    Dim dr As System.Data.DataRow = dt.NewRow()
                    dr.Item("Name") = Cloumn.HeaderText
                    dr.Item("Value") = Cloumn.DataPropertyName
                    dt.Rows.Add(dr)
            End Select

        Next

        Frm.DataSource = dt
        Frm.Show()
    End Sub

    Private Sub btn_Delete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Delete.Click

        ' Stops if nothing is selected or the user declines.
        If Verify.IsRowsSelected(MultiPageDatagridViewControl1.DataGridView1) = False Then Return
        If MessageBox.Show("确定删除选中的记录?", Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Return

        Dim Value As New List(Of ULong)
        ' Collects every selected ID before deleting so the whole selection goes to the store in
        ' one call.
        For Each i As DataGridViewRow In MultiPageDatagridViewControl1.SelectedRows

            Value.Add(CULng(i.Cells("ID").Value))

        Next

        Try

            DBStore.DeleteSMSLog(Value, LogType)

            ' Re-runs the current filters so the grid drops the deleted rows.
            btn_Query_Click(sender, e)

        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

  
    Private Sub btn_Query_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Query.Click

        Dim FindStr As String = String.Empty
        If chk_Date.Checked = True Then

            Dim DateFrom As String = Pool.Tools.DateTimeToSQLString(dtp_From.Value)
            ' The upper bound is one day past the chosen value. With To at 10:00 on the 15th, the
            ' bound becomes 10:00 on the 16th, so everything sent up to now is included.
            Dim DateTo As String = Pool.Tools.DateTimeToSQLString(dtp_To.Value.AddDays(1))
            ' The lower bound is inclusive and the upper bound is strict.
            FindStr = " AND [AddDate] >='" & DateFrom & "' AND [AddDate] <'" & DateTo & "'"

        End If

        If chkIsSuccess.Checked = True Then

            ' The filter is 1 when radSuccess is checked and 0 otherwise, so with the filter on
            ' and Success unchecked only failures are shown.
            Dim s As Integer = 0

            If radSuccess.Checked = True Then
                s = 1
            Else
                s = 0
            End If

            FindStr = FindStr & " AND IsSuccess=" & s

        End If
     
        LoadData(FindStr)
    End Sub

    ''' <summary>
    ''' The pickers are only usable while the date filter is on, matching btn_Query_Click, which
    ''' reads them only then.
    ''' </summary>
    Private Sub chk_Date_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_Date.CheckedChanged
        lbl_From.Enabled = chk_Date.Checked
        lbl_To.Enabled = chk_Date.Checked
        dtp_From.Enabled = chk_Date.Checked
        dtp_To.Enabled = chk_Date.Checked

    End Sub

    ''' <summary>
    ''' Each false flag disables matching controls. Without Read permission, the whole toolbar and
    ''' the query button are disabled.
    ''' </summary>
    Public Sub SetRight(ByVal Smc As AppAccession) Implements Pool.IForm.SetRight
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
    ''' The radios are usable only while the outcome filter is on, because the query ignores them
    ''' otherwise.
    ''' </summary>
    Private Sub chkIsSuccess_CheckedChanged(sender As Object, e As EventArgs) Handles chkIsSuccess.CheckedChanged
        radFail.Enabled = chkIsSuccess.Checked
        radSuccess.Enabled = chkIsSuccess.Checked
    End Sub
End Class
