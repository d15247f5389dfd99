' Shows realtime door log events as a newest-first grid on a form. Load builds the table's columns
' and reads the settings before it subscribes to the realtime transaction event. Each incoming
' entity list is passed to the UI thread, where events with enabled codes are inserted at the top,
' the oldest row is trimmed, rows are recolored and alarm codes play a sound. The settings dialog
' rereads the configuration, SetRight disables controls by permission, and closing the form
' unsubscribes it.
Imports SemacV14
Imports SemacV14.Entity
Imports System.Collections.Generic
Imports Solledex.Module1
Imports Pool
Imports SemacV14.Service
Public Class frm_Monitor_Text
    Implements IForm

    ''' <summary>
    ''' Backs the grid. Every column is text except EventID, an integer that RefreshBackColor reads
    ''' back to pick each row's color.
    ''' </summary>
    Private mainTable As New DataTable
    ''' <summary>
    ''' Event codes to display. Entities whose code is not listed here are dropped entirely.
    ''' </summary>
    Private lstActivatedEvent As New List(Of Integer)
    ''' <summary>
    ''' Codes that sound the alarm. They are only checked for events that already passed the
    ''' activated list.
    ''' </summary>
    Private lstAlarmEvent As New List(Of Integer)
    Public Delegate Sub mainTablehandler(ByVal lst As List(Of SemacV14.IEntity))
    ''' <summary>
    ''' Row cap, replaced by ApplyConfig with the configured value or 20.
    ''' </summary>
    Private MaxRecordAmount As Integer = 0
    ''' <summary>
    ''' Maps an event code to an ARGB integer for that row's background, loaded in ApplyConfig.
    ''' </summary>
    Private lstColor As Dictionary(Of Integer, Integer)
    Private LogShownAtTop As Boolean = False

    Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        Me.Icon = PubDefine.ApplicationIcon

    End Sub

    Private Sub frm_Monitor_Text_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Stops the event center from calling HandleReceivedEntity for this form after it has
        ' closed.
        RemoveHandler WelsarexEventCenter.OnRealtimeTransaction, AddressOf HandleReceivedEntity
    End Sub

    Private Sub frm_Monitor_Text_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Columns and settings must exist before the first event arrives, so the subscription
        ' comes last.
        ini()
        ApplyConfig()
        ' Removing first keeps a single subscription if Load runs again. RemoveHandler does
        ' nothing when the handler is not attached.
        RemoveHandler WelsarexEventCenter.OnRealtimeTransaction, AddressOf HandleReceivedEntity
        AddHandler WelsarexEventCenter.OnRealtimeTransaction, AddressOf HandleReceivedEntity
    End Sub

    Sub ini()
        Try
            System.Windows.Forms.Application.DoEvents()
            mainTable.Columns.Add(New DataColumn("LogIndex", GetType(String)))
            mainTable.Columns.Add(New DataColumn("EntryDate", GetType(String)))
            mainTable.Columns.Add(New DataColumn("EntryTime", GetType(String)))
            mainTable.Columns.Add(New DataColumn("DoorName", GetType(String)))
            mainTable.Columns.Add(New DataColumn("UserID", GetType(String)))
            mainTable.Columns.Add(New DataColumn("UserName", GetType(String)))
            mainTable.Columns.Add(New DataColumn("EmployeeID", GetType(String)))
            mainTable.Columns.Add(New DataColumn("CardNo", GetType(String)))
            mainTable.Columns.Add(New DataColumn("Department", GetType(String)))
            mainTable.Columns.Add(New DataColumn("InOutIndication", GetType(String)))
            mainTable.Columns.Add(New DataColumn("VerificationSource", GetType(String)))
            mainTable.Columns.Add(New DataColumn("EventDescription", GetType(String)))
            mainTable.Columns.Add(New DataColumn("EventID", GetType(Integer)))
            DataGridView1.DataSource = mainTable
        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Public Sub ApplyConfig()
        Try
            lstActivatedEvent.Clear()
            ' The values arrive as strings, and Add converts each to Integer. A non-numeric entry
            ' throws into the Catch and leaves this list only partly filled.
            Dim lst As List(Of String) = Pool.Func.GetNodeChildrenValues("MonitorText/ActivatedEvent")
            For i As Integer = 0 To lst.Count - 1
                lstActivatedEvent.Add(lst(i))
            Next
            lst = Nothing
            lst = Nothing

            lstAlarmEvent.Clear()
            lst = Pool.Func.GetNodeChildrenValues("MonitorText/AlarmEvent")
            For i As Integer = 0 To lst.Count - 1
                lstAlarmEvent.Add(lst(i))
            Next
            lst = Nothing


            ' For example, "50" gives a cap of 50, while an empty or non-numeric value falls back
            ' to 20.
            Dim str As String = Pool.Func.GetNodeValue("MonitorText/MaxRecordAmount")
            If IsNumeric(str) Then
                MaxRecordAmount = CInt(str)
            Else
                MaxRecordAmount = 20
            End If

            str = Pool.Func.GetNodeValue("MonitorText/LogShownAtTop")
            ' Only the exact value "1" turns on scrolling to the newest row.
            If str = "1" Then
                LogShownAtTop = True
            Else
                LogShownAtTop = False
            End If

            lstColor = DBStore.LoadRealtimeImageEventColor
        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Public Sub HandleReceivedEntity(ByVal Ea As ExecuteArgz)
        If Not IsNothing(Ea.EntityList) Then
            ' The event may be raised off the UI thread. BeginInvoke queues InvokeMaintable on the
            ' form's thread and returns without waiting. A Nothing list is ignored.
            Me.BeginInvoke(New mainTablehandler(AddressOf InvokeMaintable), Ea.EntityList)
        End If
    End Sub

    Public Sub InvokeMaintable(ByVal EnList As List(Of IEntity))
        SyncLock Me
            Try
                ' For Each casts each IEntity to DoorLogEntity. An entity of another type throws,
                ' which is logged below, and the rest of that list is skipped.
                For Each en As DoorLogEntity In EnList
                    If lstActivatedEvent.Contains(en.EventAlarmCodeInt32) Then
                        Dim dr As DataRow = mainTable.NewRow
                        dr("LogIndex") = en.LogIndex
                        ' A UserID of 0 is shown as a blank cell.
                        dr("UserID") = IIf(en.UserID = 0, String.Empty, en.UserID.ToString)
                        dr("EmployeeID") = en.EmployeeID
                        dr("Department") = en.Department
                        dr("CardNo") = en.CardNo
                        dr("UserName") = en.UserName
                        ' The date and time columns use the current culture's short date and long
                        ' time patterns.
                        dr("EntryDate") = en.EntryDate.ToString("d")
                        dr("EntryTime") = en.EntryDate.ToString("T")
                        dr("InOutIndication") = en.InOutIndication
                        dr("VerificationSource") = en.VerificationSource
                        dr("EventDescription") = en.EventAlarmCode
                        dr("EventID") = en.EventAlarmCodeInt32
                        dr("DoorName") = en.DoorName

                        ' With a cap of 20 and 20 rows, the bottom (oldest) row is removed before
                        ' the new row goes to index 0. The table stays at 20 rows, newest first.
                        If mainTable.Rows.Count >= MaxRecordAmount Then
                            mainTable.Rows.RemoveAt(mainTable.Rows.Count - 1)
                        End If
                        mainTable.Rows.InsertAt(dr, 0)

                        ' Recolors every row after each insert, so the cost grows with the cap.
                        RefreshBackColor()
                        If lstAlarmEvent.Contains(en.EventAlarmCodeInt32) Then
                            My.Computer.Audio.Play(Application.StartupPath & "\ResourceFile\alarm.wav", AudioPlayMode.Background)
                        End If
                        If LogShownAtTop Then
                            ' Cell 3 follows the table's column order, where DoorName is fourth.
                            ' Making row 0 current scrolls the grid to the newest entry.
                            DataGridView1.CurrentCell = DataGridView1.Rows(0).Cells(3)
                        End If
                    End If

                Next
            Catch ex As Exception
                Pool.Func.WriteLog("Monitor.Text.InvokeMainTable", ex.Message)
            End Try
        End SyncLock
    End Sub


    ''' <summary>
    ''' Walks the grid bottom to top. Codes missing from lstColor get a white background.
    ''' </summary>
    Sub RefreshBackColor()
        Try
            For i As Integer = DataGridView1.RowCount - 1 To 0 Step -1
                Dim dgr As DataGridViewRow = DataGridView1.Rows(i)
                ' EventID is read back from the grid cell. A value that CInt cannot convert throws
                ' and is logged rather than shown.
                If lstColor.ContainsKey(CInt(dgr.Cells("EventID").Value)) Then
                    dgr.DefaultCellStyle.BackColor = Color.FromArgb(lstColor(CInt(dgr.Cells("EventID").Value)))
                Else
                    dgr.DefaultCellStyle.BackColor = Color.White
                End If
            Next
        Catch ex As Exception
            Pool.Func.WriteLog("MonitorText.RefreshBackColor", ex.Message)
        End Try
    End Sub


    Private Sub btn_Setting_Tool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Setting_Tool.Click, btn_Setting.Click
        Dim f As New frm_Monitor_Text_Setting
        ' The configuration is reread only when the dialog returns OK. Rows already shown keep
        ' their content until the next insert recolors them.
        If f.ShowDialog = Windows.Forms.DialogResult.OK Then
            ApplyConfig()
        End If
    End Sub

    Private Sub btn_Print_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Print_Tool.Click, btn_Print.Click
        Pool.Print.PrintDGV(DataGridView1, Me.Text)
    End Sub

    Private Sub btn_Export_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Export_Tool.Click, btn_Export.Click
        Pool.Export.ExportDGV(DataGridView1)
    End Sub

    ''' <summary>
    ''' Without Read the whole form is disabled and the other checks are skipped. The settings
    ''' buttons need both WriteDatabase and OperateTerminal, and print and export each depend on
    ''' their own right.
    ''' </summary>
    Sub SetRight(ByVal Smc As Pool.AppAccession) Implements Pool.IForm.SetRight
        If Not Smc.Read Then
            Me.Enabled = False
            Exit Sub
        End If
        If Not Smc.WriteDatabase Then
            btn_Setting.Enabled = False
            btn_Setting_Tool.Enabled = False
        End If
        If Not Smc.OperateTerminal Then
            btn_Setting_Tool.Enabled = False
            btn_Setting.Enabled = False
        End If
        If Not Smc.Print Then
            btn_Print_Tool.Enabled = False
            btn_Print.Enabled = False
        End If
        If Not Smc.Export Then
            btn_Export_Tool.Enabled = False
            btn_Export.Enabled = False
        End If
    End Sub


End Class
