Imports System.Net
Imports System.Net.Sockets
Imports System.IO
Imports System.Threading
Imports System.Text
Public Class frm_wxsetting
    ''' <summary>
    ''' The one connection shared by listen (reads), send_data (writes from the UI thread) and
    ''' FormClosed (closes it); nothing in this form reconnects it.
    ''' </summary>
    Dim client As New TcpClient
    ''' <summary>
    ''' Set by Button1 from the text boxes; read by each Timer1 heartbeat for the sign and by
    ''' fangke.regist to build the openid.
    ''' </summary>
    Dim appId As String
    Dim appKey As String
    ''' <summary>
    ''' Scratch string that listen overwrites for every frame; work gets its own copy as the sender
    ''' argument, so it never reads this field.
    ''' </summary>
    Dim data As String
    Dim ReceiveThread As Thread
    Dim workThread As Thread
    ''' <summary>
    ''' Heartbeat flag: a "success" message in work sets it, each Timer1 tick clears it, and a tick
    ''' that finds it still False closes the form. Starting True lets the first tick pass before any
    ''' acknowledgement can have arrived.
    ''' </summary>
    Dim status As Boolean = True
    ''' <summary>
    ''' Frame length from the current frame's 4-byte header, counting the header itself; 0 means no
    ''' frame is in progress and the next read starts with a header.
    ''' </summary>
    Dim total As Long = 0
    ''' <summary>
    ''' Bytes of a split frame already gathered into recdata, and the offset where the next read is
    ''' copied.
    ''' </summary>
    Dim sys As Long = 0
    ''' <summary>
    ''' sys plus the latest read, compared against recdata's own header to decide whether a split
    ''' frame is complete.
    ''' </summary>
    Dim length_data As Long = 0
    ''' <summary>
    ''' Reassembly buffer; listen resizes it with ReDim for each frame, so its length after the
    ''' first frame no longer matches this declaration.
    ''' </summary>
    Dim recdata(4096) As Byte
    ''' <summary>
    ''' Base address for the notification GET sent after a fangke.regist.
    ''' </summary>
    Public urlser As String = "http://service.example/wpm"

    ''' <summary>
    ''' Runs once per successful connect: if Connect throws, the message is shown and the button
    ''' stays enabled for another try. On success the button is disabled, listen starts reading on
    ''' its own thread, and Timer1 starts the heartbeat, so the reader and heartbeat only exist
    ''' while the connection is open.
    ''' </summary>
    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        ' The gateway's host and port are settings; the user number and key sign every heartbeat.
        appId = TextBox2.Text.Trim
        appKey = TextBox3.Text.Trim
        Try
            ' CInt throws if the Port setting is not numeric, and that lands in the same Catch as
            ' a refused connection.
            client.Connect(Func.GetNodeValue("WeChat/Host"), CInt(Func.GetNodeValue("WeChat/Port")))
        Catch ex As Exception
            MessageBox.Show(ex.Message, "连接微信服务器失败")
            Exit Sub
        End Try
        Button1.Enabled = False
        ' Background, so this endless reading loop does not keep the process alive once the main
        ' form exits.
        ReceiveThread = New Thread(AddressOf listen) With {.IsBackground = True}
        ReceiveThread.Start()
        ' Started only after Connect succeeds, because each tick writes through client.GetStream.
        Timer1.Start()
        MainForm.weixin("微信服务已启动")
    End Sub
    ''' <summary>
    ''' Polls the socket in a loop without sleeping, reading at most 1024 bytes at a time. Each
    ''' frame is a 4-byte big-endian length, counted including those 4 bytes, followed by UTF-8
    ''' JSON. Every decoded payload is handed to work on the UI thread through BeginInvoke.
    ''' </summary>
    Private Sub listen()
        While (True)
            data = String.Empty
            Dim bytes(1023) As Byte
            ' When nothing is waiting, the loop goes straight round again, so this thread stays
            ' busy while the connection is idle.
            If client.GetStream.DataAvailable Then
                Dim count As Long = client.GetStream.Read(bytes, 0, bytes.Length)
                ' A zero total means this read begins a new frame, so its first four bytes are the
                ' header.
                If total = 0 Then
                    ' Big-endian: header bytes 00 00 01 2C give 1*256 + 44 = 300, a frame of 296
                    ' payload bytes plus the header.
                    total = Convert.ToInt64(bytes(0)) * 256 * 256 * 256 + Convert.ToInt64(bytes(1)) * 256 * 256 + Convert.ToInt64(bytes(2)) * 256 + Convert.ToInt64(bytes(3))
                    ' A length under 4 cannot even cover its own header; the state is reset and
                    ' the rest of this read is dropped.
                    If total < 4 Then
                        total = 0
                        sys = 0
                        length_data = 0
                        Continue While
                    End If
                End If
                ' The read holds a whole frame plus more bytes. ReDim to total-5 makes total-4
                ' elements, exactly the payload. For total=100 and count=150, bytes 4..99 are
                ' decoded first.
                If total < count Then
                    ReDim recdata(CInt(total - 5))
                    Array.Copy(bytes, 4, recdata, 0, total - 4)
                    data = Encoding.UTF8.GetString(recdata, 0, recdata.Length)
                    Try
                        ' Queues work on the UI thread with the payload as sender and Nothing as
                        ' e; the empty Catch drops the message if the form can no longer accept
                        ' invokes.
                        Me.BeginInvoke(New EventHandler(AddressOf work), New Object() {data, Nothing})
                    Catch
                    End Try
                    ' At least 4 bytes must follow the first frame. Those 4 are skipped, not read
                    ' as a header, and the second payload runs to the end of the read: 150-100-4 =
                    ' 46 bytes from offset 104 in the example above. Fewer than 4 leftover bytes
                    ' are discarded.
                    If count - total >= 4 Then
                        ReDim recdata(CInt(count - total - 5))
                        Array.Copy(bytes, 4 + total, recdata, 0, count - total - 4)
                        data = Encoding.UTF8.GetString(recdata, 0, recdata.Length)
                        Try
                            Me.BeginInvoke(New EventHandler(AddressOf work), New Object() {data, Nothing})
                        Catch
                        End Try
                    End If
                    ' Whatever the trailing bytes held, the next read is treated as the start of a
                    ' fresh frame.
                    total = 0
                    sys = 0
                    length_data = 0
                ElseIf total = count Then
                    ReDim recdata(CInt(count - 5))
                    Array.Copy(bytes, 4, recdata, 0, count - 4)
                    total = 0
                    sys = 0
                    length_data = 0
                    data = Encoding.UTF8.GetString(recdata, 0, recdata.Length)
                    Try
                        Me.BeginInvoke(New EventHandler(AddressOf work), New Object() {data, Nothing})
                    Catch
                    End Try
                Else
                    ' The frame is larger than this read, so raw bytes, header included, pile up
                    ' in recdata from offset sys. If a read would carry the total past the
                    ' declared length, for instance because it also holds the start of the next
                    ' frame, everything gathered so far is dropped.
                    If sys + count > total Then
                        total = 0
                        sys = 0
                        length_data = 0
                        Continue While
                    End If
                    ' ReDim Preserve keeps earlier chunks while growing the buffer to fit this
                    ' one.
                    If sys + count > recdata.Length Then
                        ReDim Preserve recdata(CInt(sys + count - 1))
                    End If
                    ' The first chunk is copied at offset 0, so recdata(0..3) keep the header that
                    ' the completeness check below re-reads.
                    Array.Copy(bytes, 0, recdata, sys, count)
                    length_data = sys + count
                    ' For a 2500-byte frame read as 1024 + 1024 + 452, length_data runs 1024,
                    ' 2048, 2500; only the last equals the header, and the payload is then
                    ' decoded.
                    If Convert.ToInt64(recdata(0)) * 256 * 256 * 256 + Convert.ToInt64(recdata(1)) * 256 * 256 + Convert.ToInt64(recdata(2)) * 256 + Convert.ToInt64(recdata(3)) <> length_data Then
                        sys = length_data
                    Else
                        ' GetString is given length_data-4 explicitly, so the one spare element in
                        ' this array is never decoded.
                        Dim recdata_t(length_data - 1) As Byte
                        Array.Copy(recdata, 4, recdata_t, 0, length_data - 4)
                        total = 0
                        sys = 0
                        data = Encoding.UTF8.GetString(recdata_t, 0, CInt(length_data - 4))
                        length_data = 0
                        Try
                            Me.BeginInvoke(New EventHandler(AddressOf work), New Object() {data, Nothing})
                        Catch
                        End Try
                    End If
                End If
            End If
        End While
    End Sub
    ''' <summary>
    ''' Handles one inbound message on the UI thread, where the payload string arrives as sender.
    ''' cmd and seq are cut out of the raw text by splitting on ':' and ',' instead of parsing JSON.
    ''' That assumes the layout {"cmd":"…","seq":"…",…}, with cmd first and seq second, both quoted,
    ''' and no ':' inside the cmd value. Each case then deserializes the whole text into its own
    ''' typed class, calls DBStore, and replies with cmd+".resp" and the same seq.
    ''' </summary>
    Private Sub work(sender As Object, e As EventArgs)
        Dim data As String
        ' VB string equality treats Nothing and "" alike, so an empty payload is skipped here.
        If Not sender.ToString = vbNullString Then
            data = sender.ToString
            ' For {"cmd":"baoxiu.submit","seq":"17",…}, Split(":")(1) gives "baoxiu.submit","seq";
            ' Split(",")(0) keeps the quoted name; Substring(1) and the next line strip the two
            ' quotes, leaving baoxiu.submit.
            Dim x_cmd As String = data.Split(":")(1).Split(",")(0).Substring(1)
            x_cmd = x_cmd.Substring(0, x_cmd.Length - 1)
            Select Case x_cmd
                ' A message whose first value is success acknowledges a heartbeat: it re-arms
                ' status for Timer1 and gets no reply.
                Case "success"
                    status = True
                    Exit Sub
            End Select
            Dim cmd As String = data.Split(":")(1).Split(",")(0).Substring(1)
            ' The third ':'-separated part starts with the seq value, which is echoed in the reply
            ' so the gateway can pair it with the request; "17" in the example above.
            Dim seq As String = data.Split(":")(2).Split(",")(0).Substring(1)
            cmd = cmd.Substring(0, cmd.Length - 1)
            seq = seq.Substring(0, seq.Length - 1)
            Select Case cmd
                Case "yezhu.regist"
                    Try
                        ' Any exception, from deserializing, a missing content object, or DBStore,
                        ' falls to the Catch, which sends the same reply with res "failure".
                        Dim request As yezhuregist = Newtonsoft.Json.JsonConvert.DeserializeObject(Of yezhuregist)(data)
                        Dim weixin As String = request.content.weixin
                        Dim Name As String = request.content.Name
                        Dim Sex As String = request.content.Sex
                        Dim Phone As String = request.content.Phone
                        Dim CreNo As String = request.content.CreNo
                        Dim Department As String = request.content.Department
                        ' The registration time is taken from this machine's clock, not from the
                        ' request.
                        Dim Time As DateTime = Date.Now
                        DBStore.yezhuadd(Name, weixin, Sex, Phone, CreNo, Department, Time)
                        ' check is a Structure, so Dim gives a usable value without New; its three
                        ' fields become the reply's JSON keys.
                        Dim response As check
                        response.cmd = "yezhu.regist.resp"
                        response.seq = seq
                        response.res = "success"
                        Dim response_data = Newtonsoft.Json.JsonConvert.SerializeObject(response)
                        Dim bytes_data = str2byte(response_data)
                        send_data(bytes_data)
                    Catch
                        Dim response As check
                        response.cmd = "yezhu.regist.resp"
                        response.seq = seq
                        response.res = "failure"
                        Dim response_data = Newtonsoft.Json.JsonConvert.SerializeObject(response)
                        Dim bytes_data = str2byte(response_data)
                        send_data(bytes_data)
                    End Try
                Case "fangke.regist"
                    Try
                        Dim request As fangkeregist = Newtonsoft.Json.JsonConvert.DeserializeObject(Of fangkeregist)(data)
                        Dim weixin As String = request.content.weixin
                        Dim Name As String = request.content.Name
                        Dim Phone As String = request.content.Phone
                        Dim time As DateTime = request.content.time
                        Dim note As String = request.content.note
                        ' note must contain at least one '$': snumber is the text between the
                        ' first and second '$', and note keeps only what comes before the first
                        ' '#'. For "room#x$42$", snumber is "42" and note is "room". Without a
                        ' '$', the index throws and a failure reply is sent.
                        Dim snumber As String = note.Split("$")(1)
                        note = note.Split("#")(0)
                        Dim regtime As DateTime = DateTime.Now
                        ' appId followed by the current Unix time in milliseconds: appId "100" at
                        ' 1700000000000 ms gives "1001700000000000". Two registrations in the same
                        ' millisecond get the same value.
                        Dim openid As String = appId + CLng((DateTime.UtcNow - New DateTime(1970, 1, 1, 0, 0, 0, 0, DateTimeKind.Utc)).TotalMilliseconds).ToString()
                        DBStore.fangkeadd(weixin, Name, Phone, note, snumber, time, openid, regtime)
                        Dim response As check
                        response.cmd = "fangke.regist.resp"
                        response.seq = seq
                        response.res = "success"
                        Dim response_data = Newtonsoft.Json.JsonConvert.SerializeObject(response)
                        Dim bytes_data = str2byte(response_data)
                        ' The success reply goes out before the follow-up update and notification
                        ' below run.
                        send_data(bytes_data)
                        Try
                            ' A failing follow-up update is ignored; the row was already stored by
                            ' fangkeadd.
                            DBStore.fangkeupdatebyweixin(weixin)
                        Catch
                        End Try
                        ' GET query carrying toUser, templateId, a redirect address that is
                        ' already percent-encoded and embeds appId and openid, and a content
                        ' field. Only the two names are encoded here; the rest is used as it
                        ' stands.
                        Dim openidurl As String = urlser + "/notify/trade?toUser=" + WebUtility.UrlEncode(weixin) + "&templateId=YOUR_TEMPLATE_ID&url=" + "https%3A%2F%2Fopen.weixin.qq.com%2Fconnect%2Foauth2%2Fauthorize%3Fappid%3DYOUR_WECHAT_APPID%26redirect_uri%3Dhttp%3A%2F%2Fservice.example%2Fwpm%2Fvisitor%2Finfo%2F" + appId + "%2F" + openid + "%26response_type%3Dcode%26scope%3Dsnsapi_userinfo%26state%3DSTATE%23wechat_redirect%0A" + "&content=first:" + WebUtility.UrlEncode(DBStore.yezhunameget(weixin)) + "|keyword1:" + WebUtility.UrlEncode(Name) + "的访客权限申请" + "|keyword2:" + "审核通过"
                        Dim req As HttpWebRequest
                        req = DirectCast(HttpWebRequest.Create(openidurl), HttpWebRequest)
                        req.Method = "GET"
                        Try
                            ' The response body is read only to complete the request; its text is
                            ' not used, and success or failure shows only on the console.
                            Dim strm As New StreamReader(req.GetResponse.GetResponseStream)
                            Dim text As String = strm.ReadToEnd
                            Console.Write("访客模板消息已推送")


                        Catch
                            Console.Write("远程服务异常", "推送失败")

                        End Try
                    Catch
                        Dim response As check
                        response.cmd = "fangke.regist.resp"
                        response.seq = seq
                        response.res = "failure"
                        Dim response_data = Newtonsoft.Json.JsonConvert.SerializeObject(response)
                        Dim bytes_data = str2byte(response_data)
                        send_data(bytes_data)
                    End Try
                Case "baoxiu.submit"
                    Try
                        Dim request As baoxiu = Newtonsoft.Json.JsonConvert.DeserializeObject(Of baoxiu)(data)
                        Dim weixin As String = request.content.weixin
                        Dim note As String = request.content.note
                        Dim time As DateTime = DateTime.Now
                        DBStore.baoxiuadd(weixin, note, time)
                        Dim response As check
                        response.cmd = "baoxiu.submit.resp"
                        response.seq = seq
                        response.res = "success"
                        Dim response_data = Newtonsoft.Json.JsonConvert.SerializeObject(response)
                        Dim bytes_data = str2byte(response_data)
                        send_data(bytes_data)
                        Try
                            DBStore.baoxiuupdatebyweixin(weixin)
                        Catch
                        End Try
                    Catch
                        Dim response As check
                        response.cmd = "baoxiu.submit.resp"
                        response.seq = seq
                        response.res = "failure"
                        Dim response_data = Newtonsoft.Json.JsonConvert.SerializeObject(response)
                        Dim bytes_data = str2byte(response_data)
                        send_data(bytes_data)
                    End Try
                Case "fangke.submit"
                    Try
                        ' If the weixin stored for this cardNo differs from the sender's, the
                        ' record is updated; either way the reply is success unless something
                        ' throws.
                        Dim request As fangkesubmit = Newtonsoft.Json.JsonConvert.DeserializeObject(Of fangkesubmit)(data)
                        Dim weixin As String = request.content.weixin
                        Dim cardNo As String = request.content.cardNo
                        If DBStore.yezhuweixinget2(cardNo) <> weixin Then
                            DBStore.Updatafangkeweixin(weixin, cardNo)
                        End If
                        Dim response As check
                        response.cmd = "fangke.submit.resp"
                        response.seq = seq
                        response.res = "success"
                        Dim response_data = Newtonsoft.Json.JsonConvert.SerializeObject(response)
                        Dim bytes_data = str2byte(response_data)
                        send_data(bytes_data)
                    Catch
                        Dim response As check
                        response.cmd = "fangke.submit.resp"
                        response.seq = seq
                        response.res = "failure"
                        Dim response_data = Newtonsoft.Json.JsonConvert.SerializeObject(response)
                        Dim bytes_data = str2byte(response_data)
                        send_data(bytes_data)
                    End Try
                Case "fangke.auth"
                    Try
                        ' res starts as failure and becomes success only when both DBStore checks
                        ' pass, so a refusal still gets a reply, not silence.
                        Dim request As fangkeauth = Newtonsoft.Json.JsonConvert.DeserializeObject(Of fangkeauth)(data)
                        Dim weixin As String = request.content.weixin
                        Dim uid As String = request.content.uid
                        Dim response As check
                        response.cmd = "fangke.auth.resp"
                        response.seq = seq
                        response.res = "failure"
                        If DBStore.fangkeopendoor(weixin) Then
                            ' uid arrives as a string; Convert.ToInt32 throws on a non-number,
                            ' which becomes the failure reply.
                            If DBStore.fangkedoorid(Convert.ToInt32(uid)) Then
                                response.res = "success"
                                '开门
                                Dim request2 = New SemacV14.Request.PulseOpenDoorRequest(Convert.ToInt32(uid), SemacV14.Define.DoorNo.ALL)
                                Dim channelIDX = Terminal.GetChannelID(Convert.ToInt32(uid))
                                ' Just builds the execute arguments; it is called once, straight
                                ' away, to fill the list.
                                Dim x = Function() New SemacV14.Service.ExecuteArgz(channelIDX, request2)

                                Dim argzList = New List(Of SemacV14.Service.ExecuteArgz) From {
                                     x()
                                }
                                Dim exctr = Executor.CreateForm(argzList, Nothing, "")
                                ' ShowDialog blocks the UI thread until the executor window
                                ' closes, so this reply and every other queued message wait for
                                ' it.
                                exctr.ShowDialog()
                            End If

                        End If
                        Dim response_data = Newtonsoft.Json.JsonConvert.SerializeObject(response)
                        Dim bytes_data = str2byte(response_data)
                        send_data(bytes_data)
                    Catch
                        Dim response As check
                        response.cmd = "fangke.auth.resp"
                        response.seq = seq
                        response.res = "failure"
                        Dim response_data = Newtonsoft.Json.JsonConvert.SerializeObject(response)
                        Dim bytes_data = str2byte(response_data)
                        send_data(bytes_data)
                    End Try
                Case "zhangdan.init"
                    ' Unlike the registration cases, a failure here sends no reply at all.
                    Try
                        Dim request As zhangdan_init = Newtonsoft.Json.JsonConvert.DeserializeObject(Of zhangdan_init)(data)
                        Dim weixin As String = request.content.weixin
                        ' The sender's house id keys the three last-paid dates and the house
                        ' amount; the water and electricity amounts come from the zero-argument
                        ' DBStore calls, not from the house.
                        Dim newhouseid = DBStore.getyezhuhouseid(weixin)
                        Dim time01 As DateTime = DBStore.getwuyefei_time(newhouseid)
                        Dim time02 As DateTime = DBStore.getshuifei_time(newhouseid)
                        Dim time03 As DateTime = DBStore.getdianfei_time(newhouseid)
                        Dim group02 As String = DBStore.getshuifei()
                        Dim group03 As String = DBStore.getdianfei()
                        Dim coefficient As String = DBStore.wxfeeget
                        ' House amount times the fee coefficient, both parsed as Double in the
                        ' current culture: 120 and 1.5 give 180, then converted to String for the
                        ' reply.
                        Dim group01 As String = Convert.ToDouble(DBStore.getwuyefei(newhouseid)) * Convert.ToDouble(coefficient)
                        Dim responsedate = New zhangdan()
                        responsedate.content = New content_zhangdan()
                        responsedate.cmd = "zhangdan.init.resp"
                        responsedate.seq = seq
                        responsedate.res = "success"
                        responsedate.content.weixin = weixin
                        ' Short-date text in the current culture, with slashes turned into
                        ' hyphens; cultures that use other separators are left as they are.
                        responsedate.content.time01 = FormatDateTime(time01, DateFormat.ShortDate).Replace("/", "-")
                        responsedate.content.time02 = FormatDateTime(time02, DateFormat.ShortDate).Replace("/", "-")
                        responsedate.content.time03 = FormatDateTime(time03, DateFormat.ShortDate).Replace("/", "-")
                        ' time11 to time13 are all today's date and are offered as the new end
                        ' dates.
                        responsedate.content.time11 = FormatDateTime(Date.Now.Date, DateFormat.ShortDate).Replace("/", "-")
                        responsedate.content.time12 = FormatDateTime(Date.Now.Date, DateFormat.ShortDate).Replace("/", "-")
                        responsedate.content.time13 = FormatDateTime(Date.Now.Date, DateFormat.ShortDate).Replace("/", "-")
                        responsedate.content.group01 = group01
                        responsedate.content.group02 = group02
                        responsedate.content.group03 = group03
                        Dim response_data = Newtonsoft.Json.JsonConvert.SerializeObject(responsedate)
                        Dim bytes_data = str2byte(response_data)
                        send_data(bytes_data)
                    Catch
                    End Try
                Case "zhangdan.submit"
                    Try
                        ' The submit request uses the same zhangdan class as the init reply. The
                        ' date strings and amounts are passed to DBStore exactly as the client
                        ' sent them.
                        Dim request As zhangdan = Newtonsoft.Json.JsonConvert.DeserializeObject(Of zhangdan)(data)
                        Dim weixin As String = request.content.weixin
                        Dim time11 As String = request.content.time11
                        Dim time02 As String = request.content.time02
                        Dim time12 As String = request.content.time12
                        Dim time03 As String = request.content.time03
                        Dim time13 As String = request.content.time13
                        Dim group01 As String = request.content.group01
                        Dim group02 As String = request.content.group02
                        Dim group03 As String = request.content.group03
                        Dim time As DateTime = DateTime.Now
                        Dim houseid = DBStore.getyezhuhouseid(weixin)
                        ' The three inserts run in order with no rollback: if the water or
                        ' electricity insert throws, the earlier inserts stay and the client gets
                        ' "failure".
                        DBStore.housefeeadd(houseid, group01, time11)
                        DBStore.shuifeeadd(houseid, group02, time02, time12)
                        DBStore.dianfeeadd(houseid, group03, time03, time13)
                        Dim response As check
                        response.cmd = "zhangdan.submit.resp"
                        response.seq = seq
                        response.res = "success"
                        Dim response_data = Newtonsoft.Json.JsonConvert.SerializeObject(response)
                        Dim bytes_data = str2byte(response_data)
                        send_data(bytes_data)

                    Catch
                        Dim response As check
                        response.cmd = "zhangdan.submit.resp"
                        response.seq = seq
                        response.res = "failure"
                        Dim response_data = Newtonsoft.Json.JsonConvert.SerializeObject(response)
                        Dim bytes_data = str2byte(response_data)
                        send_data(bytes_data)
                    End Try
                Case "zixun.submit"
                    Try
                        ' ID is passed to getzixun as the client sent it, and every returned row
                        ' becomes one list entry. An empty table gives an empty list with res
                        ' "success"; any error sends no reply.
                        Dim request As zixun_req = Newtonsoft.Json.JsonConvert.DeserializeObject(Of zixun_req)(data)
                        Dim ID As Long = request.content.ID
                        Dim response As New zixun_resp
                        response.cmd = "zixun.submit.resp"
                        response.seq = seq
                        response.res = "success"
                        Dim data_table As DataTable = DBStore.getzixun(ID)
                        Dim length As Integer = data_table.Rows.Count
                        Dim list As New List(Of content_zixun_resp)
                        For i = 0 To length - 1
                            Dim content As New content_zixun_resp
                            ' Row values are converted implicitly, so a DBNull in a string column
                            ' throws and no reply is sent.
                            content.ID = data_table.Rows(i)("ID")
                            content.text = data_table.Rows(i)("text")
                            content.title = data_table.Rows(i)("title")
                            content.time = FormatDateTime(data_table.Rows(i)("time"), DateFormat.ShortDate).Replace("/", "-")
                            list.Add(content)
                        Next
                        response.content = list
                        Dim response_data = Newtonsoft.Json.JsonConvert.SerializeObject(response)
                        Dim bytes_data = str2byte(response_data)
                        send_data(bytes_data)
                    Catch
                    End Try
                Case "wuye.submit"
                    Try
                        ' Like zixun.submit, but the rows come from the sender's house id, mapped
                        ' Amount→value, Operator→status, ExpireDate→endtime, AddDate→addtime.
                        Dim request As wuye_req = Newtonsoft.Json.JsonConvert.DeserializeObject(Of wuye_req)(data)
                        Dim ID As Long = request.content.ID
                        Dim weixin As String = request.content.weixin
                        Dim response As New wuye_resp
                        response.cmd = "wuye.submit.resp"
                        response.seq = seq
                        response.res = "success"
                        Dim houseid As String = DBStore.getyezhuhouseid(weixin)
                        Dim data_table As DataTable = DBStore.getwuye(ID, houseid)
                        Dim length As Integer = data_table.Rows.Count
                        Dim list As New List(Of content_wuye_resp)
                        For i = 0 To length - 1
                            Dim content As New content_wuye_resp
                            content.ID = data_table.Rows(i)("ID")
                            content.value = data_table.Rows(i)("Amount")
                            content.status = data_table.Rows(i)("Operator")
                            content.endtime = FormatDateTime(data_table.Rows(i)("ExpireDate"), DateFormat.ShortDate).Replace("/", "-")
                            content.addtime = FormatDateTime(data_table.Rows(i)("AddDate"), DateFormat.ShortDate).Replace("/", "-")
                            list.Add(content)
                        Next
                        response.content = list
                        Dim response_data = Newtonsoft.Json.JsonConvert.SerializeObject(response)
                        Dim bytes_data = str2byte(response_data)
                        send_data(bytes_data)
                    Catch ex As Exception
                    End Try
                Case "shuifei.submit"
                    Try
                        ' Same shape as wuye.submit, using the two-argument getshuifei and the
                        ' columns fcFee, fcOutdate and adddate.
                        Dim request As shuifei_req = Newtonsoft.Json.JsonConvert.DeserializeObject(Of shuifei_req)(data)
                        Dim ID As Long = request.content.ID
                        Dim weixin As String = request.content.weixin
                        Dim response As New shuifei_resp
                        response.cmd = "shuifei.submit.resp"
                        response.seq = seq
                        response.res = "success"
                        Dim houseid As String = DBStore.getyezhuhouseid(weixin)
                        Dim data_table As DataTable = DBStore.getshuifei(ID, houseid)
                        Dim length As Integer = data_table.Rows.Count
                        Dim list As New List(Of content_shuifei_resp)
                        For i = 0 To length - 1
                            Dim content As New content_shuifei_resp
                            content.ID = data_table.Rows(i)("ID")
                            content.value = data_table.Rows(i)("fcFee")
                            content.status = data_table.Rows(i)("Operator")
                            content.endtime = FormatDateTime(data_table.Rows(i)("fcOutdate"), DateFormat.ShortDate).Replace("/", "-")
                            content.addtime = FormatDateTime(data_table.Rows(i)("adddate"), DateFormat.ShortDate).Replace("/", "-")
                            list.Add(content)
                        Next
                        response.content = list
                        Dim response_data = Newtonsoft.Json.JsonConvert.SerializeObject(response)
                        Dim bytes_data = str2byte(response_data)
                        send_data(bytes_data)
                    Catch ex As Exception
                    End Try
                Case "dianfei.submit"
                    Try
                        ' Same as shuifei.submit except for the DBStore lookup; the column names
                        ' are identical.
                        Dim request As dianfei_req = Newtonsoft.Json.JsonConvert.DeserializeObject(Of dianfei_req)(data)
                        Dim ID As Long = request.content.ID
                        Dim weixin As String = request.content.weixin
                        Dim response As New dianfei_resp
                        response.cmd = "dianfei.submit.resp"
                        response.seq = seq
                        response.res = "success"
                        Dim houseid As String = DBStore.getyezhuhouseid(weixin)
                        Dim data_table As DataTable = DBStore.getdianfei(ID, houseid)
                        Dim length As Integer = data_table.Rows.Count
                        Dim list As New List(Of content_dianfei_resp)
                        For i = 0 To length - 1
                            Dim content As New content_dianfei_resp
                            content.ID = data_table.Rows(i)("ID")
                            content.value = data_table.Rows(i)("fcFee")
                            content.status = data_table.Rows(i)("Operator")
                            content.endtime = FormatDateTime(data_table.Rows(i)("fcOutdate"), DateFormat.ShortDate).Replace("/", "-")
                            content.addtime = FormatDateTime(data_table.Rows(i)("adddate"), DateFormat.ShortDate).Replace("/", "-")
                            list.Add(content)
                        Next
                        response.content = list
                        Dim response_data = Newtonsoft.Json.JsonConvert.SerializeObject(response)
                        Dim bytes_data = str2byte(response_data)
                        send_data(bytes_data)
                    Catch ex As Exception
                    End Try
                Case "fangkelog.submit"
                    Try
                        ' Keyed directly by the sender's weixin, with no house-id lookup, unlike
                        ' the three fee queries.
                        Dim request As fangkelog_req = Newtonsoft.Json.JsonConvert.DeserializeObject(Of fangkelog_req)(data)
                        Dim ID As Long = request.content.ID
                        Dim weixin As String = request.content.weixin
                        Dim response As New fangkelog_resp
                        response.cmd = "fangkelog.submit.resp"
                        response.seq = seq
                        response.res = "success"
                        Dim data_table As DataTable = DBStore.getfangkelog(ID, weixin)
                        Dim length As Integer = data_table.Rows.Count
                        Dim list As New List(Of content_fangkelog_resp)
                        For i = 0 To length - 1
                            Dim content As New content_fangkelog_resp
                            content.ID = data_table.Rows(i)("ID")
                            content.note = data_table.Rows(i)("note")
                            content.visitorname = data_table.Rows(i)("visitorname")
                            content.reqtime = FormatDateTime(data_table.Rows(i)("reqtime"), DateFormat.ShortDate).Replace("/", "-")
                            content.time = FormatDateTime(data_table.Rows(i)("time"), DateFormat.ShortDate).Replace("/", "-")
                            list.Add(content)
                        Next
                        response.content = list
                        Dim response_data = Newtonsoft.Json.JsonConvert.SerializeObject(response)
                        Dim bytes_data = str2byte(response_data)
                        send_data(bytes_data)
                    Catch ex As Exception
                    End Try
            End Select
        End If
    End Sub
    ''' <summary>
    ''' Writes one frame under a lock on the client's stream, so UI-thread writers do not
    ''' interleave. The prefix holds only the payload length, big-endian, without the 4 header
    ''' bytes: a 40-byte payload goes out as 00 00 00 28 followed by the 40 bytes. Every exception
    ''' is swallowed, so a lost connection shows up only as missing heartbeat acknowledgements.
    ''' </summary>
    Private Sub send_data(ByVal bytes As Byte())
        Try
            SyncLock (client.GetStream)
                Dim streamWriter As NetworkStream = client.GetStream()
                Dim strMessageLength As Integer = bytes.Length
                ' VB's upper bound makes len+5 elements; writing Length-1 sends exactly the 4
                ' header bytes and the len payload bytes.
                Dim msg(strMessageLength + 4) As Byte
                ' For 300: bytes 0, 0, 1 and 44, from high to low.
                msg(0) = strMessageLength >> 24 And &HFF
                msg(1) = strMessageLength >> 16 And &HFF
                msg(2) = strMessageLength >> 8 And &HFF
                msg(3) = strMessageLength And &HFF
                For i = 0 To strMessageLength - 1
                    msg(i + 4) = bytes(i)
                Next
                streamWriter.Write(msg, 0, msg.Length - 1)
            End SyncLock
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' UTF-8, the same encoding listen uses to decode inbound payloads.
    ''' </summary>
    Private Function str2byte(ByVal str As String) As Byte()
        Return Encoding.UTF8.GetBytes(str)
    End Function
    Structure check
        Dim cmd As String
        Dim seq As String
        Dim res As String
    End Structure
    Structure content_xintiao
        Dim appId As String
        Dim sign As String
    End Structure
    ''' <summary>
    ''' Heartbeat envelope sent on every Timer1 tick; its content carries appId and the sign.
    ''' </summary>
    Structure xintiao
        Dim cmd As String
        Dim seq As String
        Dim content As content_xintiao
    End Structure
    ''' <summary>
    ''' Heartbeat watchdog. Each tick expects that a "success" has arrived since the last one: tick
    ''' 1 clears status and sends; an acknowledgement sets it back; a tick that finds it still False
    ''' reports the service stopped and closes the form. Closing runs FormClosed, which ends listen
    ''' and the connection.
    ''' </summary>
    Private Sub Timer1_Tick(sender As System.Object, e As System.EventArgs) Handles Timer1.Tick
        If status Then
            status = False
        Else
            Console.Write("微信服务请求失败")
            MainForm.weixin("微信服务已停止")
            Me.Close()
        End If
        Dim request As xintiao
        request.cmd = "server.regist"
        ' Unix time in milliseconds, implicitly turned into the String seq.
        request.seq = CLng((DateTime.UtcNow - New DateTime(1970, 1, 1, 0, 0, 0, 0, DateTimeKind.Utc)).TotalMilliseconds)
        request.content.appId = appId
        ' Lowercase hex MD5 of appId joined directly to appKey; the helper returns uppercase hex,
        ' hence ToLower.
        request.content.sign = System.Web.Security.FormsAuthentication.HashPasswordForStoringInConfigFile(request.content.appId + appKey, "MD5").ToLower()
        Dim req_data = Newtonsoft.Json.JsonConvert.SerializeObject(request)
        Dim req_bytes = str2byte(req_data)
        send_data(req_bytes)
    End Sub

    ''' <summary>
    ''' Pulse-opens all doors on device number 10, through the same Terminal and Executor path that
    ''' fangke.auth uses.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Dim channelIDX = Terminal.GetChannelID(10)
        ' If Terminal has no channel for device 10, the click does nothing.
        If String.IsNullOrEmpty(channelIDX) = False Then
            Dim request = New SemacV14.Request.PulseOpenDoorRequest(10, SemacV14.Define.DoorNo.ALL)
            Dim x = New SemacV14.Service.ExecuteArgz(channelIDX, request)

            Dim argzList = New List(Of SemacV14.Service.ExecuteArgz) From {
                 x
            }
            Dim exctr = Executor.CreateForm(argzList, Nothing, "")
            exctr.ShowDialog()
        End If

    End Sub

    Private Sub frm_wxsetting_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' The service stops with its window: the reading thread first, then the connection.
        If ReceiveThread IsNot Nothing Then ReceiveThread.Abort() : ReceiveThread.Join()
        ' Reached both when the user closes the window and when Timer1 gives up after a missed
        ' acknowledgement.
        client.Close()
    End Sub
    ''' <summary>
    ''' Inbound yezhu.regist message. Json.NET fills these public fields by name, so they must match
    ''' the keys the gateway sends.
    ''' </summary>
    Public Class yezhuregist
        Public cmd As String
        Public seq As String
        Public content As content_yezhuregist
    End Class
    Public Class content_yezhuregist
        Public weixin As String
        Public Name As String
        Public Sex As String
        Public Phone As String
        Public CreNo As String
        Public Department As String
    End Class
    Public Class fangkeregist
        Public cmd As String
        Public seq As String
        Public content As content_fangkeregist
    End Class
    ''' <summary>
    ''' time is parsed by Json.NET into a DateTime; note must carry the '$' and '#' markers that
    ''' fangke.regist splits on.
    ''' </summary>
    Public Class content_fangkeregist
        Public weixin As String
        Public Name As String
        Public Phone As String
        Public time As DateTime
        Public note As String
    End Class
    Public Class baoxiu
        Public cmd As String
        Public seq As String
        Public content As content_baoxiu
    End Class
    Public Class content_baoxiu
        Public weixin As String
        Public note As String
    End Class
    Public Class zhangdan_init
        Public cmd As String
        Public seq As String
        Public content As content_zhangdan_init
    End Class
    Public Class content_zhangdan_init
        Public weixin As String
    End Class
    ''' <summary>
    ''' Serves both as the zhangdan.init reply and as the zhangdan.submit request, so both
    ''' directions share these field names.
    ''' </summary>
    Public Class zhangdan
        Public cmd As String
        Public seq As String
        Public res As String
        Public content As content_zhangdan
    End Class
    ''' <summary>
    ''' init fills every field. submit reads weixin, time02, time03, time11 to time13 and the three
    ''' groups; time01 is not read on submit.
    ''' </summary>
    Public Class content_zhangdan
        Public weixin As String
        Public time01 As String
        Public time11 As String
        Public time02 As String
        Public time12 As String
        Public time03 As String
        Public time13 As String
        Public group01 As String
        Public group02 As String
        Public group03 As String
    End Class
    Public Class zixun_req
        Public cmd As String
        Public seq As String
        Public content As content_zixun_req
    End Class
    Public Class content_zixun_req
        Public ID As Long
    End Class
    ''' <summary>
    ''' The reply's content is a JSON array, one element per row returned by getzixun.
    ''' </summary>
    Public Class zixun_resp
        Public cmd As String
        Public seq As String
        Public res As String
        Public content As List(Of content_zixun_resp)
    End Class
    Public Class content_zixun_resp
        Public ID As Long
        Public title As String
        Public text As String
        Public time As String
    End Class
    Public Class wuye_req
        Public cmd As String
        Public seq As String
        Public content As content_wuye_req
    End Class
    Public Class content_wuye_req
        Public ID As Long
        Public weixin As String
    End Class
    Public Class wuye_resp
        Public cmd As String
        Public seq As String
        Public res As String
        Public content As List(Of content_wuye_resp)
    End Class
    ''' <summary>
    ''' value and status come from the Amount and Operator columns; both dates are culture
    ''' short-date text with hyphens.
    ''' </summary>
    Public Class content_wuye_resp
        Public ID As Long
        Public value As String
        Public endtime As String
        Public addtime As String
        Public status As String
    End Class
    Public Class shuifei_req
        Public cmd As String
        Public seq As String
        Public content As content_shuifei_req
    End Class
    Public Class content_shuifei_req
        Public ID As Long
        Public weixin As String
    End Class
    Public Class shuifei_resp
        Public cmd As String
        Public seq As String
        Public res As String
        Public content As List(Of content_shuifei_resp)
    End Class
    ''' <summary>
    ''' Filled from fcFee, Operator, fcOutdate and adddate, like its dianfei counterpart.
    ''' </summary>
    Public Class content_shuifei_resp
        Public ID As Long
        Public value As String
        Public endtime As String
        Public addtime As String
        Public status As String
    End Class
    Public Class dianfei_req
        Public cmd As String
        Public seq As String
        Public content As content_dianfei_req
    End Class
    Public Class content_dianfei_req
        Public ID As Long
        Public weixin As String
    End Class
    Public Class dianfei_resp
        Public cmd As String
        Public seq As String
        Public res As String
        Public content As List(Of content_dianfei_resp)
    End Class
    Public Class content_dianfei_resp
        Public ID As Long
        Public value As String
        Public endtime As String
        Public addtime As String
        Public status As String
    End Class
    Public Class fangkelog_req
        Public cmd As String
        Public seq As String
        Public content As content_fangkelog_req
    End Class
    Public Class content_fangkelog_req
        Public ID As Long
        Public weixin As String
    End Class
    Public Class fangkelog_resp
        Public cmd As String
        Public seq As String
        Public res As String
        Public content As List(Of content_fangkelog_resp)
    End Class
    ''' <summary>
    ''' reqtime and time are both reduced to short-date text, so the time of day is dropped.
    ''' </summary>
    Public Class content_fangkelog_resp
        Public ID As Long
        Public visitorname As String
        Public note As String
        Public reqtime As String
        Public time As String
    End Class
    Public Class fangkesubmit
        Public cmd As String
        Public seq As String
        Public content As content_fangkesubmit
    End Class
    ''' <summary>
    ''' cardNo selects the record whose weixin may be replaced by the sender's.
    ''' </summary>
    Public Class content_fangkesubmit
        Public cardNo As String
        Public weixin As String
    End Class
    Public Class fangkeauth
        Public cmd As String
        Public seq As String
        Public content As content_fangkeauth
    End Class
    ''' <summary>
    ''' uid is a string on the wire; fangke.auth converts it to Int32 for both the DBStore check and
    ''' the device request.
    ''' </summary>
    Public Class content_fangkeauth
        Public uid As String
        Public weixin As String
    End Class
End Class
