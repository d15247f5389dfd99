''' <summary>
''' Trial-version registration prompt that shows the trial length from Law.TrialDays when it loads.
''' Cancel closes it, and another button opens the registration-request dialog modally. The register
''' button opens frm_Reg modally and then closes this form only if Law.IsInTrial reports False
''' afterwards.
''' </summary>
Public Class frm_LogonReg

    Sub New()
        ' 此调用是设计器所必需的。
        InitializeComponent()

        Text = Pool.PubDefine.ApplicationTitle & " - 请注册"
        Icon = Pool.PubDefine.ApplicationIcon
    End Sub

    Private Sub frm_LogonReg_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        Label1.Text = "软件为试用版本，试用时间为" & Law.TrialDays & "天"
    End Sub

    Private Sub btnCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnSendApply_Click(sender As System.Object, e As System.EventArgs) Handles btnSendApply.Click
        frm_SendRegApply.ShowDialog()
    End Sub

    Private Sub btnReg_Click(sender As System.Object, e As System.EventArgs) Handles btnReg.Click
        frm_Reg.ShowDialog()
        If Not Law.IsInTrial Then
            Me.Close()
        End If

    End Sub
End Class
