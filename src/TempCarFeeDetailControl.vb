' Lists temporary-car fee records in a grid. The constructor builds fixed text columns bound by
' field name, hides the ID, fee ID, memo and note columns, and sets Chinese headers.
' LoadDataByCardNo then binds one page of records filtered by card number.
Imports SemacV14
Partial Public Class TempCarFeeDetailControl


    Sub New()
        InitializeComponent()
        ini()
    End Sub

    Sub ini()
        With Me.DataGridView1
            ' With auto-generation off, only the columns added below appear, whatever fields the
            ' data source has.
            .AutoGenerateColumns = False
            ''''''''''''
            Dim HeaderNames() As String = {"ID", "CardNo",  _
                                          "Amount", "FeeStateString", "InTime", "OutTime", "FeeID", _
                                          "Memo", "Operator", "AddDate", "Note"
                                           }
            Dim cl As DataGridViewColumn
            For Each hn As String In HeaderNames
                cl = New DataGridViewColumn(New DataGridViewTextBoxCell)
                ' Name and DataPropertyName are the same, so each column binds to the data field
                ' of that name and can be addressed by it below.
                cl.Name = hn
                cl.DataPropertyName = hn
                cl.SortMode = DataGridViewColumnSortMode.Automatic
                .Columns.Add(cl)
            Next hn
            .Columns("ID").Visible = False
            .Columns("FeeID").Visible = False
            .Columns("Memo").Visible = False
            .Columns("Note").Visible = False


            .Columns("CardNo").HeaderText = "卡号"
            .Columns("InTime").HeaderText = "进入小区时间"
            .Columns("OutTime").HeaderText = "离开小区时间"
            .Columns("Amount").HeaderText = "金额"
            .Columns("Operator").HeaderText = "操作员"
            .Columns("AddDate").HeaderText = "缴费日期"
            .Columns("FeeStateString").HeaderText = "缴费状态"
            .Columns("InTime").Width = 120
            .Columns("OutTime").Width = 120
            .Columns("AddDate").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        End With

    End Sub

    Sub LoadDataByCardNo(ByVal CardNo As String)
        ' Single quotes are doubled to keep the card number inside the N'' literal. The leading
        ' AND means this condition is appended to an existing filter.
        Dim SQL As String = " AND CardNo=N'" & Replace(CardNo, "'", "''") & "'"
        ' Calls the page loader with 1 and 10, so only that one page is shown; this method loads
        ' no other page.
        Me.DataGridView1.DataSource = DBStore.LoadTempCarFeePage(1, 10, SQL, 0, Nothing)
    End Sub

End Class
