Namespace ASP
    ''' <summary>
    ''' Master page for the Nurses Home screens: a bare HTML shell whose head and form each hold one
    ''' placeholder that content pages fill.
    ''' </summary>
    Public Class ns_nurseshome_master
        Inherits System.Web.UI.MasterPage

        <DebuggerNonUserCode()>
        Public Sub New()
            ' Registers the master's path and its two placeholder names, which content pages must
            ' match to supply their templates.
            Me.AppRelativeVirtualPath = "~/NS/NursesHome.master"
            ContentPlaceHolders.Add("head")
            ContentPlaceHolders.Add("contentplaceholder1")
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControlTree(ByVal __ctrl As ns_nurseshome_master)
            Dim head As New HtmlHead()
            Dim form As New HtmlForm()
            Dim headHolder As New System.Web.UI.WebControls.ContentPlaceHolder()
            Dim bodyHolder As New System.Web.UI.WebControls.ContentPlaceHolder()
            Dim parser As IParserAccessor = __ctrl
            headHolder.ID = "head"
            ' Fills the head placeholder from the content page's template before it is attached to
            ' the head.
            InstantiateInContentPlaceHolder(headHolder, ContentTemplates("head"))
            head.Controls.Add(headHolder)
            bodyHolder.ID = "ContentPlaceHolder1"
            InstantiateInContentPlaceHolder(bodyHolder, ContentTemplates("ContentPlaceHolder1"))
            form.ID = "form1"
            form.Controls.Add(bodyHolder)
            ' Markup and controls are added in rendering order, so the page emits doctype, html,
            ' head, body holding the form, then the closing tags.
            parser.AddParsedSubObject(New LiteralControl("<!DOCTYPE html>" & vbCrLf & "<html>" & vbCrLf))
            parser.AddParsedSubObject(head)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "<body>" & vbCrLf))
            parser.AddParsedSubObject(form)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "</body>" & vbCrLf & "</html>" & vbCrLf))
        End Sub

        <DebuggerNonUserCode()>
        Protected Overrides Sub FrameworkInitialize()
            MyBase.FrameworkInitialize()
            ' Runs after the base initialisation so the tree exists before the page lifecycle goes
            ' on.
            __BuildControlTree(Me)
        End Sub
    End Class
End Namespace
