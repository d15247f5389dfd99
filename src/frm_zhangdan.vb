''' <summary>
''' 账单及缴费: the fees owners paid through WeChat (zhangdan.submit records them with the operator
''' 网络支付): property fees from DetailFeeOwner, water and power from DetaiFeeCommon.
''' </summary>
Public Class frm_zhangdan
    Private Sub frm_zhangdan_Load(sender As Object, e As EventArgs) Handles Me.Load
        DataGridView1.DataSource = DBCommon.GetDatatable("select House.HNo,N'物业费' as FeeName,Amount,ExpireDate,AddDate from DetailFeeOwner left join House on House.ID=DetailFeeOwner.HouseID where Operator=N'网络支付' " &
            "union all select House.HNo,case feeStyle when '0' then N'水费' else N'电费' end,fcFee,fcOutdate,adddate from DetaiFeeCommon left join House on House.ID=DetaiFeeCommon.HouseID where Operator=N'网络支付'")
        DataGridView1.Columns("HNo").HeaderText = "房号"
        DataGridView1.Columns("FeeName").HeaderText = "费用"
        DataGridView1.Columns("Amount").HeaderText = "金额"
        DataGridView1.Columns("ExpireDate").HeaderText = "缴费截止日期"
        DataGridView1.Columns("AddDate").HeaderText = "缴费时间"
    End Sub
End Class
