' Stands in for the larger program's sign-in, which sets the session values that the pages read.
Partial Public Class Login
    Inherits System.Web.UI.Page
    Protected WithEvents txtUserCode As Global.System.Web.UI.HtmlControls.HtmlInputText
    Protected WithEvents btnLogin As Global.System.Web.UI.HtmlControls.HtmlInputButton
    Protected WithEvents lblMessage As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    Protected Sub btnLogin_ServerClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLogin.ServerClick
        ' The typed code is trimmed and bound as a parameter.
        Dim dt As DataTable = Db.Query("SELECT us_code, username, mh_code FROM users WHERE us_code = @code", "@code", txtUserCode.Value.Trim())
        ' An unknown code leaves the session untouched and shows the message on the same page.
        If dt.Rows.Count = 0 Then
            lblMessage.InnerText = "Unknown user code."
            Exit Sub
        End If
        ' These three values are what CheckSession and the hospital lookup read; HoCode picks the
        ' hospital.
        Session("UserCode") = dt.Rows(0)("us_code")
        Session("UserName") = dt.Rows(0)("username")
        Session("HoCode") = dt.Rows(0)("mh_code")
        ' Response.Redirect ends this response here.
        Response.Redirect("recommentmedicines.aspx")
    End Sub
End Class
