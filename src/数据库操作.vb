''' <summary>
''' What the database code shares: the connection-string prefix that goes before a database's path,
''' and the prefix of the error messages shown in the status window.
''' </summary>
Public Module 数据库操作
    Public cnstr As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source="
    Public 消息框右 As String = "错误："
End Module
