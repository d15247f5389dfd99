' Enforces a trial period by counting elapsed usage. The count is kept as encrypted XML both in
' the client config node Application/TagUT and in the TrialInfo sysPara row. Check takes the
' larger of the two stored counts when the control is built. A 30-minute timer adds 30 to the
' shared CurrentTime and writes it back to both stores. Once the count reaches TrialMaxTime, or
' any stored value cannot be read, InvokeEnd shows a message on the UI thread and terminates the
' application.
Imports Microsoft.Win32
Imports Solledex.Law
Imports Pool.DBCommon
Imports Pool.Func
Imports System
Imports System.IO
Imports System.Runtime.CompilerServices
Imports System.Text
Imports System.Windows.Forms
Imports System.Xml
Public Class TrialCheckControl
    '试用版
    Private myTimer As System.Threading.Timer = Nothing
    Private ReadOnly WaitTime As Int32 = 30 * 60 * 1000

    ''' <summary>
    ''' Shared elapsed count loaded by Check and advanced by DoTimer.
    ''' </summary>
    Private Shared CurrentTime As Int64 = 0

    Public Sub New()
        InitializeComponent()
        If IsInTrial = False Then Exit Sub
        myTimer = New System.Threading.Timer(AddressOf DoTimer, Nothing, WaitTime, WaitTime) '每30分钟
        Check() '检查是否已用完
    End Sub
    Private Sub Check()
        Try
            If IsInTrial = False Then Exit Sub
            Dim sRe As String = Pool.Func.GetNodeValue("Application/TagUT")

            Dim RegTime As UInt64
            Dim DBTime As UInt64

            If String.IsNullOrEmpty(sRe) = False Then
                sRe = CStr(GetElapsedTime(sRe))
                RegTime = CULng(sRe)
            End If

            Dim ParaType As Para.SysParaType = Para.SysParaType.TrialInfo

            Using Rdt As System.Data.DataTable = DBCommon.GetDatatable("select * from sysPara where Flag=" & CInt(ParaType))
                If Rdt.Rows.Count > 0 Then
                    Dim B() As Byte = CType(Rdt.Rows(0)("Data"), Byte())
                    ' Trims NUL characters from the stored bytes before decrypting.
                    sRe = Encoding.UTF8.GetString(B).Trim(Chr(0))

                    DBTime = CULng(GetElapsedTime(sRe))
                End If
            End Using
            ' Uses the larger count, e.g. config 120 and database 150 give 150. Resetting one
            ' store therefore does not lower the count.
            If DBTime > RegTime Then RegTime = DBTime

            CurrentTime = CLng(RegTime)
            If CurrentTime >= TrialMaxTime Then
                InvokeEnd(Nothing, Nothing)
            End If
        Catch ex As Exception
            'File or registry missing.  Don't trust this user.
            InvokeEnd(Nothing, Nothing)
        End Try
    End Sub

    Private Sub DoTimer(ByVal obj As Object)
        Try
            ' Adds 30 per 30-minute tick, then persists the new value to both stores.
            CurrentTime += 30
            If CurrentTime >= TrialMaxTime Then
                myTimer.Dispose()
                InvokeEnd(Nothing, Nothing)
                Exit Sub
            End If

            Dim sSave As String = GetEncryptString(CurrentTime)
            Pool.Func.WriteConfig("Application/TagUT", sSave)

            WriteDB(sSave)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub InvokeEnd(ByVal sender As Object, ByVal e As EventArgs)
        If Me.InvokeRequired Then
            ' Timer callbacks run off the UI thread, so the call is re-posted to the control's
            ' thread before any UI is shown.
            Me.BeginInvoke(New EventHandler(AddressOf InvokeEnd))
        Else
            Try
                If IsNothing(myTimer) = False Then
                    myTimer.Dispose()
                    myTimer = Nothing
                End If
            Catch ex As Exception
            End Try
            MessageBox.Show("试用期已到，谢谢使用！", Pool.PubDefine.ApplicationTitle)
            End
        End If
    End Sub

    Public Sub DoUpdate()
        DoTimer(Nothing)
    End Sub
    Public Shared Sub WriteDB(ByVal Value As String) '将这个参数写入到数据库中去
        Try
            Dim NewSys As New DBData.SysPara
            NewSys.Flag = Para.SysParaType.TrialInfo
            NewSys.Data = Encoding.UTF8.GetBytes(Value)
            DBStore.AddSysPara(NewSys)
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub
    Public Shared Sub WriteReg(ByVal Value As String) '将这个字符串写入到注册表中  Shared Value
    End Sub
    Public Shared Function ReadReg() As String '此函数读出注册表中的内容
        Return Nothing
    End Function

    Public Shared Sub WriteAll(ByVal TimeUsed As Long)
        'TagUT节点的值
        Dim sSave As String = GetEncryptString(TimeUsed)

        Pool.Func.WriteConfig("Application/TagUT", sSave)       '将这个参数写入到客户端中去

        WriteDB(sSave)                              '将这个参数写入到数据库中去
    End Sub
    ''' <summary>
    ''' Reverses GetEncryptString: decrypts, then parses lists/TimeElapsed. External resolution is
    ''' turned off for the load, and an empty input counts as 0.
    ''' </summary>
    Private Function GetElapsedTime(ByVal sRe As String) As Long
        If String.IsNullOrEmpty(sRe) Then Return 0
        sRe = Crypto.Decrypt(sRe)
        Dim Dom As New XmlDocument
        Dom.XmlResolver = Nothing
        Dom.LoadXml(sRe)
        sRe = Dom.SelectSingleNode("lists/TimeElapsed").InnerText
        Return CLng(sRe)
    End Function
    ''' <summary>
    ''' Builds the lists document with DateTime, ExpireDate and TimeElapsed elements, then encrypts
    ''' its text.
    ''' </summary>
    Private Shared Function GetEncryptString(ByVal TimeUsed As Long) As String
        Dim DocuIni As XmlDocument = GetDefaultXMLDocument()
        Dim Root As XmlElement = CType(DocuIni.SelectSingleNode("lists"), XmlElement)
        Dim ele As XmlElement = DocuIni.CreateElement("ExpireDate")
        ele.InnerText = TrialMaxDate.ToString("d")
        Root.AppendChild(ele)

        ele = DocuIni.CreateElement("TimeElapsed")
        ele.InnerText = TimeUsed.ToString
        Root.AppendChild(ele)
        Return Crypto.Encrypt(GetStringFromXMLDocument(DocuIni))
    End Function
    Public Shared Function GetDefaultXMLDocument() As XmlDocument
        Dim Ini As New XmlDocument
        Dim sIni As String = "<?xml version=""1.0"" encoding=""utf-8""?>"
        sIni &= vbCrLf & "<lists>"
        sIni &= vbCrLf & "</lists>"

        Ini.LoadXml(sIni)
        Dim RootEle As XmlElement = CType(Ini.SelectSingleNode("lists"), XmlElement)

        Dim eleCurrent As XmlElement = Ini.CreateElement("DateTime")
        eleCurrent.InnerText = DateAndTime.Now().ToString
        RootEle.AppendChild(eleCurrent)
        Return Ini
    End Function
    Public Shared Function GetStringFromXMLDocument(ByVal Docu As XmlDocument) As String
        Dim ms As MemoryStream = New MemoryStream()
        ' A Nothing encoding makes the writer emit UTF-8, which matches the reader below. The
        ' position is reset to 0 before reading back what was written.
        Dim xmlt As XmlTextWriter = New XmlTextWriter(ms, Nothing)
        xmlt.Formatting = Formatting.Indented
        Docu.Save(xmlt)
        Dim sr As StreamReader = New StreamReader(ms, Encoding.UTF8)
        ms.Position = 0
        Dim Re As String = sr.ReadToEnd()
        sr.Close()
        xmlt.Close()
        ms.Dispose()
        Return Re
    End Function


End Class
