''' <summary>
''' A lookup dialog that searches houses or companies by a chosen column and returns the ID of the
''' picked row. The constructor sets which grid columns show for the given department type, then
''' turns the visible columns into the search-field list. Find builds a SQL condition from that
''' field and the typed text, then loads every match through DBStore. OK, or a double-click, stores
''' the first selected row's ID and closes with DialogResult.OK, after which callers read
''' SelectedHouseID.
''' </summary>
Public Class frmFindHouse

    Sub New(ByVal T As Para.TypeOfDepartment)

        ' 此调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。
        DataGridView1.AutoGenerateColumns = False
        ' This replaces the Owner default from the field initializer, and the rest of the
        ' constructor and btnFind depend on it.
        DepType = T

        Dim dt As DataTable

        ' Owner hides the company detail columns, and Company only relabels the house columns.
        Select Case DepType
            Case Para.TypeOfDepartment.Owner
                With Me.DataGridView1
                    .Columns("FullName").Visible = False
                    .Columns("ShortName").Visible = False
                    .Columns("Products").Visible = False
                    .Columns("BossName").Visible = False
                    .Columns("BossPhone").Visible = False
                    .Columns("Note").Visible = False
                End With
            Case Para.TypeOfDepartment.Company
                With Me.DataGridView1
                    .Columns("HNo").HeaderText = "商铺号"
                    .Columns("HSize").HeaderText = "面积"
                    .Columns("OwnerName").HeaderText = "业主姓名"
                End With
        End Select

        '构建下拉选择的数据集
        dt = New DataTable
        For Each s As String In New String() {"Key", "Value"}
            Dim dc As New DataColumn
            dc.ColumnName = s
            dc.DataType = GetType(String)
            dt.Columns.Add(dc)
        Next
        ' This runs after the Select Case, so hidden columns never become search choices.
        For Each dgc As DataGridViewColumn In DataGridView1.Columns
            If dgc.Visible Then
                Dim dr As DataRow = dt.NewRow
                dr("Key") = dgc.Name
                dr("Value") = dgc.HeaderText
                dt.Rows.Add(dr)
            End If
        Next

        ' Key holds the grid column name, which btnFind puts straight into SQL, so column names
        ' must match database fields.
        With Me.cmbBox
            .DisplayMember = "Value"
            .ValueMember = "Key"
            .DataSource = dt
        End With


    End Sub

    Private Sub frmFindOwner_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Resetting to 0 means SelectedHouseID stays 0 unless OK picks a row.
        _HouseID = 0
    End Sub

    Private Sub cmbBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbBox.SelectedIndexChanged
        '选择后，将光标定位到搜索文本框
        txtValue.Focus()
        txtValue.SelectAll()
    End Sub

    Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click
        Dim where As String
        If Pool.Verify.IsNotEmptyInTextBox(txtValue) Then
            Try

                ' Doubling single quotes keeps the text inside the N'...' literals below.
                where = txtValue.Text.Trim.Replace("'", "''")
                Dim fieldName As String = CStr(cmbBox.SelectedValue)
                Select Case fieldName
                    Case "HSize"
                        ' Val reads the leading number, so "120.5m" gives " AND HSize=120.5" and
                        ' text with no number gives 0. The invariant culture keeps the decimal
                        ' point a dot.
                        where = " AND " & fieldName & "=" & Val(where).ToString(System.Globalization.CultureInfo.InvariantCulture)
                    Case "Department" '下面这种查找方式见鬼了，没时间研究
                        ' The names in DepartmentHouse are matched by substring, and houses are
                        ' kept whose Department is one of the matching Did values.
                        where = " AND House.Department IN(select Did from DepartmentHouse where Department LIKE N'%" & where & "%')"
                    Case Else
                        ' This is a prefix match, so "A1" gives " AND HNo like N'A1%'".
                        where = " AND " & fieldName & " like N'" & where & "%'"
                End Select

                '加载数据
                Select Case DepType
                    Case Para.TypeOfDepartment.Owner
                        ' Page 1 with Integer.MaxValue as page size loads all matches at once.
                        DataGridView1.DataSource = DBStore.LoadHousePage(1, Integer.MaxValue, where, 0, Nothing)
                    Case Para.TypeOfDepartment.Company
                        DataGridView1.DataSource = DBStore.LoadCompanyPage(1, Integer.MaxValue, where, 0, Nothing)
                End Select

            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        End If
    End Sub

    Public DepType As Para.TypeOfDepartment = Para.TypeOfDepartment.Owner

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If Pool.Verify.IsRowsSelected(DataGridView1) Then
            ' The grid must carry an "ID" column.
            _HouseID = CULng(DataGridView1.SelectedRows(0).Cells("ID").Value)
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub
    Dim _HouseID As ULong
    ReadOnly Property SelectedHouseID() As ULong
        Get
            Return _HouseID
        End Get

    End Property

    Private Sub DataGridView1_CellDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellDoubleClick
        If DataGridView1.SelectedRows.Count > 0 Then
            ' btnOK_Click ignores its arguments, so passing Nothing is harmless.
            btnOK_Click(sender, Nothing)
        End If
    End Sub
End Class
