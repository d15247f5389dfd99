''' <summary>
''' Shows the fee payment records of one house in a grid. The constructor stores a mode flag and
''' builds fixed, property-bound columns. LoadDataByHouseID then fills the grid with owner fees or
''' car fees, depending on the flag.
''' </summary>
Public Class OwnerFeeDetailControl
    ''' <summary>
    ''' Mode flag: 0 loads owner fees and 1 loads car fees. Any other value leaves the grid
    ''' untouched when loading.
    ''' </summary>
    Dim DepType As Integer = 0
    Public Sub New(ByVal DepType As Integer)

        ' 此调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。
        Me.DepType = DepType
        Call ini()
    End Sub


    Public Sub ini()

        With DataGridView1
            ' Only the columns built below appear, so the loaded records need properties with
            ' these names.
            .AutoGenerateColumns = False
            Dim gc As DataGridViewColumn

            For Each Str As String In New String() {"ID", "Department", "FeeStyleString", "FeeStateString", "FName", "FeeValue", "Amount", "RawAmount", "ExpireDate", "DiscountTypeString", "DiscountAmount", "Memo", "Note", "Operator", "AddDate"}
                gc = New DataGridViewColumn(New DataGridViewTextBoxCell)

                gc.Name = Str
                gc.DataPropertyName = Str
                gc.SortMode = DataGridViewColumnSortMode.Automatic
                .Columns.Add(gc)
            Next
            ' Hidden columns still carry their bound values.
            .Columns("ID").Visible = False
            .Columns("Note").Visible = False
            .Columns("DiscountTypeString").Visible = False
            .Columns("DiscountAmount").Visible = False
            .Columns("FeeValue").Visible = False
            .Columns("Department").HeaderText = "物业地址"
            .Columns("FeeStyleString").HeaderText = "缴费方式"
            .Columns("FName").HeaderText = "费率名称"
            .Columns("Amount").HeaderText = "实缴金额"
            .Columns("RawAmount").HeaderText = "应缴金额"
            .Columns("ExpireDate").HeaderText = "到期日期"
            .Columns("Memo").HeaderText = "折扣说明"
            .Columns("Operator").HeaderText = "操作员"
            .Columns("AddDate").HeaderText = "缴费日期"
            .Columns("FeeStateString").HeaderText = "缴费状态"
            .Columns("Department").Width = 150
            .Columns("AddDate").Width = 120

        End With
    End Sub
    Public Sub LoadDataByHouseID(ByVal HouseID As ULong)
        ' HouseID is numeric, so the appended condition holds only digits.
        Dim ssql As String = " AND Fee.HouseID=" & HouseID.ToString
        Select Case DepType
            Case 0
                ' Only the first page of up to 10 records is loaded.
                DataGridView1.DataSource = DBStore.LoadAllOwnerFeePage(1, 10, ssql, 0, Nothing)
            Case 1
                DataGridView1.DataSource = DBStore.LoadAllCarFeePage(1, 10, ssql, 0, Nothing)
        End Select

    End Sub
End Class
