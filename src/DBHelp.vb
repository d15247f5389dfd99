''' <summary>
''' 启动时的数据更新（MainForm 在连接检查之后调用）：配置 Application/IsDatabaseUpdated 不为 "1" 时
''' （新装、数据库设置改过连接、恢复出厂设置之后），在所连数据库中建齐缺少的表、视图、过程和初始数据
''' （Pool 的 Schema.sql，已有的数据不动），然后记为 "1"。
''' </summary>
Public Module DBHelp
    Public Sub ini()
        If Func.GetNodeValue("Application/IsDatabaseUpdated") = "1" Then Exit Sub
        Using Conn = DBFactory.CreateConnection
            Conn.Open()
            DBFactory.ExecuteSchema(Conn.CreateCommand)
        End Using
        Func.WriteConfig("Application/IsDatabaseUpdated", "1")
    End Sub
End Module
