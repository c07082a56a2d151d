Imports System.Web.UI
Imports System.Web.UI.HtmlControls

Namespace ASP
    Public Class ns_nurseshome_aspx
        Inherits Global.NS_NursesHome
        Implements System.Web.SessionState.IRequiresSessionState

        Private Shared __initialized As Boolean
        Private Shared __stringResource As Object
        Private Shared __fileDependencies As Object

        <DebuggerNonUserCode()>
        Public Sub New()
            ' Set on every instance, while the resource and dependency work below runs only while
            ' the shared flag is still False.
            Me.AppRelativeVirtualPath = "~/NS/NursesHome.aspx"
            If Not __initialized Then
                __stringResource = Me.ReadStringResource()
                ' A VB array bound of 7 gives eight slots, indices 0 through 7, one per path
                ' listed below, so adding a path means raising the bound.
                Dim dependencies(7) As String
                dependencies(0) = "~/NS/NursesHome.aspx"
                dependencies(1) = "~/NS/NursesHome.master"
                dependencies(2) = "~/NS/NursesHome.master.vb"
                dependencies(3) = "~/UIComponents/Alerts.ascx"
                dependencies(4) = "~/UIComponents/Alerts.ascx.vb"
                dependencies(5) = "~/UIComponents/ToolBar.ascx"
                dependencies(6) = "~/UIComponents/ToolBar.ascx.vb"
                dependencies(7) = "~/NS/NursesHome.aspx.vb"
                ' The wrapped list is stored in a shared field and registered again on each
                ' request by AddWrappedFileDependencies in FrameworkInitialize.
                __fileDependencies = GetWrappedFileDependencies(dependencies)
                ' Once set, later instances skip reading the resource and rebuilding the list, and
                ' reuse the shared fields instead.
                __initialized = True
            End If
        End Sub

        ''' <summary>
        ''' Returning False turns off name-based event wiring, so Page_Load and Page_InitComplete
        ''' run only because of their Handles clauses.
        ''' </summary>
        Protected Overrides ReadOnly Property SupportAutoEvents As Boolean
            Get
                Return False
            End Get
        End Property

        <DebuggerNonUserCode()>
        Private Sub __BuildControlContent1(ByVal __ctrl As Control)
            ' Instead of getting child controls, the head placeholder gets a render delegate, so
            ' its markup is written straight to the output by __RenderContent1 at render time.
            __ctrl.SetRenderMethodDelegate(New RenderMethod(AddressOf __RenderContent1))
        End Sub

        Private Sub __RenderContent1(ByVal __w As HtmlTextWriter, ByVal parameterContainer As Control)
            ' Offsets and lengths index into the shared string resource set in
            ' FrameworkInitialize, and each segment starts where the previous one ended
            ' (0+914=914, 914+52=966, ... 1424+1686=3110), so the static text and the dynamic
            ' values below must keep exactly this order.
            Me.WriteUTF8ResourceString(__w, 0, 914, True)
            ' Mode is escaped for JavaScript because it lands inside a single-quoted script
            ' string, and a missing Mode becomes an empty string, which the '.length != 0' test
            ' written next treats as no mode.
            __w.Write(System.Web.HttpUtility.JavaScriptStringEncode(Request("Mode")))
            __w.Write("'.length != 0) {" & vbCrLf & "                SetScreen('")
            ' The same escaped Mode value is written a second time, this time as the argument of
            ' SetScreen.
            __w.Write(System.Web.HttpUtility.JavaScriptStringEncode(Request("Mode")))
            Me.WriteUTF8ResourceString(__w, 914, 52, True)
            ' Invariant culture with 'hh' and 'tt' gives a 12-hour clock with an AM/PM suffix
            ' whatever the server culture, so hour 14 prints as 02 followed by PM.
            __w.Write(System.DateTime.Now.ToString("dd/MM/yyyy hh:mm:ss tt", System.Globalization.CultureInfo.InvariantCulture))
            Me.WriteUTF8ResourceString(__w, 966, 63, True)
            ' The session outlet code goes between two resource segments, and the literal that
            ' follows closes the quoted script value with "';".
            __w.Write(Session("OutletCode"))
            __w.Write("';" & vbCrLf & "                }" & vbCrLf & "                var callForm = '")
            ' Module is escaped in the same way as Mode, since it fills the quoted callForm value.
            __w.Write(System.Web.HttpUtility.JavaScriptStringEncode(Request("Module")))
            Me.WriteUTF8ResourceString(__w, 1029, 94, True)
            __w.Write(System.DateTime.Now.ToString("dd/MM/yyyy hh:mm:ss tt", System.Globalization.CultureInfo.InvariantCulture))
            Me.WriteUTF8ResourceString(__w, 1123, 51, True)
            __w.Write(System.DateTime.Now.ToString("dd/MM/yyyy hh:mm:ss tt", System.Globalization.CultureInfo.InvariantCulture))
            Me.WriteUTF8ResourceString(__w, 1174, 47, True)
            __w.Write(System.DateTime.Now.ToString("dd/MM/yyyy hh:mm:ss tt", System.Globalization.CultureInfo.InvariantCulture))
            Me.WriteUTF8ResourceString(__w, 1221, 16, True)
            __w.Write(Session("OutletCode"))
            Me.WriteUTF8ResourceString(__w, 1237, 87, True)
            __w.Write(Session("OutletCode"))
            Me.WriteUTF8ResourceString(__w, 1324, 100, True)
            __w.Write(Session("OutletCode"))
            ' The last head segment ends at offset 3110, exactly where the segment used inside
            ' DivExternAdm begins.
            Me.WriteUTF8ResourceString(__w, 1424, 1686, True)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtCleanReason() As HtmlTextArea
            Dim ctrl As New HtmlTextArea()
            ' The new control is also stored in the page field, so code-behind and later lifecycle
            ' stages can reach it through that field.
            txtCleanReason = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "txtCleanReason"
            ' Attributes set through IAttributeAccessor render as given on the textarea, so the
            ' class, placeholder and 90-character maxlength all reach the browser as plain markup.
            DirectCast(ctrl, IAttributeAccessor).SetAttribute("class", "Mandatory")
            DirectCast(ctrl, IAttributeAccessor).SetAttribute("placeholder", "Remarks")
            DirectCast(ctrl, IAttributeAccessor).SetAttribute("maxlength", "90")
            DirectCast(ctrl, IAttributeAccessor).SetAttribute("style", "margin: 5px; width: 96%; height: 70px;resize:none;")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnCleanIpno() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ' Each of the four hidden-input builders follows this pattern and differs only in the
            ' field it fills and the ID it sets.
            hdnCleanIpno = ctrl
            ctrl.TemplateControl = Me
            DirectCast(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdnCleanIpno"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnCleanDocode() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            hdnCleanDocode = ctrl
            ctrl.TemplateControl = Me
            DirectCast(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdnCleanDocode"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnCleanBdcode() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            hdnCleanBdcode = ctrl
            ctrl.TemplateControl = Me
            DirectCast(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdnCleanBdcode"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnCleanStatus() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            hdnCleanStatus = ctrl
            ctrl.TemplateControl = Me
            DirectCast(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdnCleanStatus"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlDivExternAdm() As HtmlGenericControl
            ' The div starts hidden with display none and absolute positioning.
            Dim ctrl As New HtmlGenericControl("div")
            DivExternAdm = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "DivExternAdm"
            DirectCast(ctrl, IAttributeAccessor).SetAttribute("name", "DivExternAdm")
            DirectCast(ctrl, IAttributeAccessor).SetAttribute("style", "position: absolute;" & vbCrLf & "        display: none; height: auto; width: auto; box-shadow: rgb(166, 167, 169) 0px 3px 19px 1px;" & vbCrLf & "        background-color: White")
            Dim parser As IParserAccessor = ctrl
            ' Its only content is the 25-character resource segment that starts at offset 3110.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(3110, 25, True))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControlContent2(ByVal __ctrl As Control)
            Dim cleanReason As HtmlTextArea
            Dim cleanIpno, cleanDocode, cleanBdcode, cleanStatus As HtmlInputHidden
            Dim externAdm As HtmlGenericControl
            Dim parser As IParserAccessor = __ctrl
            ' Child order here is render order: resource text 3135 to 3955, the remarks textarea,
            ' text 3955 to 4095, the four hidden inputs separated by whitespace literals, text
            ' 4095 to 4103, then the div and a final line break.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(3135, 820, True))
            cleanReason = __BuildControltxtCleanReason()
            parser.AddParsedSubObject(cleanReason)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(3955, 140, True))
            cleanIpno = __BuildControlhdnCleanIpno()
            parser.AddParsedSubObject(cleanIpno)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
            cleanDocode = __BuildControlhdnCleanDocode()
            parser.AddParsedSubObject(cleanDocode)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
            cleanBdcode = __BuildControlhdnCleanBdcode()
            parser.AddParsedSubObject(cleanBdcode)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
            cleanStatus = __BuildControlhdnCleanStatus()
            parser.AddParsedSubObject(cleanStatus)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(4095, 8, True))
            externAdm = __BuildControlDivExternAdm()
            parser.AddParsedSubObject(externAdm)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf))
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControlTree(ByVal __ctrl As ns_nurseshome_aspx)
            __ctrl.Title = ""
            ' The master page is set here, during FrameworkInitialize, because the two content
            ' templates below are matched by ID to placeholders in that master.
            __ctrl.MasterPageFile = "~/NS/NursesHome.master"
            InitializeCulture()
            ' "head" and "ContentPlaceHolder1" must equal the placeholder IDs in the master, and
            ' each builder runs when the master instantiates its placeholder.
            AddContentTemplate("head", New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControlContent1)))
            AddContentTemplate("ContentPlaceHolder1", New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControlContent2)))
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            parser.AddParsedSubObject(New LiteralControl(vbCrLf))
        End Sub

        <DebuggerNonUserCode()>
        Protected Overrides Sub FrameworkInitialize()
            MyBase.FrameworkInitialize()
            ' The resource pointer must be set before the tree is built, because the
            ' resource-based literals and the head render delegate read their text from it by
            ' offset.
            Me.SetStringResourcePointer(__stringResource, 0)
            __BuildControlTree(Me)
            AddWrappedFileDependencies(__fileDependencies)
            ' Request validation is switched on for this page, so later reads of Request values
            ' such as Mode and Module are checked.
            Request.ValidateInput()
        End Sub

        <DebuggerNonUserCode()>
        Public Overrides Function GetTypeHashCode() As Integer
            Return -367368401
        End Function

        <DebuggerNonUserCode()>
        Public Overrides Sub ProcessRequest(ByVal context As System.Web.HttpContext)
            MyBase.ProcessRequest(context)
        End Sub
    End Class
End Namespace
