' Asks the page that test.sh serves over tests/data.sql.
Public Class PageTests
    Private Const Url = "http://localhost:8088/Report_Cashout.aspx"

    Private Shared Function FirstRequest() As String
        Return New WebClient().DownloadString(Url)
    End Function

    ' Fields: names and values in turn.
    Private Shared Function PostBack(ByVal Html As String, ByVal Target As String, ByVal ParamArray Fields() As String) As String
        Dim Form As New NameValueCollection
        ' Carries every hidden __ field (view state, event validation) from the last response so
        ' the server accepts the post; the pattern needs name, id and value in that order.
        For Each Hidden As Match In Regex.Matches(Html, "name=""(__\w+)"" id=""\w+"" value=""([^""]*)""")
            Form(Hidden.Groups(1).Value) = Hidden.Groups(2).Value
        Next
        ' Names the control whose change event the server raises on this post.
        Form("__EVENTTARGET") = Target
        ' Fields go in name/value pairs; an odd count throws on the missing value.
        For I = 0 To Fields.Length - 1 Step 2
            Form(Fields(I)) = Fields(I + 1)
        Next
        Return Encoding.UTF8.GetString(New WebClient().UploadValues(Url, Form))
    End Function

    Private Shared Function Options(ByVal Html As String, ByVal Name As String) As String()
        ' The lazy Singleline match stops at the named list's own closing tag, so only its option
        ' texts are read, in order.
        Dim List = Regex.Match(Html, "name=""" & Name & """.*?</select>", RegexOptions.Singleline).Value
        Return Regex.Matches(List, ">([^<]*)</option>").Cast(Of Match).Select(Function(Item) Item.Groups(1).Value).ToArray
    End Function

    <Fact>
    Public Sub FirstRequestFillsTheListsForStaff1AndCashIn()
        Dim Html = FirstRequest()
        Assert.Equal({"Main Shop"}, Options(Html, "DdlProductLevel"))
        Assert.Equal({"All", "Drinks", "Food"}, Options(Html, "DdlCashDept"))
        Assert.Equal({"All", "Tea", "Cake"}, Options(Html, "DdlCash"))
    End Sub

    <Fact>
    Public Sub PickingCashOutRefillsTheDepartments()
        Dim Html = PostBack(FirstRequest(), "DdlCashType", "DdlCashType", "1")
        Assert.Equal({"All", "Drinks", "Float"}, Options(Html, "DdlCashDept"))
        Assert.Equal({"All", "Refund", "Change"}, Options(Html, "DdlCash"))
    End Sub

    <Fact>
    Public Sub PickingADepartmentRefillsTheItemsWithItsOwn()
        ' Starts from the first postback's page so its state holds the cash-out lists, then sends
        ' the type again with department 1.
        Dim Html = PostBack(PostBack(FirstRequest(), "DdlCashType", "DdlCashType", "1"), "DdlCashDept", "DdlCashType", "1", "DdlCashDept", "1")
        Assert.Equal({"All", "Refund"}, Options(Html, "DdlCash"))
    End Sub
End Class
