' Lists persons page by page in a paged grid and shows, in a side panel, the floor data stored for
' the selected row. The constructor builds the floor panel and the paged grid, with
' DBStore.LoadOwnerPage as the paging callback. Then ini defines the columns, and only after that
' is the inner grid cached in DataGridView1. On load, the parameterless LoadData fetches the first
' page once and later reloads the current page, keeping sort and selection; the string overload
' always restarts at the first page. Selecting a row reads its floor data through
' DBStore.GetPersonFloorData, the modify button hands the selected rows to a batch-edit dialog,
' and SetRight gates the form and the modify button by the granted rights.
Imports Pool

Public Class frm_PersonLift
    Implements Pool.IForm

#Region "变量"

    ''' <summary>
    ''' Declared WithEvents so that its CellDoubleClick and SelectionChanged handlers below are
    ''' wired.
    ''' </summary>
    Private WithEvents MultiPageDatagridviewControl1 As Pool.MultiPageDatagridviewControl = Nothing
    ''' <summary>
    ''' Inner grid of the paged control, assigned only after ini; LoadData reads and restores its
    ''' sort and selection.
    ''' </summary>
    Private WithEvents DataGridView1 As DataGridView = Nothing
    ''' <summary>
    ''' Chooses between LoadFirstPage on the first parameterless LoadData and ReloadCurrentPage
    ''' afterwards, so a refresh keeps the user on the same page.
    ''' </summary>
    Private IsFirstPageLoaded As Boolean = False
    Private DetailCtr As FloorListControl = Nothing

#End Region

#Region "事件"

    Public Sub New()
        ' 此调用是设计器所必需的。
        InitializeComponent()
        ' 在 InitializeComponent() 调用之后添加任何初始化。
        Try

            ' Docked into Panel1; it is filled by SetValueForRead when the selection changes and
            ' emptied by Clear when nothing is selected.
            DetailCtr = New FloorListControl(True, FloorListControl.FType.Mifare)
            DetailCtr.Dock = DockStyle.Fill
            Panel1.Controls.Add(DetailCtr)

            ' The paged control calls DBStore.LoadOwnerPage whenever it needs a page of rows.
            Dim doPagingProc As New Pool.MultiPageDatagridviewControl.DoPagingHandler(AddressOf DBStore.LoadOwnerPage)
            MultiPageDatagridviewControl1 = New Pool.MultiPageDatagridviewControl(doPagingProc)
            MultiPageDatagridviewControl1.Dock = DockStyle.Fill
            Me.SplitContainer1.Panel1.Controls.Add(MultiPageDatagridviewControl1)

            ' ini adds columns to the paged control, so it must run after the control exists and
            ' before any data is bound.
            ini()
            DataGridView1 = MultiPageDatagridviewControl1.DataGridView1
            DataGridView1.ShowCellToolTips = False
        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    Private Sub frm_Person_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
    End Sub


    Private Sub frm_Person_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LoadConfig()
        ' Lets the form paint before the data query runs.
        Application.DoEvents()
        LoadData()
    End Sub


#End Region

#Region "方法"

    Public Sub ini()
        ' Only the columns added below appear, and each binds to the data field with the same
        ' name.
        Me.MultiPageDatagridviewControl1.AutoGenerateColumns = False

        Dim clm As System.Windows.Forms.DataGridViewColumn = Nothing
        For Each Name As String In {"ID",
                                     "UserID",
                                      "EmployeeID",
                                     "CardNo",
                                     "UserName",
                                     "Department",
                                     "CardState",
                                     "CheckExpire",
                                     "CardExpireFrom",
                                     "CardExpireDate",
                                     "PersonalPassword"}

            clm = New DataGridViewColumn(New DataGridViewTextBoxCell)
            clm.Name = Name
            clm.DataPropertyName = Name
            clm.SortMode = DataGridViewColumnSortMode.Automatic
            MultiPageDatagridviewControl1.Columns.Add(clm)

        Next

        ' Hidden columns still hold values that the modify handler reads from the selected row.
        MultiPageDatagridviewControl1.Columns("ID").Visible = False
        MultiPageDatagridviewControl1.Columns("EmployeeID").Visible = False
        MultiPageDatagridviewControl1.Columns("Department").MinimumWidth = 120
        MultiPageDatagridviewControl1.Columns("Department").AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill

        With MultiPageDatagridviewControl1
            .Columns("UserID").HeaderText = "用户编号"
            .Columns("CardNo").HeaderText = "卡号"
            .Columns("UserName").HeaderText = "姓名"
            .Columns("Department").HeaderText = "物业地址"
            .Columns("CardState").Visible = False
            .Columns("CheckExpire").Visible = False
            .Columns("CardExpireFrom").Visible = False
            .Columns("CardExpireDate").Visible = False
            .Columns("PersonalPassword").Visible = False

        End With

    End Sub

    Public Sub LoadConfig()

    End Sub


    Public Sub LoadData()

        '记录选择的行号
        Dim RowsIndex As New List(Of Integer)

        '保存当前排序状态
        Dim SN As Integer
        Dim Sd As SortOrder
        ' -1 marks that no column was sorted, so the sort step is skipped.
        SN = -1
        If Not IsNothing(DataGridView1.SortedColumn) Then
            SN = DataGridView1.SortedColumn.Index
        End If
        Sd = DataGridView1.SortOrder

        '保存当前选中的行号
        For i As Integer = 0 To DataGridView1.SelectedRows.Count - 1
            RowsIndex.Add(DataGridView1.SelectedRows(i).Index)
        Next i

        ' Unbinding first means the sort and selection restored below apply to the freshly loaded
        ' rows.
        DataGridView1.DataSource = Nothing

        Try
            Application.DoEvents()
            If IsFirstPageLoaded Then
                MultiPageDatagridviewControl1.ReloadCurrentPage()
            Else
                MultiPageDatagridviewControl1.LoadFirstPage()
                IsFirstPageLoaded = True
            End If

            Try
                ' A None order restores nothing, and failures here are swallowed so that the data
                ' still shows.
                If SN <> -1 Then
                    Select Case Sd
                        Case SortOrder.None
                        Case SortOrder.Ascending
                            DataGridView1.Sort(DataGridView1.Columns(SN), System.ComponentModel.ListSortDirection.Ascending)
                        Case SortOrder.Descending
                            DataGridView1.Sort(DataGridView1.Columns(SN), System.ComponentModel.ListSortDirection.Descending)
                    End Select
                End If
            Catch ex As Exception

            End Try

            Try
                If DataGridView1.RowCount > 0 Then
                    ' Selection is restored by row index, not by record, so another record may now
                    ' sit at that index. Indices beyond the new RowCount are skipped: for example,
                    ' saved rows 3 and 7 on a page of 5 rows leave only row 3 selected.
                    DataGridView1.Rows(0).Selected = False
                    'Restore Selection
                    For Each i As Integer In RowsIndex
                        If DataGridView1.RowCount > i Then
                            DataGridView1.Rows(i).Selected = True
                        End If

                    Next i
                    If DataGridView1.SelectedRows.Count > 0 Then
                        ' The current cell must be a visible cell, so this picks the first visible
                        ' one; with the columns from ini, ID is hidden, so it lands on UserID.
                        For i As Integer = 0 To DataGridView1.ColumnCount - 1
                            If DataGridView1.SelectedRows(0).Cells(i).Visible Then
                                DataGridView1.CurrentCell = DataGridView1.SelectedRows(0).Cells(i)
                                Exit For
                            End If
                        Next i
                    End If
                End If
            Catch ex As Exception

            End Try
        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text & "(LoadData)", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Saves no sort or selection, always loads the first page with FindStr, and leaves
    ''' IsFirstPageLoaded unchanged.
    ''' </summary>
    Public Sub LoadData(ByVal FindStr As String)
        DataGridView1.DataSource = Nothing
        Try
            Application.DoEvents()
            MultiPageDatagridviewControl1.LoadFirstPage(FindStr)
        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

#End Region

#Region "窗体 控件事件"

    Private Sub btn_Refresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Refresh.Click
        ' Refresh goes through the string overload, so it restarts at the first page instead of
        ' reloading the current one.
        LoadData(String.Empty)
    End Sub

    Private Sub btn_ModifyBatch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Modify.Click
        If Not IsRowsSelected(DataGridView1) Then Exit Sub
        Try
            ' The table carries UserID and UserName for every selected row, but the FloorAccession
            ' and the floor data come only from the first selected row.
            Dim source As DataTable = New DataTable
            Dim purview As Pool.Mifare.FloorAccession
            Dim Data As Byte()
            For Each cName As String In {"UserID", "UserName"}
                Dim dc As New DataColumn
                dc.ColumnName = cName
                dc.DataType = GetType(String)
                source.Columns.Add(dc)
            Next

            For Each row As DataGridViewRow In DataGridView1.SelectedRows
                Dim dr As DataRow = source.NewRow
                dr("UserID") = row.Cells("UserID").Value
                dr("UserName") = row.Cells("UserName").Value
                source.Rows.Add(dr)
            Next
            purview = New Mifare.FloorAccession
            With DataGridView1.SelectedRows.Item(0)
                purview.UserID = .Cells("UserID").Value
                purview.CardNo = .Cells("CardNo").Value
                purview.CheckExpire = .Cells("CheckExpire").Value
                ' The expiry dates are copied only when present; otherwise the FloorAccession
                ' keeps its own values.
                If .Cells("CardExpireDate").Value IsNot DBNull.Value Then
                    purview.CardExpireDate = .Cells("CardExpireDate").Value
                End If
                If .Cells("CardExpireFrom").Value IsNot DBNull.Value Then
                    purview.CardExpireFrom = .Cells("CardExpireFrom").Value
                End If

                purview.CardState = .Cells("CardState").Value
                purview.PersonalPassword = .Cells("PersonalPassword").Value
            End With
            Using frmdo As New frm_PersonLift_BatchModify(source, purview)

                Data = DBStore.GetPersonFloorData(DataGridView1.SelectedRows(0).Cells("UserID").Value)
                frmdo.SetValue(Data)
                If frmdo.ShowDialog = Windows.Forms.DialogResult.OK Then
                    ' After OK, the selection handler is rerun to refresh the floor panel; the
                    ' grid rows themselves are not reloaded.
                    MultiPageDatagridviewControl1_SelectionChanged(Nothing, Nothing)
                End If
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub btn_Find_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Find.Click
        ' The delegate type decides which LoadData overload is bound.
        Dim dofindproc As New frmFind.DoFindHandler(AddressOf LoadData)
        Dim Frm As New frmFind(dofindproc, "Persons")
        Dim Source As New DataTable
        Source.Columns.Add("Name")
        Source.Columns.Add("Value")
        For Each clm As DataGridViewColumn In DataGridView1.Columns
            Select Case clm.DataPropertyName
                ' Only columns with these data names become search fields; "Note" is not among the
                ' columns built in ini, so it adds no row.
                Case "UserID", "CardNo", "Department", "UserName", "Note"
                    Dim Row As DataRow = Source.NewRow
                    Row("Name") = clm.HeaderText
                    Row("Value") = clm.DataPropertyName
                    Source.Rows.Add(Row)
            End Select

        Next
        Frm.DataSource = Source
        ' Shown modeless, so the list stays usable while the find window is open.
        Frm.Show()
    End Sub

    ''' <summary>
    ''' Handling DataError with an empty body suppresses the grid's default error dialog for bad
    ''' cell values.
    ''' </summary>
    Private Sub DataGridView1_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles DataGridView1.DataError
    End Sub

    Private Sub MultiPageDatagridviewControl1_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles MultiPageDatagridviewControl1.CellDoubleClick
        ' Double-clicking opens modify only while the button is enabled, so SetRight gates this
        ' path too.
        If MultiPageDatagridviewControl1.SelectedRows.Count > 0 AndAlso btn_Modify.Enabled Then
            btn_ModifyBatch_Click(Nothing, Nothing)
        End If
    End Sub

    Private Sub MultiPageDatagridviewControl1_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MultiPageDatagridviewControl1.SelectionChanged
        ' With nothing selected, the panel is cleared; otherwise it shows the floor data of the
        ' first selected row's UserID.
        If MultiPageDatagridviewControl1.SelectedRows.Count <= 0 Then
            DetailCtr.Clear()
            Exit Sub
        End If
        Dim Data As Byte()
        Data = DBStore.GetPersonFloorData(MultiPageDatagridviewControl1.SelectedRows(0).Cells("UserID").Value)
        DetailCtr.SetValueForRead(Data)
    End Sub

    Public Sub SetRight(Smc As AppAccession) Implements IForm.SetRight
        ' Without read rights the whole form is disabled, and the remaining checks are skipped.
        If Smc.Read = False Then
            Me.Enabled = False
            Exit Sub
        End If
        ' Modify stays enabled only when both WriteDatabase and OperateTerminal are granted; the
        ' Print and Export branches change nothing.
        If Smc.WriteDatabase = False Then
            btn_Modify.Enabled = False
        End If

        If Smc.OperateTerminal = False Then
            btn_Modify.Enabled = False

        End If

        If Smc.Print Then

        End If

        If Smc.Export Then

        End If
    End Sub
#End Region

End Class
