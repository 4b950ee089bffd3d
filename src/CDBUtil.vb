Namespace POSMySQL.POSControl
    Public Class CDBUtil
        Public Function EstablishConnection(ByVal Server As String, ByVal DbName As String) As OdbcConnection
            Dim Conn As New OdbcConnection("Driver={MariaDB Unicode};Server=" & Server & ";Database=" & DbName & ";User=pos;Password=pos;")
            ' Opened here, so the returned connection is already live and is left for the caller
            ' to close.
            Conn.Open()
            Return Conn
        End Function

        ' Runs the query with Values in the order of its ? marks.
        Friend Shared Function GetTable(ByVal Conn As OdbcConnection, ByVal Sql As String, ByVal ParamArray Values() As Object) As DataTable
            Dim Cmd As New OdbcCommand(Sql, Conn)
            For Each Value In Values
                ' ODBC binds by position, not by name, so each value fills the next ? in order; a
                ' query that uses one value twice must pass it twice.
                Cmd.Parameters.AddWithValue("", Value)
            Next
            Dim Dt As New DataTable
            Dim Adapter As New OdbcDataAdapter(Cmd)
            Adapter.Fill(Dt)
            Return Dt
        End Function
    End Class
End Namespace
