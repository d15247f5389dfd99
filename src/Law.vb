Imports System.Xml
''' <summary>
''' 授权：试用期、注册、以及"系统参数"导入的卡号清单和控制器清单。
''' 试用按运行时间计（分钟，见 TrialCheckControl），注册码须解密为本机的申请码。
''' </summary>
Public Class Law
    Public Const TrialDays As Integer = 3                        '未注册可使用天数
    ''' <summary>
    ''' With TrialDays at 3 this is 3 × 24 × 60 = 4320 minutes. The L suffixes keep the product a
    ''' Long.
    ''' </summary>
    Public Const TrialMaxTime As Long = TrialDays * 24L * 60L    '试用分钟数
    ''' <summary>
    ''' Nothing means the check has not run yet. IsInTrial fills it once, and ReleaseTrial sets it
    ''' back to Nothing to force a fresh check.
    ''' </summary>
    Private Shared _IsRegistered As Boolean? = Nothing
    ''' <summary>
    ''' Lazily loaded caches, Nothing until first read. After that, AddCardNo and AddMacAddress
    ''' extend them in place.
    ''' </summary>
    Private Shared _CardNoList As List(Of String) = Nothing
    Private Shared _MACList As List(Of String) = Nothing
    ''' <summary>
    ''' Guards the creation and growth of both lists. Monitor locks are reentrant, so LoadList can
    ''' call AddTo while GetCardNoList already holds the lock.
    ''' </summary>
    Private Shared ReadOnly _Lock As New Object

#Region "试用与注册"
    Public Shared ReadOnly Property IsInTrial As Boolean
        Get
            If Not _IsRegistered.HasValue Then _IsRegistered = CheckRegInfo()
            Return Not _IsRegistered.Value
        End Get
    End Property

    Public Shared ReadOnly Property IsInTrialEnd As Boolean
        Get
            ' A registered copy never ends. Otherwise the trial ends once the largest recorded
            ' elapsed time reaches TrialMaxTime.
            Return IsInTrial AndAlso GetElapsedTime() >= TrialMaxTime
        End Get
    End Property

    Public Shared ReadOnly Property TrialMaxDate As Date
        Get
            ' Moves forward with the calendar: it is always today plus the whole days still left.
            Return Date.Today.AddDays(GetAvailableTrialDays())
        End Get
    End Property

    Public Shared Function GetAvailableTrialDays() As Integer
        ' The remaining minutes are rounded up to whole days. 1500 used gives 2820/1440 = 1.96,
        ' which becomes 2. 4319 used gives 1. Anything past 4320 is clamped to 0.
        Return Math.Max(0, CInt(Math.Ceiling((TrialMaxTime - GetElapsedTime()) / 1440.0)))
    End Function

    ''' <summary>
    ''' 注册信息保存后调用：重新核对数据库中的注册码，核对通过才结束试用
    ''' </summary>
    Public Shared Sub ReleaseTrial()
        _IsRegistered = Nothing
    End Sub

    Private Shared Function CheckRegInfo() As Boolean
        ' Any RegInfo row whose ApplyCode equals this machine's code registers the copy.
        For Each Plain As String In GetPlainTexts(Para.SysParaType.RegInfo)
            Try
                ' A missing node makes SelectSingleNode return Nothing, and the resulting
                ' exception just skips that row.
                If ReadXmlNode(Plain, "lists/ApplyCode") = Para.GetDiskSerialNo Then Return True
            Catch ex As Exception
            End Try
        Next
        Return False
    End Function

    ''' <summary>
    ''' 已用试用时间（分钟）：配置 Application/TagUT 和 sysPara TrialInfo 中的较大者；无法读出时视为已用完
    ''' </summary>
    Private Shared Function GetElapsedTime() As Long
        Try
            Dim Used As Long = 0
            Dim Plains As List(Of String) = GetPlainTexts(Para.SysParaType.TrialInfo)
            Dim Cfg As String = Pool.Func.GetNodeValue("Application/TagUT")
            ' The config value is one more source. If it fails to decrypt, the outer Catch treats
            ' the trial as used up.
            If Not String.IsNullOrEmpty(Cfg) Then Plains.Add(Crypto.Decrypt(Cfg))
            ' With no TrialInfo row and no TagUT value the loop never runs and 0 is returned.
            ' Taking the maximum means a smaller value in one source cannot lower the result.
            For Each Plain As String In Plains
                Used = Math.Max(Used, CLng(ReadXmlNode(Plain, "lists/TimeElapsed")))
            Next
            Return Used
        Catch ex As Exception
            ' A missing node or non-numeric text also ends up here, which makes IsInTrialEnd true.
            Return TrialMaxTime
        End Try
    End Function
#End Region

#Region "卡号与控制器清单"
    ''' <summary>
    ''' 空卡号表示没有卡，允许；其他卡号必须在导入的卡号清单中
    ''' </summary>
    Public Shared Function IsCardNoInLaw(ByVal CardNo As String, Optional ByVal ShowMessage As Boolean = False) As Boolean
        ' VB Trim returns an empty string for Nothing, so a Nothing card number passes here.
        ' CardNo.Trim below is then only reached with text.
        If String.IsNullOrEmpty(Trim(CardNo)) Then Return True
        ' Stored entries are already trimmed by AddTo, so both sides are compared trimmed.
        If GetCardNoList().Contains(CardNo.Trim) Then Return True
        If ShowMessage Then MessageBox.Show("卡号不能识别。请先通过""系统参数-读入卡资料""导入该卡号", Pool.PubDefine.ApplicationTitle)
        Return False
    End Function

    Public Shared Sub AddCardNo(ByVal list As String())
        AddTo(GetCardNoList(), list)
    End Sub

    Public Shared Sub AddMacAddress(ByVal list As String())
        AddTo(GetMACList(), list)
    End Sub

    Public Shared Function GetCardNoList() As List(Of String)
        SyncLock _Lock
            If IsNothing(_CardNoList) Then _CardNoList = LoadList(Para.SysParaType.CardNo)
            ' Returns the shared list itself, not a copy, so callers see later additions.
            Return _CardNoList
        End SyncLock
    End Function

    Public Shared Function GetMACList() As List(Of String)
        SyncLock _Lock
            If IsNothing(_MACList) Then _MACList = LoadList(Para.SysParaType.TerminalMacAddress)
            Return _MACList
        End SyncLock
    End Function

    Private Shared Sub AddTo(ByVal Lst As List(Of String), ByVal list As String())
        SyncLock _Lock
            For Each it As String In list
                it = it.Trim
                ' Entries are trimmed, and empty ones and duplicates are dropped. This keeps each
                ' list free of blanks and repeats.
                If Not String.IsNullOrEmpty(it) AndAlso Not Lst.Contains(it) Then Lst.Add(it)
            Next
        End SyncLock
    End Sub

    ''' <summary>
    ''' 清单文件以加密原文存入 sysPara，解密后 lists/Data 以回车分隔
    ''' </summary>
    Private Shared Function LoadList(ByVal Flag As Para.SysParaType) As List(Of String)
        Dim Lst As New List(Of String)
        For Each Plain As String In GetPlainTexts(Flag)
            Try
                ' Splits on CR only. With CRLF text the LF stays at the start of the next item,
                ' and AddTo's Trim removes it: "A", CR, LF, "B" yields A and B.
                AddTo(Lst, ReadXmlNode(Plain, "lists/Data").Split(Chr(13)))
            Catch ex As Exception
            End Try
        Next
        Return Lst
    End Function
#End Region

    ''' <summary>
    ''' 指定类型的所有 sysPara 行解密后的文本；不能解密的行略过
    ''' </summary>
    Private Shared Function GetPlainTexts(ByVal Flag As Para.SysParaType) As List(Of String)
        Dim Lst As New List(Of String)
        For Each Row As DataRow In DBStore.LoadSysPara().Rows
            ' Rows of other flags and rows with NULL Data are skipped.
            If CInt(Row("Flag")) <> CInt(Flag) OrElse IsDBNull(Row("Data")) Then Continue For
            Try
                Lst.Add(Crypto.Decrypt(Pool.Tools.GetStringFromBytes(CType(Row("Data"), Byte()))))
            Catch ex As Exception
            End Try
        Next
        Return Lst
    End Function

    Private Shared Function ReadXmlNode(ByVal Xml As String, ByVal Path As String) As String
        Dim Doc As New XmlDocument
        ' With no resolver, external DTDs and entities are not fetched while loading.
        Doc.XmlResolver = Nothing
        Doc.LoadXml(Xml)
        ' A missing path returns Nothing here and throws on InnerText. Every caller catches that.
        Return Doc.SelectSingleNode(Path).InnerText
    End Function
End Class
