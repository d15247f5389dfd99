' Dialog that collects a card number, typed in or filled by MifareCenter.ReadCardNo; callers set
' Title and Description before it loads and read Value once it closes with DialogResult OK.
Imports Pool
Public Class frmInputCardNo
    Public Title As String = "输入卡号"
    Public Description As String = "请输入或读取卡号"
    Private Sub frmInputCardNo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = Title
        Me.Label1.Text = Description
    End Sub
    Private Sub btnReadCardNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReadCardNo.Click
        Dim msg As String = String.Empty
        Dim CardNo As String = String.Empty
        ' On failure the returned message is shown and the text box keeps its previous contents.
        If Not MifareCenter.ReadCardNo(CardNo, msg, True) Then
            MessageBox.Show(msg)
            Exit Sub
        End If
        Me.txtCardNo.Text = CardNo
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' The range runs from 1 up to 4294967295, the largest unsigned 32-bit value; if the check
        ' fails, the dialog stays open.
        If Not Verify.IsPureNumberInRangeInTextBoxAndNotEmpty(Me.txtCardNo, 1, 4294967295.0) Then
            Exit Sub
        End If
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Public Property Value() As String
        Get
            ' Value is trimmed when read, but the setter stores text unchanged.
            Return Me.txtCardNo.Text.Trim
        End Get
        Set(ByVal Value As String)
            Me.txtCardNo.Text = Value
        End Set
    End Property
End Class
