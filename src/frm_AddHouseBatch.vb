''' <summary>
''' 批量添加住房：只收集输入，房号节点和住宅记录由 frm_HouseAndOwner 逐个建立
''' </summary>
Public Class frm_AddHouseBatch

    Private Sub frm_AddHouseBatch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' ValueMember 是 FID，调用方用 SelectedValue 取费率编号
        cmbHouseFeeRatio.DisplayMember = "Note"
        cmbHouseFeeRatio.ValueMember = "FID"
        cmbHouseFeeRatio.DataSource = DBStore.LoadFeeRatioHouse()
    End Sub

End Class
