Imports System.Data.SqlClient
Partial Public Class InformesDataSet1
End Class
