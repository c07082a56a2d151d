' Stand-in for the hospital system's sign-in, which is not part of this project: serves ~/Login.aspx,
' keeps the OutletCode and HoCode of the query in the session and goes on to the Nurses Home page.
Namespace ASP
    Public Class login_aspx
        Inherits System.Web.UI.Page
        Implements System.Web.SessionState.IRequiresSessionState

        Protected Overrides Sub OnLoad(ByVal e As EventArgs)
            If Request("OutletCode") <> "" AndAlso Request("HoCode") <> "" Then
                Session("OutletCode") = Request("OutletCode")
                Session("HoCode") = Request("HoCode")
                Response.Redirect("~/NS/NursesHome.aspx")
            End If
        End Sub

        Protected Overrides Sub Render(ByVal writer As System.Web.UI.HtmlTextWriter)
            writer.Write("<!DOCTYPE html><html><head><title>Sign in</title></head><body><h2>Sign in</h2>")
            If Request.QueryString.Count > 0 Then writer.Write("<p>Enter both the outlet code and the hospital code.</p>")
            writer.Write("<form action=""Login.aspx"">Outlet code <input name=""OutletCode"" /> Hospital code <input name=""HoCode"" /> <input type=""submit"" value=""Sign in"" /></form></body></html>")
        End Sub
    End Class
End Namespace
