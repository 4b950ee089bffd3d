Namespace POSMySQL.POSControl
    Public Class ClsSql
        ''' <summary>
        ''' The product levels that the staff member may use; -1 as the level means all of them.
        ''' </summary>
        Public Function SearchProLevelID(ByVal Conn As OdbcConnection, ByVal StaffID As String, ByVal ProductLevelID As Integer) As DataTable
            Return CDBUtil.GetTable(Conn, "SELECT l.ProductLevelId, l.ProductLevelName FROM ProductLevel l JOIN StaffProductLevel s ON s.ProductLevelId = l.ProductLevelId" &
                " WHERE s.StaffId = ? AND (? = -1 OR l.ProductLevelId = ?) ORDER BY l.ProductLevelId", StaffID, ProductLevelID, ProductLevelID)
        End Function
    End Class
End Namespace
