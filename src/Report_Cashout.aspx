<%@ Page AutoEventWireup="false" Inherits="CashOut_Report_CashOut" %>
<%@ Register Assembly="AjaxControlToolkit" Namespace="AjaxControlToolkit" TagPrefix="ajax" %>
<form id="form1" runat="server">
<asp:Label ID="LblProductLevel" runat="server" Text="Shop" />
<asp:DropDownList ID="DdlProductLevel" runat="server" /><br />
<asp:Label ID="Label3" runat="server" Text="Cash Type" />
<asp:DropDownList ID="DdlCashType" runat="server" AutoPostBack="true">
<asp:ListItem Value="0">Cash In</asp:ListItem>
<asp:ListItem Value="1">Cash Out</asp:ListItem>
</asp:DropDownList><br />
<asp:Label ID="Label1" runat="server" Text="Department" />
<asp:DropDownList ID="DdlCashDept" runat="server" AutoPostBack="true" /><br />
<asp:Label ID="Label2" runat="server" Text="Item" />
<asp:DropDownList ID="DdlCash" runat="server" /><br />
<asp:Label ID="LblStartDate" runat="server" Text="Start Date" />
<asp:TextBox ID="TxtStartDate" runat="server" />
<asp:ImageButton ID="ImgBtnStart" runat="server" ImageUrl="blank.png" />
<ajax:CalendarExtender ID="CalendarStart" runat="server" TargetControlID="TxtStartDate" PopupButtonID="ImgBtnStart" /><br />
<asp:Label ID="LblEndDate" runat="server" Text="End Date" />
<asp:TextBox ID="TxtEndDate" runat="server" />
<asp:ImageButton ID="ImgBtnEnd" runat="server" ImageUrl="blank.png" />
<ajax:CalendarExtender ID="Calendarextender1" runat="server" TargetControlID="TxtEndDate" PopupButtonID="ImgBtnEnd" />
</form>
