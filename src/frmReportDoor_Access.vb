' Lists who may pass a chosen door: a door tree built in code fills the left panel, and picking a
' door node loads its owners into the grid with a row total. The constructor sets the door type,
' which is passed to the tree and, for car lanes, swaps captions to car-owner wording. The Load
' event fills the tree after the form appears, and SetRight gates reading, printing and exporting.
Imports Pool
Imports System.Windows.Forms
Public Class frmReportDoor_Access
    Implements Pool.IForm
    Private DoorCtr As DoorTreeControl = Nothing
    Private CurrentDep As String = String.Empty
    Private CurrentDid As String = String.Empty
    Private CurrentTerminalID As Integer = 0
    Private DepType As Para.TypeOfDoor = Para.TypeOfDoor.UserWay

    ''' <summary>
    ''' Only CarWay changes captions; other door types keep the designer text.
    ''' </summary>
    Public Sub New(ByVal T As Para.TypeOfDoor)
        InitializeComponent()
        DepType = T
        Select Case T
            Case Para.TypeOfDoor.CarWay
                Me.Text = "车行通道权限报表"
                Me.UserID.HeaderText = "编号"
                Me.UserName.HeaderText = "车主姓名"
                Me.Label1.Text = "可通行车辆"
        End Select
        ' The grid shows only its designer columns, not every property of the bound list.
        Me.dgvUser.AutoGenerateColumns = False
        DoorCtr = New DoorTreeControl(DepType)
        With DoorCtr
            .Dock = DockStyle.Fill
            .ShowCheckBox = False
        End With
        ' The tree is created in code, so its handler is attached by hand.
        AddHandler DoorCtr.AfterSelect, AddressOf TreeView1_AfterSelect
        Me.pnlLeft.Controls.Add(DoorCtr)
    End Sub

    Private Sub frmReportDoor_Access_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Application.DoEvents()
        DoorCtr.LoadData()
    End Sub
    Private Sub TreeView1_AfterSelect(ByVal Node As System.Windows.Forms.TreeNode)
        Try
            ' Clearing first leaves a department node, or a failed load, with an empty grid and
            ' hidden total.
            ClearAll()
            If IsNothing(Node) Then Exit Sub
            Select Case DoorCtr.SelectedNodeLevel
                Case Para.DepartmentLevel.Department
                    CurrentTerminalID = 0
                Case Para.DepartmentLevel.Level3
                    ' The node name holds the door ID; a non-numeric name throws and is shown by
                    ' the catch below.
                    Dim did As ULong = Node.Name
                    dgvUser.DataSource = DBStore.LoadOwnerByDoorID(did)
                    Me.lblAmount.Text = "合计:" & dgvUser.RowCount.ToString
                    Me.lblAmount.Visible = True
            End Select
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Public Sub ClearAll()
        Me.dgvUser.DataSource = Nothing
        Me.lblAmount.Visible = False
    End Sub

    Public Sub SetRight(ByVal Acc As Pool.AppAccession) Implements Pool.IForm.SetRight
        ' Without Read the whole form is disabled; Print is only ever switched off, while Export
        ' follows the permission both ways.
        If Not Acc.Read Then Me.Enabled = False : Exit Sub
        If Not Acc.Print Then Me.btnPrint.Enabled = False
        Me.btnExport.Enabled = Acc.Export
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Pool.Print.PrintDGV(Me.dgvUser, Me.Text)
    End Sub

    Private Sub btnExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExport.Click
        Pool.Export.ExportDGV(Me.dgvUser)
    End Sub
End Class
