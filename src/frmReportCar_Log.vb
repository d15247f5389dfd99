Imports Pool.Delegate
Imports Pool
Public Class frmReportCar_Log
    Implements Pool.IForm

    ''' <summary>
    ''' Paged grid that does the querying and display; it is created in the constructor with the
    ''' loader for the chosen log type, and every other method works through it.
    ''' </summary>
    Private MultiCtr As Pool.MultiPageDatagridviewControl = Nothing
    ''' <summary>
    ''' Log type passed to the constructor: 0 selects the vehicle door log and 1 the person door
    ''' log. ini reads it again to pick the UserID and UserName header texts.
    ''' </summary>
    Private DepType As Integer = 0


    Public Sub New(ByVal Dep As Integer)

        ' 此调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。
        DepType = Dep

        ' Only cases 0 and 1 are handled. The matching loader delegate goes to the grid control,
        ' so searching, paging, printing and export all use that log.
        Select Case DepType
            Case 0
                Me.Text = "车辆进出记录表"
                MultiCtr = New Pool.MultiPageDatagridviewControl(AddressOf DBStore.LoadDoorLogOfCarPage)
            Case 1
                Me.Text = "人员进出记录表"
                MultiCtr = New Pool.MultiPageDatagridviewControl(AddressOf DBStore.LoadDoorLogOfPersonsPage)
        End Select

        ' ini must run after MultiCtr exists, because it builds the grid columns, adds the grid to
        ' the panel and fills the search combos.
        ini()
    End Sub

    Private Sub frmReportBasic_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The default date range covers today only, from 00:00:00 to 23:59:59. It is used only
        ' when chkDate is checked.
        Me.dtpFrom.Value = New DateTime(Now.Year, Now.Month, Now.Day, 0, 0, 0)
        Me.dtpTo.Value = New DateTime(Now.Year, Now.Month, Now.Day, 23, 59, 59)
    End Sub


    Private Sub ini()
        Try
            With Me.MultiCtr
                .Dock = DockStyle.Fill
                .AutoGenerateColumns = False
                ' Each name is used as both the column Name and the DataPropertyName, so it has to
                ' match a field returned by the loader. btnFind_Click and btnViewImage_Click look
                ' columns up by these same names.
                Dim listCol As String() = New String() _
                    {"ID", "DateTime", "TerminalID", "DoorNo", _
                     "LogIndex", "UserID", "CardNo", "UserName", _
                     "Department", "EventAlarmCode", _
                     "InOutIndication", "VerificationSource", "CapturedImage", "Note"}

                For Each cl As String In listCol
                    Dim col As DataGridViewColumn = New DataGridViewColumn(New DataGridViewTextBoxCell)
                    col.Name = cl
                    col.DataPropertyName = cl
                    col.SortMode = DataGridViewColumnSortMode.Automatic
                    .Columns.Add(col)
                Next
                ' Hidden columns are also left out of cmbItem further down, so they cannot be
                ' chosen as search fields.
                .Columns("ID").Visible = False
                .Columns("LogIndex").Visible = False
                .Columns("DoorNo").Visible = False

                .Columns("DateTime").HeaderText = "日期时间"
                .Columns("Department").HeaderText = "物业地址"
                .Columns("TerminalID").HeaderText = "控制器编号"
                .Columns("CardNo").HeaderText = "卡号"
                .Columns("InOutIndication").HeaderText = "进出方向"
                .Columns("EventAlarmCode").HeaderText = "事件描述"
                .Columns("VerificationSource").HeaderText = "验证方式"

                .Columns("Note").HeaderText = "备注"
                .Columns("Note").Visible = False


                Select Case DepType
                    Case 0
                        .Columns("UserID").HeaderText = "车辆编号"
                        .Columns("UserName").HeaderText = "车主姓名"
                    Case 1
                        .Columns("UserID").HeaderText = "人员编号"
                        .Columns("UserName").HeaderText = "姓名"
                End Select

                .Columns("DateTime").Width = 120
                .Columns("Department").Width = 200

                ' CapturedImage stays hidden but its cell value is still read by
                ' btnViewImage_Click. Note is likewise hidden and read there.
                .Columns("CapturedImage").Visible = False


                ' The context menu carries the item that shares btnViewImage_Click as its handler.
                .DataGridView1.ContextMenuStrip = ContextMenuStrip1
            End With


            Me.SplitContainer1.Panel1.Controls.Add(Me.MultiCtr)


            ' Builds a Key/Value table for cmbItem from the visible columns, with the column name
            ' as the key and the header text as the shown value. The loop keeps column order, so
            ' the items come out as UserID 0, CardNo 1, UserName 2, Department 3, EventAlarmCode
            ' 4, InOutIndication 5, VerificationSource 6.
            Dim Items As DataTable = New DataTable
            For Each lCol As String In {"Key", "Value"}
                Dim dcl As DataColumn = New DataColumn
                dcl.ColumnName = lCol
                dcl.DataType = GetType(String)
                Items.Columns.Add(dcl)
            Next
            For Each the_col As DataGridViewColumn In MultiCtr.Columns
                If the_col.Visible = True Then
                    Select Case the_col.Name
                        ' TerminalID and DateTime are skipped here because chkTerminal and chkDate
                        ' already filter on them.
                        Case "TerminalID", "DateTime"
                            'ignore
                            Continue For
                        Case Else
                            Dim dr As DataRow = Items.NewRow
                            dr.Item("Key") = the_col.Name
                            dr.Item("Value") = the_col.HeaderText
                            Items.Rows.Add(dr)
                    End Select
                End If
            Next
            With Me.cmbItem
                .DisplayMember = "Value"
                .ValueMember = "Key"
                .DataSource = Items
            End With

            Using tb As DataTable = Terminal.Copy
                For Each dr As DataRow In tb.Rows
                    ' Each entry has the form "TerminalID:Name". btnFind_Click cuts this text at
                    ' the first colon to recover the terminal ID.
                    cmbTerminal.Items.Add(dr.Item("TerminalID") & ":" & dr.Item("Name"))
                Next
            End Using

            With Me.cmbEventList
                ' The event list is placed over txtValue so that the two controls swap in the same
                ' spot when cmbItem_SelectedIndexChanged toggles their visibility.
                .Location = Me.txtValue.Location
                .ValueMember = "ID"
                .DisplayMember = "Note"
                .DataSource = SemacDefine.EventAlarmCodeIDStringTable

            End With

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click
        Try

            ' Every condition added below starts with " AND ". SqlWhere is therefore either empty
            ' or a chain of AND terms, and it is passed as a whole to LoadFirstPage.
            Dim SqlWhere As String = String.Empty

            If chkItem.Checked Then
                ' The text check applies only while txtValue is visible. When an event is chosen
                ' from cmbEventList, the text box is hidden and may be empty.
                If txtValue.Visible = True Then
                    If Not Verify.IsNotEmptyInTextBox(txtValue) Then
                        Exit Sub
                    End If
                End If
                Dim sVal As String = txtValue.Text.Trim
                ' Doubling single quotes keeps the typed value inside the quoted SQL literals
                ' built below.
                sVal = sVal.Replace("'", "''")
                Dim sKey As String = cmbItem.SelectedValue
                Select Case sKey
                    Case "UserID"
                        Dim nUserID As Long
                        ' UserID is compared as a number, so non-numeric input stops the search
                        ' with a message instead of building the condition.
                        If Not Long.TryParse(sVal, nUserID) Then
                            MessageBox.Show("编号必须为数字")
                            Exit Sub
                        End If
                        sVal = " AND Doorlog." + sKey + "=" + nUserID.ToString()
                    Case "CardNo"
                        ' CardNo and UserName use prefix matching; for example, "12" matches
                        ' "123".
                        sVal = " AND Doorlog." + sKey + " like N'" + sVal + "%'"
                    Case "Department"
                        ' Department is matched anywhere in the department name, through Persons
                        ' and DepartmentHouse, down to the UserIDs in the log.
                        sVal = " AND Doorlog.UserID IN(select UserID from Persons where Department IN(select Did from DepartmentHouse where Department like N'%" + sVal + "%'))"
                    Case "UserName"
                        sVal = " AND Doorlog.UserID IN(select UserID from Persons where UserName like N'" + sVal + "%')"
                    Case "EventAlarmCode"
                        ' This branch ignores the typed text and uses the ID value of the selected
                        ' event.
                        sVal = " AND Doorlog.EventID=" & Me.cmbEventList.SelectedValue
                    Case Else
                        ' Remaining items (InOutIndication, VerificationSource) use the bare
                        ' column name with prefix matching.
                        sVal = " AND " + sKey + " like N'" + sVal + "%'"
                End Select
                SqlWhere = sVal
            End If


            If chkDate.Checked Then
                SqlWhere += " AND Doorlog.DateTime>='" + DateTimeToSQLString(dtpFrom.Value, Tools.DateType.DateTime) + "' AND Doorlog.DateTime <='" + DateTimeToSQLString(dtpTo.Value, Tools.DateType.DateTime) + "'"
            End If

            ' SelectedIndex >= 0 ensures an entry from the list is chosen. For example, the text
            ' "3:Gate" yields " AND Doorlog.TerminalID=3".
            If Me.chkTerminal.Checked AndAlso Me.cmbTerminal.SelectedIndex >= 0 Then
                Dim str As String = Me.cmbTerminal.Text
                Dim index As Integer = str.IndexOf(":")
                str = str.Substring(0, index)
                SqlWhere += " AND Doorlog.TerminalID=" + str
            End If

            ' Every search reloads the grid starting from page 1.
            MultiCtr.LoadFirstPage(SqlWhere, 1)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub


    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Me.MultiCtr.Print(Me.Text)
    End Sub

    Private Sub btnExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExport.Click
        Me.MultiCtr.Export()
    End Sub

    Private Sub chkTerminal_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkTerminal.CheckedChanged
        Me.cmbTerminal.Enabled = Me.chkTerminal.Checked
    End Sub

    Private Sub chkItem_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkItem.CheckedChanged
        Me.cmbItem.Enabled = Me.chkItem.Checked
        Me.txtValue.Enabled = Me.chkItem.Checked
    End Sub

    Private Sub chkDate_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDate.CheckedChanged
        Me.dtpFrom.Enabled = Me.chkDate.Checked
        Me.dtpTo.Enabled = Me.dtpFrom.Enabled
    End Sub

    Private Sub cmbItem_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbItem.SelectedIndexChanged
        ' Index 4 is EventAlarmCode in the order cmbItem was filled in ini. If columns are added,
        ' removed or hidden before it, this number must change with them.
        Select Case cmbItem.SelectedIndex
            Case 4
                Me.txtValue.Visible = False
                Me.cmbEventList.Visible = True
            Case Else
                Me.txtValue.Visible = True
                Me.cmbEventList.Visible = False
        End Select
    End Sub

    Private Sub btnViewImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnViewImage.Click, 查看抓拍图片ToolStripMenuItem.Click
        ' Only the first selected row is examined.
        If MultiCtr.SelectedRows.Count <= 0 Then
            MessageBox.Show("请选择要查看的记录")
            Exit Sub
        End If
        Try
            With MultiCtr.SelectedRows(0)
                ' When there is no image, the Note text is shown if present, and otherwise a fixed
                ' message.
                If .Cells("CapturedImage").Value Is DBNull.Value Then
                    If .Cells("Note").Value Is DBNull.Value Then
                        MessageBox.Show("无抓拍图片")
                    Else
                        MessageBox.Show(.Cells("Note").Value.ToString)
                    End If
                Else
                    Viewer.ViewImage(.Cells("CapturedImage").Value, Me.btnViewImage.Text)
                End If
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

#Region "IForm 成员"

    Sub SetRight(ByVal Acc As Pool.AppAccession) Implements Pool.IForm.SetRight
        ' Only disables buttons and never re-enables them, so calling it again with wider rights
        ' has no effect on buttons already disabled.
        If Acc.Export = False Then
            Me.btnExport.Enabled = False
        End If
        If Acc.Print = False Then
            Me.btnPrint.Enabled = False
        End If
    End Sub

#End Region
End Class
