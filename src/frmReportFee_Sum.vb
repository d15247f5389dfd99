Imports Pool

''' <summary>
''' 收费汇总表: for each fee kind the number of payments, their sum, the latest payment date and the
''' largest payment between two dates (both days included), then the total.
''' </summary>
Public Class frmReportFee_Sum
    Implements IForm

    Private Sub frmReportFee_Sum_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Only the designer columns are shown, bound through their DataPropertyName.
        dgvSum.AutoGenerateColumns = False
        ' By default the range covers the current month up to today.
        dtpFrom.Value = New Date(Now.Year, Now.Month, 1)
        dtpTo.Value = Today
    End Sub

    Private Sub btnFind_Click(sender As Object, e As EventArgs) Handles btnFind.Click
        Try
            dgvSum.DataSource = DBStore.LoadAllFeeSum(dtpFrom.Value, dtpTo.Value)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub btnPrint_Click(sender As Object, e As EventArgs) Handles btnPrint.Click
        Pool.Print.PrintDGV(dgvSum, Me.Text)
    End Sub

    Private Sub btnExport_Click(sender As Object, e As EventArgs) Handles btnExport.Click
        Pool.Export.ExportDGV(dgvSum)
    End Sub

    Sub SetRight(ByVal Acc As AppAccession) Implements IForm.SetRight
        ' Without read access, the whole form is disabled.
        If Not Acc.Read Then
            Me.Enabled = False
            Exit Sub
        End If
        If Not Acc.Print Then btnPrint.Enabled = False
        btnExport.Enabled = Acc.Export
    End Sub
End Class
