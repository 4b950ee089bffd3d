Namespace POSMySQL.POSControl
    Public Class ClsFunction
        ''' <summary>
        ''' Refills the list from the table, "All" (-1) first when AddAll is True.
        ''' </summary>
        Public Sub AddDataTableIntoCbo(ByVal Dt As DataTable, ByVal Cbo As DropDownList, ByVal TextField As String, ByVal ValueField As String, ByVal SelectedIndex As Integer, Optional ByVal AddAll As Boolean = False)
            Cbo.Items.Clear()
            If AddAll Then Cbo.Items.Add(New ListItem("All", "-1"))
            For Each Row As DataRow In Dt.Rows
                Cbo.Items.Add(New ListItem(Row(TextField).ToString, Row(ValueField).ToString))
            Next
            Cbo.SelectedIndex = SelectedIndex
        End Sub
    End Class
End Namespace
