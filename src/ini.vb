Imports System.Xml
''' <summary>
''' 启动初始化（主窗口加载时）：把"系统参数-读入系统设置"导入的临时车扇区和密钥（sysPara SysSettings）交给读卡器。
''' </summary>
Public Module ini
    Public Sub DoIni()
        Dim p As DBData.SysPara = DBStore.GetOneSysPara(Para.SysParaType.SysSettings)
        ' 新库只有一行空数据，读卡器保持缺省扇区和密钥
        If IsNothing(p) OrElse p.Data.Length = 0 Then Exit Sub
        Dim xmlSetting As New XmlDocument
        ' Decrypts the stored bytes to XML text. The sector index goes in before the password, and
        ' a missing node in lists/ makes InnerText fail on Nothing.
        xmlSetting.LoadXml(Crypto.Decrypt(Pool.Tools.GetStringFromBytes(p.Data)))
        Pool.MifareCenter.SetSectorOfTempCar(CInt(xmlSetting.SelectSingleNode("lists/SectorIndexOfTempCar").InnerText))
        Pool.MifareCenter.SetPasswordOfTempCar(xmlSetting.SelectSingleNode("lists/PasswordOfTempCar").InnerText)
    End Sub
End Module
