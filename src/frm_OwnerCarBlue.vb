' Loads the sysblue rows for the Stype the caller set into an editable grid, then on save writes
' each row's name back by NO and stype and closes.
Imports Pool

Public Class frm_OwnerCarBlue
    Public Stype As String = ""
    Dim T As DataTable

    Private Sub frm_OwnerCarBlue_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        T = DBCommon.GetDatatable("select NO,SName from sysblue where stype=" & Stype & " order by [NO]")
        DataGridView1.DataSource = T
        ' NO stays fixed so each save updates the row it was loaded from.
        DataGridView1.Columns(0).ReadOnly = True
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        For i = 0 To DataGridView1.Rows.Count - 1 Step 1
            DBCommon.ExecuteNonQuery("update sysblue set sName='" & T.Rows(i).Item(1).ToString.Replace("'", "''") & "' where [NO]=" & T.Rows(i).Item(0).ToString & " and stype=" & Stype & "")
        Next i
        MessageBox.Show("保存成功")
        Me.Close()
    End Sub

End Class
