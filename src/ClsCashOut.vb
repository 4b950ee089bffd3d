Namespace POSMySQL.POSControl
    Public Class ClsCashOut
        ''' <summary>
        ''' The departments that hold items of the cash type.
        ''' </summary>
        Public Function Search_CashOutProductDept(ByVal Conn As OdbcConnection, ByVal CashType As Integer) As DataTable
            Return CDBUtil.GetTable(Conn, "SELECT ProductDeptId, ProductDeptName FROM ProductDept" &
                " WHERE ProductDeptId IN (SELECT ProductDeptId FROM Product WHERE CashType = ?) ORDER BY ProductDeptId", CashType)
        End Function

        ''' <summary>
        ''' The items of the cash type in the department, or in every department for -1.
        ''' </summary>
        Public Function Search_Cash(ByVal Conn As OdbcConnection, ByVal DeptId As Integer, ByVal CashType As Integer) As DataTable
            Return CDBUtil.GetTable(Conn, "SELECT ProductId, ProductName FROM Product" &
                " WHERE CashType = ? AND (? = -1 OR ProductDeptId = ?) ORDER BY ProductId", CashType, DeptId, DeptId)
        End Function
    End Class
End Namespace
