Imports System.Data.SqlClient

Namespace clsConn
    Public Class clsConn
        Public DBServer As String, DBUser As String, DBPass As String, DBName As String
        Public ErrMsg As String = ""

        ' An open connection to DBName, or Nothing with ErrMsg set when it can't be opened.
        Public Function ConnSQL() As SqlConnection
            Dim cs As New SqlConnectionStringBuilder
            cs.DataSource = DBServer
            cs.UserID = DBUser
            cs.Password = DBPass
            cs.InitialCatalog = DBName
            Dim cn As New SqlConnection(cs.ConnectionString)
            Try
                cn.Open()
                Return cn
            Catch ex As Exception
                ErrMsg = ex.Message
                Return Nothing
            End Try
        End Function

        Public Function GetDR(ByVal sql As String, ByVal cn As SqlConnection) As SqlDataReader
            Return New SqlCommand(sql, cn).ExecuteReader()
        End Function

        ' Runs the statement batch on DBName; False with ErrMsg set when it fails.
        Public Function ExecSQL(ByVal sql As String) As Boolean
            Dim cn As SqlConnection = ConnSQL()
            If cn Is Nothing Then Return False
            Try
                Dim cmd As New SqlCommand(sql, cn)
                cmd.ExecuteNonQuery()
                Return True
            Catch ex As Exception
                ErrMsg = ex.Message
                Return False
            Finally
                cn.Close()
            End Try
        End Function
    End Class
End Namespace
