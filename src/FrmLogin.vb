''' <summary>
''' 持有程序唯一的数据库连接，由 App.config 中名为 SystemCon 的连接字符串建立。
''' </summary>
Public Class FrmLogin
    Public Shared SystemCon As New OleDb.OleDbConnection(Configuration.ConfigurationManager.ConnectionStrings("SystemCon").ConnectionString)
End Class
