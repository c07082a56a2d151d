Namespace Cylaza.Mediware.CAS
    Public Class GenFunction
        'sends the browser to the sign-in page when the session holds no outlet
        Public Sub CheckSession()
            If CStr(HttpContext.Current.Session("OutletCode")) = "" Then
                HttpContext.Current.Response.Redirect("~/Login.aspx")
            End If
        End Sub
    End Class
End Namespace
