' Lists car records (type 3) or person records (type 4) in a paged grid and filters them by a
' chosen column or a yes/no flag. It then uploads the selected records as user registrations to
' each terminal that has a channel. The constructor fixes the type, and ini builds the grid around
' a page loader picked by that type and fills the search-field combo from the grid's visible
' columns. Loading the form runs the first search, and selecting a row shows that user's doors in
' the detail grid. Upload queues lift-group setup for SemacS3 terminals until one upload
' completes, then one register request per selected user per terminal, and runs them all in one
' executor dialog.
Imports Pool
Imports Suprema
Imports SemacV14
Public Class frm_OwnerBatchUpload
    Inherits Form
    Implements Pool.IForm

    ''' <summary>
    ''' Paged grid built in ini with a page loader chosen by DepType. WithEvents is what wires up
    ''' the SelectionChanged handler below.
    ''' </summary>
    Private WithEvents MultiCtr As MultiPageDatagridviewControl = Nothing
    ''' <summary>
    ''' Set once in the constructor. Only 3 or 4 survive, because any other value throws before ini
    ''' runs. It drives the loader, the title, the column visibility and the detail lookup.
    ''' </summary>
    Dim DepType As Integer = 0
    Public Sub New(ByVal Dep As Integer)

        InitializeComponent()
        dgvDetail.AutoGenerateColumns = False
        ' Collapsed by default and reopened by both accepted types. SelectionChanged skips its
        ' database lookup while this panel is collapsed.
        SplitContainer1.Panel2Collapsed = True

        DepType = Dep
        Select Case DepType
            Case 3
                Me.Text = "车辆批量上传"
                SplitContainer1.Panel2Collapsed = False
            Case 4
                Me.Text = "人员批量上传"
                SplitContainer1.Panel2Collapsed = False
            Case Else
                ' Throwing here, before ini, means no grid or loader is ever built for an unknown
                ' type.
                Throw New Exception("未知类型")
        End Select

        ' ini must run after DepType is assigned, since it reads DepType to pick the loader and
        ' the visible columns.
        ini()
        With cmbIs
            ' The item order is part of the filter logic: btnFind maps SelectedIndex 0 to 3 onto
            ' CheckExpire, CardState, IsOwner and IsRenter. Reordering or adding items needs the
            ' same change there.
            .Items.Add("是否检查过期")
            .Items.Add("是否启用")
            .Items.Add("是否业主")
            .Items.Add("是否租户")
            .SelectedIndex = 0
        End With

    End Sub
    Private Sub frmReportBasic_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Runs a search with whatever the filter controls hold, so the grid shows its first page
        ' when the form opens.
        btnFind_Click(sender, e)
    End Sub
    Private Sub ini()
        Select Case DepType
            Case 3
                ' The loader is passed as a delegate. The grid calls it for each page, using the
                ' filter handed to LoadFirstPage.
                MultiCtr = New MultiPageDatagridviewControl(AddressOf DBStore.LoadAllCarPage)
            Case 4
                MultiCtr = New MultiPageDatagridviewControl(AddressOf DBStore.LoadAllOwnerPage)

        End Select
        With MultiCtr

            .Dock = DockStyle.Fill
            .AutoGenerateColumns = False
            ' Each name serves as the column name, the bound property and a key elsewhere. The
            ' upload reads cells by these names, and search keys taken from them are written
            ' straight into the SQL filter, so renaming one breaks both.
            For Each mc In {"ID", "UserID", "UserName", "CardNo", "CheckExpire",
                            "CardExpireFrom", "CardExpireDate", "CardState", "LiftGroup", "SexString",
                            "Department", "Email", "CredentialNo", "BirthDate", "Nation", "BirthPlace",
                            "PersonalPhone", "FamilyPhone", "IsOwner", "IsRenter", "CarNo", "CarStyle", "CarColor", "CarPlaceNo", "Note",
                            "AddDate", "Operator"}
                Dim dc As DataGridViewColumn
                Select Case mc
                    ' These four flag columns show as checkboxes. They are also left out of the
                    ' search-field combo, because cmbIs filters them.
                    Case "CheckExpire", "CardState", "IsOwner", "IsRenter"
                        dc = New DataGridViewColumn(New DataGridViewCheckBoxCell)
                        dc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                    Case Else
                        dc = New DataGridViewColumn(New DataGridViewTextBoxCell)

                End Select
                dc.DataPropertyName = mc
                dc.Name = mc
                dc.SortMode = DataGridViewColumnSortMode.Automatic
                .Columns.Add(dc)
            Next
            .Columns("ID").Visible = False
            .Columns("UserID").Width = 60
            .Columns("UserID").HeaderText = "编号"
            .Columns("Department").HeaderText = "物业地址"
            .Columns("UserName").HeaderText = "姓名"
            .Columns("CardNo").HeaderText = "卡号"
            .Columns("CheckExpire").HeaderText = "是否检查过期"
            .Columns("FamilyPhone").HeaderText = "家庭电话"
            .Columns("Email").HeaderText = "电子邮件"
            .Columns("CardExpireFrom").HeaderText = "有效期起始"
            .Columns("CardExpireDate").HeaderText = "有效期截止"
            .Columns("CardState").HeaderText = "是否启用"
            .Columns("LiftGroup").HeaderText = "电梯群组"
            .Columns("SexString").HeaderText = "性别"
            .Columns("CredentialNo").HeaderText = "证件号码"
            .Columns("BirthDate").HeaderText = "出生日期"
            .Columns("Nation").HeaderText = "民族"
            .Columns("BirthPlace").HeaderText = "籍贯"
            .Columns("PersonalPhone").HeaderText = "手机"
            .Columns("IsOwner").HeaderText = "是否业主"
            .Columns("IsRenter").HeaderText = "是否租户"
            .Columns("Note").HeaderText = "备注"
            .Columns("AddDate").HeaderText = "开户时间"
            .Columns("Operator").HeaderText = "操作员"
            .Columns("AddDate").Width = 120
            ' Hidden but still bound, so btnUpload can still read each row's LiftGroup value.
            .Columns("LiftGroup").Visible = False
            .Columns("CardExpireFrom").DefaultCellStyle.Format = "d"
            .Columns("CardExpireDate").DefaultCellStyle.Format = "d"

            ' Only the car type (3) titles the car columns. For the person type they are hidden,
            ' which also keeps them out of the search combo.
            Select Case DepType
                Case 1, 3
                    .Columns("CarNo").HeaderText = "车牌号"
                    .Columns("CarStyle").HeaderText = "车型"
                    .Columns("CarColor").HeaderText = "车身颜色"
                    .Columns("CarPlaceNo").HeaderText = "停车位"
                    .Columns("PersonalPhone").HeaderText = "车主电话"
                Case Else
                    .Columns("CarNo").Visible = False
                    .Columns("CarStyle").Visible = False
                    .Columns("CarColor").Visible = False
                    .Columns("CarPlaceNo").Visible = False

            End Select
            ' The car type hides the personal-detail and owner/renter columns. Hidden columns are
            ' not offered as search fields either.
            Select Case DepType
                Case 3
                    .Columns("SexString").Visible = False
                    .Columns("Email").Visible = False
                    .Columns("LiftGroup").Visible = False
                    .Columns("Nation").Visible = False
                    .Columns("CredentialNo").Visible = False
                    .Columns("BirthDate").Visible = False
                    .Columns("FamilyPhone").Visible = False
                    .Columns("BirthPlace").Visible = False
                    .Columns("IsOwner").Visible = False
                    .Columns("IsRenter").Visible = False
            End Select
            .Columns("Department").Width = 200

        End With

        SplitContainer1.Panel1.Controls.Add(MultiCtr)
        ' Key/value table for cmbItem. Key is the column name used in the SQL filter, and Value is
        ' the header text the user sees.
        Dim Dt1 As New DataTable
        For Each mc In {"Key", "Value"}
            Dim dtc1 As New DataColumn
            dtc1.ColumnName = mc
            dtc1.DataType = GetType(String)
            Dt1.Columns.Add(dtc1)
        Next
        ' Runs after every visibility setting above, so only visible, non-checkbox columns become
        ' searchable, in grid column order.
        For Each dc In MultiCtr.Columns
            If DirectCast(dc, DataGridViewColumn).Visible Then
                Dim dr As DataRow
                Select Case DirectCast(dc, DataGridViewColumn).Name
                    Case "CheckExpire", "CardState", "IsOwner", "IsRenter"
                    Case Else
                        dr = Dt1.NewRow
                        dr("Key") = DirectCast(dc, DataGridViewColumn).Name
                        dr("Value") = DirectCast(dc, DataGridViewColumn).HeaderText
                        Dt1.Rows.Add(dr)
                End Select
            End If
        Next
        With cmbItem
            .DisplayMember = "Value"
            .ValueMember = "Key"
            .DataSource = Dt1
        End With

    End Sub


    Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click
        Try
            ' The filter is a chain of fragments that each begin with " AND ", so they concatenate
            ' in any order. It stays empty when neither checkbox is ticked.
            Dim Filter As String = String.Empty
            If chkItem.Checked Then
                ' If the value box fails this check, the search is abandoned and the grid keeps
                ' its current page.
                If Not Verify.IsNotEmptyInTextBox(txtValue) Then Exit Sub
                Dim szTmp As String = txtValue.Text.Trim
                Select Case cmbItem.SelectedValue
                    Case "HSize"
                        ' Numeric comparison. CDbl throws on non-numeric text, which the Catch
                        ' below reports. The invariant culture writes the number with a dot
                        ' decimal separator whatever the locale.
                        szTmp = " AND " & cmbItem.SelectedValue & "=" & CDbl(szTmp).ToString(Globalization.CultureInfo.InvariantCulture)
                    Case "Department"
                        ' Matches the text anywhere inside the house address through a subquery,
                        ' with quotes doubled. For example, A'1 becomes like N'%A''1%'.
                        szTmp = " AND Persons.Department IN(select Did from DepartmentHouse where Department like N'%" & szTmp.Replace("'", "''") & "%')"

                    Case Else
                        ' Prefix match on the chosen column. Choosing UserName with text Li gives
                        ' " AND UserName like N'Li%'".
                        szTmp = " AND " & cmbItem.SelectedValue & " like N'" & szTmp.Replace("'", "''") & "%'"
                End Select
                Filter = szTmp
            End If
            If chkIs.Checked Then
                Dim FieldName As String = String.Empty
                Select Case cmbIs.SelectedIndex
                    Case 0
                        FieldName = "CheckExpire"
                    Case 1
                        FieldName = "CardState"
                    Case 2
                        FieldName = "IsOwner"
                    Case 3
                        FieldName = "IsRenter"
                End Select
                ' Appended after any column filter. For example, index 2 with Yes checked adds "
                ' AND IsOwner=1", and with No checked adds " AND IsOwner=0".
                Filter &= " AND " & FieldName & "=" & IIf(radYes.Checked, 1, 0)
            End If
            ' Reloads from the first page so the paging starts over under the new filter.
            MultiCtr.LoadFirstPage(Filter, Nothing)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        MultiCtr.Print(Text)
    End Sub

    Private Sub btnExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExport.Click
        MultiCtr.Export()
    End Sub
    Private Sub MultiCtr_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MultiCtr.SelectionChanged
        ' With no detail panel shown there is nothing to fill, so the door query is skipped.
        If SplitContainer1.Panel2Collapsed Then Exit Sub
        Try
            If MultiCtr.SelectedRows.Count = 0 Then
                dgvDetail.DataSource = Nothing
            Else
                ' DoEvents lets pending window messages, and any handlers they trigger, run before
                ' the lookup reads the selected row.
                Application.DoEvents()
                ' Converts the cell value to ULong. An empty or non-numeric cell throws, and the
                ' Catch reports it.
                Dim UserID As ULong = MultiCtr.SelectedRows(0).Cells("UserID").Value
                Select Case DepType
                    Case 3, 4
                        dgvDetail.DataSource = DBStore.GetAccessibleDoorTableByUserID(UserID)
                End Select
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub


    Private Sub chkItem_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkItem.CheckedChanged
        ' The column filter's inputs are usable only while its checkbox is ticked. btnFind
        ' likewise ignores them otherwise.
        cmbItem.Enabled = chkItem.Checked
        txtValue.Enabled = chkItem.Checked
    End Sub

    Private Sub chkIs_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkIs.CheckedChanged
        cmbIs.Enabled = chkIs.Checked

        radNo.Enabled = chkIs.Checked
        radYes.Enabled = chkIs.Checked
    End Sub


    Private Sub btnUpload_Click(sender As Object, e As EventArgs) Handles btnUpload.Click
        ' Nothing is queued or executed without a selection.
        If MultiCtr.SelectedRows.Count <= 0 Then
            MessageBox.Show("请选择要上传的记录")
            Exit Sub
        End If
        Try
            Dim ExeArgz As New List(Of Service.ExecuteArgz)


            ' Copy of the terminal table, walked twice below. Both loops skip any row whose
            ' ChannelID is empty.
            Dim Tmp = Terminal.Copy
            ' Lift-group setup is queued only until one upload completes. The flag belongs to this
            ' form instance, so a new form queues the setup again.
            If Not IsLiftUploaded Then
                Dim dtFloorAccession = DBStore.LoadFloorAccession
                For Each R As DataRow In Tmp.Rows
                    Dim Key As String = R.Item("ChannelID")
                    If String.IsNullOrEmpty(Key) Then Continue For
                    Dim TerminalID As Integer = R.Item("TerminalID")
                    Select Case Terminal.GetModelType(TerminalID)
                        Case Para.ModelType.SemacS3
                            Dim AddGroupRequest As SemacV14.Request.AddGroupRequest
                            For rowindex = 0 To dtFloorAccession.Rows.Count - 1
                                Dim GroupID As Integer = dtFloorAccession.Rows(rowindex).Item("GroupID")
                                ' Group IDs of 1 or lower are skipped entirely.
                                If GroupID > 1 Then
                                    ' Ten bytes: GroupID first, then eight bytes set to 1, then
                                    ' &HFF last. For GroupID 5 that is {5,1,1,1,1,1,1,1,1,&HFF}. A
                                    ' GroupID above 255 throws an overflow on conversion to Byte,
                                    ' which aborts the whole upload.
                                    Dim InputByteData(9) As Byte
                                    InputByteData(0) = GroupID
                                    For i = 1 To 8
                                        InputByteData(i) = 1

                                    Next
                                    InputByteData(9) = &HFF
                                    Dim InputByteDataArray As New List(Of Byte())
                                    InputByteDataArray.Add(InputByteData)
                                    AddGroupRequest = New SemacV14.Request.AddGroupRequest(TerminalID, InputByteDataArray)

                                    Dim ExeArg1 As New SemacV14.Service.ExecuteArgz(Key, AddGroupRequest)
                                    ExeArgz.Add(ExeArg1)

                                    Dim FloorData = dtFloorAccession.Rows(rowindex).Item("FloorData")
                                    ' Floor data is optional. Without it only the add-group
                                    ' request is queued for that group.
                                    If FloorData IsNot DBNull.Value Then

                                        Dim SetGroupFloorRequest = New SemacV14.Request.SetAccessibleFloorForSpecifiedGroupRequest(TerminalID, CType(FloorData, Byte()), GroupID)
                                        Dim ExeArg2 As New SemacV14.Service.ExecuteArgz(Key, SetGroupFloorRequest)
                                        ExeArgz.Add(ExeArg2)

                                    End If
                                End If
                            Next
                    End Select

                Next
            End If


            ' Because these requests are added after the group setup, every group request comes
            ' before any user request in the queue.
            For Each Row As DataGridViewRow In MultiCtr.SelectedRows
                Dim UserID As UInteger = Row.Cells("UserID").Value
                ' Door access is fetched once per user and reused for every terminal.
                Dim dicAcc = GetAcc(UserID)
                Dim LiftGroup As Integer = Row.Cells("LiftGroup").Value
                For rowindex = 0 To Tmp.Rows.Count - 1
                    Dim TerminalID As Integer = Tmp.Rows(rowindex).Item("TerminalID")
                    Dim Key As String = Tmp.Rows(rowindex).Item("ChannelID")
                    If String.IsNullOrEmpty(Key) Then Continue For
                    Select Case Terminal.GetModelType(TerminalID)
                        ' On SemacS3 terminals, Group01 carries the user's lift group number only
                        ' when the user has at least one door on that terminal. Otherwise all four
                        ' groups stay 0.
                        Case Para.ModelType.SemacS3
                            Dim Request As New SemacV14.Request.RegisterModifyUserDataRequest(TerminalID)
                            With Row
                                Request.UserID = .Cells("UserID").Value
                                Request.CardNo = .Cells("CardNo").Value
                                Request.UserName = .Cells("UserName").Value
                                Request.CheckExpire = .Cells("CheckExpire").Value
                                Request.ExpiredFrom = .Cells("CardExpireFrom").Value
                                Request.ExpiredTo = .Cells("CardExpireDate").Value
                                ' Enabled only when CardState equals exactly 1. Any other value
                                ' disables the user.
                                Request.EnabledStatus = IIf(.Cells("CardState").Value = 1, True, False)
                                Request.UserType = SemacV14.Define.UserType.NormalUser
                                Request.BypassTimeZoneLevel = SemacV14.Define.BypassTimeZoneLevel.BypassTimeZone
                                Request.Group01 = 0
                                Request.Group02 = 0
                                Request.Group03 = 0
                                Request.Group04 = 0
                                If dicAcc.ContainsKey(TerminalID) Then
                                    Request.Group01 = LiftGroup
                                End If

                                Dim ExeArg As New SemacV14.Service.ExecuteArgz(Key, Request)
                                ExeArgz.Add(ExeArg)

                            End With
                        ' For other models, door indexes 1 to 4 on this terminal become the
                        ' Group01 to Group04 flags. Indexes {1,3} give Group01=1 and Group03=1,
                        ' with the other two left at 0. Indexes above 4 are ignored.
                        Case Else
                            Dim Request As New SemacV14.Request.RegisterModifyUserDataRequest(TerminalID)
                            With Row
                                Request.UserID = .Cells("UserID").Value
                                Request.CardNo = .Cells("CardNo").Value
                                Request.UserName = .Cells("UserName").Value
                                Request.CheckExpire = .Cells("CheckExpire").Value
                                Request.ExpiredFrom = .Cells("CardExpireFrom").Value
                                Request.ExpiredTo = .Cells("CardExpireDate").Value
                                Request.EnabledStatus = IIf(.Cells("CardState").Value = 1, True, False)
                                Request.UserType = SemacV14.Define.UserType.NormalUser
                                Request.BypassTimeZoneLevel = SemacV14.Define.BypassTimeZoneLevel.BypassTimeZone
                                Request.Group01 = 0
                                Request.Group02 = 0
                                Request.Group03 = 0
                                Request.Group04 = 0
                                If dicAcc.ContainsKey(TerminalID) Then
                                    For i = 1 To 4
                                        If dicAcc(TerminalID).Contains(i) Then
                                            Select Case i
                                                Case 1
                                                    Request.Group01 = 1
                                                Case 2
                                                    Request.Group02 = 1
                                                Case 3
                                                    Request.Group03 = 1
                                                Case 4
                                                    Request.Group04 = 1
                                            End Select

                                        End If
                                    Next
                                End If


                                Dim ExeArg As New SemacV14.Service.ExecuteArgz(Key, Request)
                                ExeArgz.Add(ExeArg)

                            End With

                    End Select

                Next
            Next
            ' Every queued request runs in one modal executor form, which is disposed when it
            ' closes.
            Using P As Form = Executor.CreateForm(ExeArgz, Nothing, "")
                P.ShowDialog()
            End Using
            ' Reached only if no exception occurred earlier, so a failed upload leaves the
            ' lift-group setup to be queued again next time.
            IsLiftUploaded = True
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try


    End Sub
    Private IsLiftUploaded As Boolean = False
    ''' <summary>
    ''' Maps TerminalID to the user's door indexes on that terminal. Because of the left join, a
    ''' door with no Door row gives a null TerminalID, and that row is skipped.
    ''' </summary>
    Function GetAcc(UserID As UInteger) As Dictionary(Of Integer, List(Of Integer))
        Dim dic As New Dictionary(Of Integer, List(Of Integer))
        ' UserID is a UInteger, so the text appended to the query can only be digits.
        Using Dt = DBCommon.GetDatatable("select PersonDoorAccession.UserID,PersonDoorAccession.DoorID,TerminalID,DoorIndex from PersonDoorAccession left join Door On Door.DoorID=PersonDoorAccession.DoorID  where UserID =" & UserID.ToString)
            For Each R As DataRow In Dt.Rows
                If R("TerminalID") Is DBNull.Value Then Continue For
                Dim TerminalID As Integer = R("TerminalID")
                Dim DoorIndex As Integer = R("DoorIndex")
                If Not dic.ContainsKey(TerminalID) Then
                    dic.Add(TerminalID, New List(Of Integer))
                End If
                ' Duplicate door indexes are appended as they come, which does not change the
                ' Contains checks in the upload. A user with no rows gets an empty dictionary, so
                ' every group flag stays 0.
                dic(TerminalID).Add(DoorIndex)
            Next
        End Using
        Return dic
    End Function

    ''' <summary>
    ''' Only ever disables buttons. A later call with wider rights does not turn them back on.
    ''' </summary>
    Public Sub SetRight(ByVal Acc As AppAccession) Implements IForm.SetRight
        If Not Acc.Export Then btnExport.Enabled = False
        If Not Acc.Print Then btnPrint.Enabled = False
        If Not Acc.OperateTerminal Then btnUpload.Enabled = False
    End Sub

End Class
