' Reads the lift user list type from the first dictionary entry and shows it as a blacklist or
' whitelist choice, then writes the chosen type to every entry. Load starts the read, OnHandle
' hands the result to HandleRead on the UI thread, and only a completed read enables OK.
Imports SemacV14
Imports System.Windows.Forms
Public Class frm_Lift_SetUserlistType

    Private Dic As Dictionary(Of Integer, String)
    Public Sub New(ByVal Dict As Dictionary(Of Integer, String))
        InitializeComponent()
        Dic = Dict
    End Sub
    Private Sub frm_Lift_SetUserlistType_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' OK stays disabled until a read completes, so with a null or empty dictionary it is never
        ' enabled.
        Me.btnOK.Enabled = False
        If Not IsNothing(Dic) AndAlso Dic.Count <> 0 Then
            Call ReadOne()
        End If
    End Sub
    Private Sub ReadOne()
        ' Only the first entry is read; Exit Sub leaves the loop after one send.
        For Each z In Dic
            Dim Req As New SemacV14.Request.CommonRequest(z.Key, SemacV14.Define.CommandType.READ_LIFT_USERLIST_TYPE)
            Dim Ea As New SemacV14.Service.ExecuteArgz(z.Value, Req)
            Dim R As New ExecuteOneCommand(Ea)
            AddHandler R.OnExecuteArgzArrival, AddressOf OnHandle
            R.Send()
            Exit Sub
        Next
    End Sub
    Private Sub OnHandle(ByVal Ea As SemacV14.Service.ExecuteArgz)
        If Me.IsHandleCreated Then
            ' Ea rides in the sender slot so HandleRead can cast it back; without a created handle
            ' the result is dropped.
            Me.BeginInvoke(New EventHandler(AddressOf HandleRead), New Object() {Ea, Nothing})
        End If
    End Sub
    Private Sub HandleRead(ByVal Sender As Object, ByVal e As System.EventArgs)
        Try
            Dim Ea As SemacV14.Service.ExecuteArgz = Sender

            If Ea.IsCompleted Then

                Dim Ce As SemacV14.Entity.LiftUserlistTypeEntity = Ea.CallbackEntity
                ' Any other type value leaves both radios as they were, yet OK is still enabled
                ' below.
                Select Case Ce.UserlistType
                    Case SemacV14.Request.SetLiftUserlistTypeRequest.LiftUserType.Blacklist
                        Me.radBlacklist.Checked = True
                    Case SemacV14.Request.SetLiftUserlistTypeRequest.LiftUserType.Whitelist
                        Me.radWhitelist.Checked = True
                End Select
                Me.btnOK.Enabled = True

            Else
                MessageBox.Show(Ea.ErrorMessage)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Nothing is sent unless one radio is chosen.
        If Me.radWhitelist.Checked = False AndAlso Me.radBlacklist.Checked = False Then
            Exit Sub
        End If

        Try
            Dim ListResult As New List(Of SemacV14.Service.ExecuteArgz)

            Dim LiftUserType As SemacV14.Request.SetLiftUserlistTypeRequest.LiftUserType

            If Me.radBlacklist.Checked Then
                LiftUserType = SemacV14.Request.SetLiftUserlistTypeRequest.LiftUserType.Blacklist
            ElseIf Me.radWhitelist.Checked Then
                LiftUserType = SemacV14.Request.SetLiftUserlistTypeRequest.LiftUserType.Whitelist
            End If
            ' One set request per entry, so three entries give three ExecuteArgz, all sent through
            ' the Executor dialog before this form closes.
            For Each z In Dic
                Dim Req As New SemacV14.Request.SetLiftUserlistTypeRequest(z.Key, LiftUserType)
                Dim Ea As New SemacV14.Service.ExecuteArgz(z.Value, Req)
                ListResult.Add(Ea)
            Next
            Executor.CreateForm(ListResult, Nothing, "").ShowDialog()
            Me.Close()

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
End Class
