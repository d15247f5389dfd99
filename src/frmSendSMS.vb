' Sends one message text by SMS or email to a batch of recipients on a worker thread, writes a log
' record for each attempt, and shows the results in a grid with a progress bar. Callers fill the
' public lists or tables before the form loads. The Load handler totals them for the progress bar
' and starts DoSend. DoSend runs the owner, company, car-place, manual and user-table sources in
' that order, and each result goes to AddMessage, which marshals it to the UI thread. OnFinish
' sets IsDone, and the cancel button reads it to decide whether the worker still has to be
' aborted.
Imports Solledex.DBData

Public Class frmSendSMS

	Public SendReason As String = "手动批量发送"
	Public CarList As List(Of ULong) = Nothing		'指定的停车位列表
	Public OwnerList As List(Of ULong) = Nothing	'指定的业主列表
	Public CompanyList As List(Of ULong) = Nothing	'指定的单位列表
	Public ManualList As List(Of String) = Nothing	'指定的号码/邮件地址列表
	Private SMSMessage As String = String.Empty
	Private UserInfo As DataTable = Nothing
	Private UserInfoType As Integer = 0
	Public UserInfo2 As DataTable = Nothing
	Public UserInfoType2 As Integer = 0

	Private Tbl As DataTable = Nothing
	Private myThread As Threading.Thread = Nothing
	Private IsDone As Boolean = False
	''' <summary>
	''' Chooses SMS or email for every send, log write and label in the form.
	''' </summary>
	Private SendT As SMSLog.TypeOfLog = SMSLog.TypeOfLog.SMS
	''' <summary>
	''' When True, the form closes itself after sending and errors go to the log file instead of a
	''' message box.
	''' </summary>
	Public IsBackground As Boolean = False

	Public Sub New(ByVal Message As String, ByVal T As SMSLog.TypeOfLog)

		' This call is required by the Windows Form Designer.
		InitializeComponent()

		' Add any initialization after the InitializeComponent() call.
		Me.SendT = T
		Me.SMSMessage = Message
		Me.DataGridView1.AutoGenerateColumns = False
		Select Case T
			Case SMSLog.TypeOfLog.SMS
				Me.Phone.HeaderText = "电话号码"
			Case SMSLog.TypeOfLog.Email
				Me.Phone.HeaderText = "邮箱地址"
		End Select
	End Sub
	''' <summary>
	''' Takes a prepared table whose rows are sent as they are; UserInfoType is passed on as the
	''' DepType of those log records.
	''' </summary>
	Public Sub New(ByVal UserInfo As DataTable, ByVal UserInfoType As Integer, ByVal Message As String, ByVal T As SMSLog.TypeOfLog)

		' This call is required by the Windows Form Designer.
		InitializeComponent()

		' Add any initialization after the InitializeComponent() call.
		Me.SendT = T
		Me.UserInfo = UserInfo
		Me.UserInfoType = UserInfoType
		Me.SMSMessage = Message
		Me.DataGridView1.AutoGenerateColumns = False
		Select Case T
			Case SMSLog.TypeOfLog.SMS
				Me.Phone.HeaderText = "电话号码"
			Case SMSLog.TypeOfLog.Email
				Me.Phone.HeaderText = "邮箱地址"
		End Select
	End Sub

	Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
		' DoSend calls this from the worker thread, so the call is reposted to the UI thread; the
		' arguments are not used.
		If Me.InvokeRequired Then
			Me.BeginInvoke(New EventHandler(AddressOf btnCancel_Click))
		Else
			' IsDone is set by OnFinish, so a finished send closes without touching the thread.
			' DoSend posts OnFinish before this call, and queue order makes IsDone already True
			' when the background case arrives here.
			If Not IsDone Then
				Try
					If Not IsNothing(myThread) Then
						myThread.Abort()
						' Join waits until the aborted thread has finished unwinding before the
						' reference is dropped; any exception from the abort is ignored.
						myThread.Join()
						myThread = Nothing
					End If
				Catch ex As Exception

				End Try
			End If
			Me.Close()
		End If
	End Sub

    Private Sub frmSendSMS_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.ini()
        ' Adds up every source so the bar can count one step per recipient. For example, 3 owners
        ' plus 2 manual entries give a maximum of 5.
        Dim cnt As Integer = 0
        If Not IsNothing(Me.CarList) Then cnt = Me.CarList.Count
        If Not IsNothing(Me.OwnerList) Then cnt += Me.OwnerList.Count
        If Not IsNothing(Me.CompanyList) Then cnt += Me.CompanyList.Count
        If Not IsNothing(Me.UserInfo) Then cnt += Me.UserInfo.Rows.Count
        If Not IsNothing(Me.UserInfo2) Then cnt += Me.UserInfo2.Rows.Count
        If Not IsNothing(Me.ManualList) Then cnt += Me.ManualList.Count
        Me.ProgressBar1.Minimum = 0
        Me.ProgressBar1.Maximum = cnt
        Me.ProgressBar1.Value = 0
        Me.lblPercent.Text = "1/" & CStr(cnt)
        ' With nothing to send, the form is marked finished at once and no thread is started.
        If Me.ProgressBar1.Maximum = 0 Then
            Me.OnFinish(sender, e)
            Exit Sub
        End If
        If Not IsNothing(Me.myThread) Then
            Me.myThread.Abort()
            Me.myThread = Nothing
        End If
        ' DoSend takes an Object, so this is a parameterized thread; Start() without an argument
        ' passes Nothing.
        Me.myThread = New System.Threading.Thread(AddressOf DoSend)

        ' As a background thread it does not keep the process alive once the UI has closed.
        Me.myThread.IsBackground = True
        Me.myThread.Start()
    End Sub

	Private Sub ini()
		Try
			Me.Tbl = New DataTable
			' All columns are strings; AutoGenerateColumns is off, so the grid shows only its
			' designer columns bound to this table.
			Dim colNames() As String = New String() {"Phone", "Message", "Memo", "AddDate", "IsSuccess", "Note"}
			For Each Name As String In colNames
				Dim tmp As New DataColumn
				tmp.ColumnName = Name
				tmp.DataType = GetType(String)
				Me.Tbl.Columns.Add(tmp)
			Next
			Me.DataGridView1.DataSource = Tbl

		Catch ex As Exception
			MessageBox.Show(ex.Message)
		End Try
	End Sub

	Private Sub DoSend(ByVal obj As Object)
		Try
			Dim Tbl As DataTable = Nothing
			' Each list source loads its whole table in one page of Integer.MaxValue rows and
			' matches list entries against it. DepType is 0 for houses, 1 for companies and 2 for
			' car places.
			If Not IsNothing(Me.OwnerList) Then
				Tbl = DBStore.LoadHousePage(1, Integer.MaxValue, String.Empty, 0, Nothing)
				Send(Me.OwnerList, Tbl, 0)
			End If
			If Not IsNothing(Me.CompanyList) Then
				Tbl = DBStore.LoadCompanyPage(1, Integer.MaxValue, String.Empty, 0, Nothing)
				Send(Me.CompanyList, Tbl, 1)
			End If
			If Not IsNothing(Me.CarList) Then
				Tbl = DBStore.LoadCarPlacePage(1, Integer.MaxValue, String.Empty, 0, Nothing)
				Send(Me.CarList, Tbl, 2)
			End If
			If Not IsNothing(Me.ManualList) Then
				SendDirect(Me.ManualList)
			End If
			If Not IsNothing(Me.UserInfo) Then
				Send(Me.UserInfo, Me.UserInfoType)
			End If
			If Not IsNothing(Me.UserInfo2) Then
				Send(Me.UserInfo2, Me.UserInfoType2)
			End If
			' Posted before any cancel call below, so OnFinish runs first on the UI thread.
			Me.BeginInvoke(New EventHandler(AddressOf OnFinish))
			If IsBackground Then
				Me.btnCancel_Click(Nothing, Nothing)
			End If
		Catch ex As Exception
			' The message string is passed as the first argument, so it reaches OnError as sender;
			' OnError relies on this.
			Me.BeginInvoke(New EventHandler(AddressOf OnError), New Object() {ex.Message, Nothing})
			If IsBackground Then
				Me.BeginInvoke(New EventHandler(AddressOf OnFinish))
				Me.btnCancel_Click(Nothing, Nothing)
			End If

		End Try

	End Sub

	Private Sub Send(ByVal lst As List(Of ULong), ByVal T As DataTable, ByVal DepType As Integer)
		Dim x As SMSLog = Nothing
		' Matching below is a linear scan on the Did column, not a lookup by this key.
		T.PrimaryKey = New DataColumn() {T.Columns("ID")}
		For Each l As ULong In lst
			x = New SMSLog
			x.SendReason = Me.SendReason
			x.PersonID = l
			x.DepType = DepType
			x.Message = Me.SMSMessage
			x.LogType = Me.SendT
			Dim row As DataRow = Nothing
			For Each m As DataRow In T.Rows
				' A list entry selects the row whose Did equals it. For example, entry 5 matches a
				' row with Did 5 and ID 12, and the log then records PersonID 12.
				If m("Did") = l Then
					row = m
					Exit For
				End If
			Next
			If IsNothing(row) Then
				' An entry with no matching row is still logged and shown as failed, so it still
				' counts toward the progress bar.
				x.IsSuccess = False
				x.Note = "未找到相关信息"
			Else
				x.Memo = row("Department")
				' The log names the house (or place) by its ID, as the reminders of AutoSMSControl read it.
				x.PersonID = row("ID")
				Select Case Me.SendT
					Case SMSLog.TypeOfLog.SMS
						x.Phone = row("OwnerPhone")
					Case SMSLog.TypeOfLog.Email
						' Email comes from Email for houses and companies, and from CarUserEmail
						' for car places.
						Select Case DepType
							Case 0, 1
								x.Phone = row("Email")
							Case 2
								x.Phone = row("CarUserEmail")
						End Select
				End Select
				' A missing address is logged as a failure without calling the send service.
				If String.IsNullOrEmpty(x.Phone) Then
					x.IsSuccess = False
					Select Case Me.SendT
						Case SMSLog.TypeOfLog.SMS
							x.Note = "未设置手机号码"
						Case SMSLog.TypeOfLog.Email
							x.Note = "未设置邮件地址"
					End Select

				Else
					Dim Note As String = String.Empty
					Select Case Me.SendT
						Case SMSLog.TypeOfLog.SMS
							' The service returns False on failure and passes its reason back
							' through Note, which becomes the log note.
							If Not Pool.SMSCenter.Send(x.Phone, Me.SMSMessage, Note) Then
								x.IsSuccess = False
								x.Note = Note
							Else
								x.IsSuccess = True
							End If
						Case SMSLog.TypeOfLog.Email
							If Not Pool.MailCenter.Send(x.Phone, Me.SMSMessage, Note) Then
								x.IsSuccess = False
								x.Note = Note
							Else
								x.IsSuccess = True
							End If
					End Select
				End If
			End If
			Select Case Me.SendT
				Case SMSLog.TypeOfLog.SMS
					DBStore.WriteSMSLog(x)
				Case SMSLog.TypeOfLog.Email
					DBStore.WriteEmailLog(x)
			End Select
			Me.AddMessage(x)
		Next
	End Sub
	Private Sub SendDirect(ByVal lst As List(Of String))
		Dim x As SMSLog = Nothing
		For Each l As String In lst
			' Empty entries are skipped with no log or grid row, so the bar can stop short of its
			' maximum.
			If String.IsNullOrEmpty(l) Then Continue For
			x = New SMSLog
			x.SendReason = Me.SendReason
			' Manual entries have no person or department, so 0 is stored and the memo marks where
			' the address came from.
			x.PersonID = 0
			x.DepType = 0
			x.Message = Me.SMSMessage
			x.LogType = Me.SendT
			x.Phone = l
			Dim note As String = String.Empty
			Select Case Me.SendT
				Case SMSLog.TypeOfLog.SMS
					x.Memo = "手动填写的号码"
					If Not Pool.SMSCenter.Send(x.Phone, Me.SMSMessage, note) Then
						x.IsSuccess = False
						x.Note = note
					Else
						x.IsSuccess = True
					End If

				Case SMSLog.TypeOfLog.Email
					x.Memo = "手动填写的收件人"
					If Not Pool.MailCenter.Send(x.Phone, Me.SMSMessage, note) Then
						x.IsSuccess = False
						x.Note = note
					Else
						x.IsSuccess = True
					End If
			End Select
			Select Case Me.SendT
				Case SMSLog.TypeOfLog.SMS
					DBStore.WriteSMSLog(x)
				Case SMSLog.TypeOfLog.Email
					DBStore.WriteEmailLog(x)
			End Select
			Me.AddMessage(x)
		Next
	End Sub

	''' <summary>
	''' Each row of the supplied table must have ID, DepartmentName and OwnerPhone columns, plus
	''' Email or CarUserEmail for email sends.
	''' </summary>
	Private Sub Send(ByVal T As DataTable, ByVal DepType As Integer)

		For Each row As DataRow In T.Rows
			Dim x As New SMSLog
			x.SendReason = Me.SendReason
			x.PersonID = row("ID")
			x.DepType = DepType
			x.Message = Me.SMSMessage
			x.LogType = Me.SendT
			' Only DepartmentName is checked for DBNull before it is assigned.
			If Not row("DepartmentName") Is DBNull.Value Then x.Memo = row("DepartmentName")
			Select Case Me.SendT
				Case SMSLog.TypeOfLog.SMS
					x.Phone = row("OwnerPhone")
				Case SMSLog.TypeOfLog.Email
					Select Case DepType
						Case 0, 1
							x.Phone = row("Email")
						Case 2
							x.Phone = row("CarUserEmail")
					End Select
			End Select
			If String.IsNullOrEmpty(x.Phone) Then
				x.IsSuccess = False
				Select Case Me.SendT
					Case SMSLog.TypeOfLog.SMS
						x.Note = "未设置手机号码"
					Case SMSLog.TypeOfLog.Email
						x.Note = "未设置邮件地址"
				End Select
			Else
				Dim Note As String = String.Empty
				Select Case Me.SendT
					Case SMSLog.TypeOfLog.SMS
						If Not Pool.SMSCenter.Send(x.Phone, Me.SMSMessage, Note) Then
							x.IsSuccess = False
							x.Note = Note
						Else
							x.IsSuccess = True
						End If
					Case SMSLog.TypeOfLog.Email
						If Not Pool.MailCenter.Send(x.Phone, Me.SMSMessage, Note) Then
							x.IsSuccess = False
							x.Note = Note
						Else
							x.IsSuccess = True
						End If
				End Select
			End If


			DBStore.WriteSMSLog(x)
			Me.AddMessage(x)
		Next
	End Sub

	Public Delegate Sub AddMsg(ByVal En As SMSLog)
	Private Sub AddMessage(ByVal En As SMSLog)
		' When called from the worker, the call is reposted to the UI thread. If the window handle
		' does not exist yet, the grid row is dropped, although the log has already been written.
		If Me.InvokeRequired Then
			If Me.IsHandleCreated Then
				Me.BeginInvoke(New AddMsg(AddressOf AddMessage), En)
			End If
		Else
			Dim R As DataRow = Me.Tbl.NewRow

			R("IsSuccess") = IIf(En.IsSuccess, "成功", "失败")
			R("Phone") = En.Phone
			' The grid's Memo column shows the send note, such as the failure reason, rather than
			' the department memo.
			R("Memo") = En.Note
			R("AddDate") = Now.ToString
			Me.Tbl.Rows.Add(R)
			' The guard stops Value from going past Maximum. The label counts completed results,
			' replacing the "1/n" set at load.
			If Me.ProgressBar1.Maximum > Me.ProgressBar1.Value Then
				Me.ProgressBar1.Value += 1
				Me.lblPercent.Text = CStr(Me.ProgressBar1.Value) & "/" & CStr(Me.ProgressBar1.Maximum)
			End If
		End If
	End Sub
	Private Sub OnFinish(ByVal sender As Object, ByVal e As EventArgs)
		Me.IsDone = True
		' The cancel button's caption changes to show completion, and the window title copies it.
		Me.btnCancel.Text = "执行完成"
		Me.Text = Me.btnCancel.Text
	End Sub

	Private Sub OnError(ByVal sender As Object, ByVal e As EventArgs)
		If Me.IsBackground Then
			Select Case Me.SendT
				Case SMSLog.TypeOfLog.SMS
					' Background sends record the error through Pool.Func.WriteLog under an SMS or
					' email heading instead of showing a dialog.
					Pool.Func.WriteLog("发送短信", sender.ToString)
				Case SMSLog.TypeOfLog.Email
					Pool.Func.WriteLog("发送邮件", sender.ToString)
			End Select
		Else
			MessageBox.Show(sender.ToString, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
		End If

	End Sub
End Class
