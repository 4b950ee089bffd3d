' Stand-in for the AjaxControlToolkit extenders that the page declares; no registry here serves the toolkit.

' A plain control: nothing in the page calls it.
Public Class ListSearchExtender
    Inherits Control
End Class

' Clicking the PopupButtonID button shows a month calendar; picking a day writes that date into
' the TargetControlID box and hides the calendar again.
Public Class CalendarExtender
    Inherits Control
    Implements INamingContainer

    Public Property TargetControlID As String
    Public Property PopupButtonID As String
    Private WithEvents Cal As New Calendar With {.Visible = False}

    Protected Overrides Sub OnInit(ByVal e As EventArgs)
        MyBase.OnInit(e)
        Controls.Add(Cal)
        AddHandler CType(NamingContainer.FindControl(PopupButtonID), ImageButton).Click, Sub() Cal.Visible = True
    End Sub

    Private Sub Cal_SelectionChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Cal.SelectionChanged
        CType(NamingContainer.FindControl(TargetControlID), TextBox).Text = Cal.SelectedDate.ToShortDateString
        Cal.Visible = False
    End Sub
End Class
