''' <summary>
''' 全局对象：程序的数据存取入口，首次访问本模块时即已建立
''' </summary>
Public Module Module1
    Public DBStore As iDBStore = New MSSQLDB
End Module
