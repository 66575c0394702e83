' Builds the server control tree for the page at ~/Insurance/ApprovedRequests.aspx. The
' constructor loads the shared string resource and file dependency list once per type, then
' FrameworkInitialize points the page at that resource and calls __BuildControlTree. That method
' adds the doctype literal, head, body and form in document order. Each __BuildControl function
' creates one control, stores it in the page field of the same name, sets its ID and attributes,
' and returns it to a parent that adds it through AddParsedSubObject, so the order of adds is the
' render order. The progress and panel bodies are templates whose builders run only when the
' template is instantiated.
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP
    <System.Runtime.CompilerServices.CompilerGlobalScope()>
    Public Class insurance_approvedrequests_aspx
        Inherits Global.PF_PFeedBackGeneration
        Implements System.Web.SessionState.IRequiresSessionState

        ''' <summary>
        ''' Shared by every instance of the page type. It becomes True only after both the resource
        ''' and the dependency list are stored, so an exception before that point leaves the next
        ''' construction to repeat the setup.
        ''' </summary>
        Private Shared __initialized As Boolean
        ''' <summary>
        ''' Holds what ReadStringResource returned. FrameworkInitialize passes it to
        ''' SetStringResourcePointer at offset 0, so every offset given to
        ''' CreateResourceBasedLiteralControl is counted from the start of this resource.
        ''' </summary>
        Private Shared __stringResource As Object
        ''' <summary>
        ''' Wrapped form of the two paths listed in the constructor, attached to each instance in
        ''' FrameworkInitialize after its tree is built.
        ''' </summary>
        Private Shared __fileDependencies As Object

        <DebuggerNonUserCode()>
        Public Sub New()
            ' Set on every instance because it is per-instance state, while the resource and
            ' dependency fields are set once and shared.
            Me.AppRelativeVirtualPath = "~/Insurance/ApprovedRequests.aspx"
            If Not __initialized Then
                __stringResource = Me.ReadStringResource()
                ' An upper bound of 1 gives two slots, indexes 0 and 1, one for the markup file
                ' and one for the code file.
                Dim dependencies(1) As String
                dependencies(0) = "~/Insurance/ApprovedRequests.aspx"
                dependencies(1) = "~/Insurance/ApprovedRequests.aspx.vb"
                __fileDependencies = Me.GetWrappedFileDependencies(dependencies)
                __initialized = True
            End If
            ' ScriptTimeout is in seconds, so 30000000 allows about 347 days (30000000 / 86400 ≈
            ' 347.2). The value is assigned on each construction, not only the first.
            Me.Server.ScriptTimeout = 30000000
        End Sub

        ''' <summary>
        ''' False stops the page from binding lifecycle handlers such as Page_Load by method name,
        ''' so handlers run only if they are attached with Handles clauses or AddHandler.
        ''' </summary>
        Protected Overrides ReadOnly Property SupportAutoEvents As Boolean
            Get
                Return False
            End Get
        End Property

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control3() As HtmlTitle
            ' The literal is the title's only child, so the rendered title text is exactly this
            ' string.
            Dim pageTitle As New HtmlTitle()
            Dim parser As IParserAccessor = pageTitle
            parser.AddParsedSubObject(New LiteralControl("Patient feed Back Generation"))
            Return pageTitle
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control4() As HtmlLink
            ' The relative Href is resolved against the page's /Insurance folder, so "../css"
            ' reaches the css folder at the application root.
            Dim styleLink As New HtmlLink()
            styleLink.Href = "../css/EMRStyle.css"
            CType(styleLink, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            CType(styleLink, IAttributeAccessor).SetAttribute("type", "text/css")
            Return styleLink
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control5() As HtmlLink
            Dim styleLink As New HtmlLink()
            styleLink.Href = "../css/EMRPatientRecord.css"
            CType(styleLink, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            CType(styleLink, IAttributeAccessor).SetAttribute("type", "text/css")
            Return styleLink
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control6() As HtmlLink
            Dim styleLink As New HtmlLink()
            ' This link sets rel only and has no type attribute, unlike the two stylesheet links
            ' before it.
            styleLink.Href = "../jqueryui/css/cupertino/jquery-ui-1.10.0.custom.css"
            CType(styleLink, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            Return styleLink
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control2() As HtmlHead
            ' The head control is what Page.Header returns. Controls that add styles or links to
            ' the header at run time need it to be present.
            Dim pageHead As New HtmlHead("head")
            Dim parser As IParserAccessor = pageHead
            ' The order of these four adds fixes their order in the rendered head: title, the two
            ' stylesheets, then the theme stylesheet.
            parser.AddParsedSubObject(__BuildControl__control3())
            parser.AddParsedSubObject(__BuildControl__control4())
            parser.AddParsedSubObject(__BuildControl__control5())
            parser.AddParsedSubObject(__BuildControl__control6())
            ' The head's resource chunk starts at offset 0 and runs 1223 characters. The panel's
            ' first chunk begins at exactly 1223, so the chunks cover the string resource in
            ' order with no gaps. It is added after the three stylesheet links, so it follows them
            ' in the head.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(0, 1223, True))
            Return pageHead
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnType() As HtmlInputHidden
            ' The field assignment comes before any attribute is set, so page code that reads
            ' hdnType gets this same instance. Unlike the hidden fields built later, this one and
            ' hdnMode leave ClientIDMode at its inherited value.
            Dim hidden As New HtmlInputHidden()
            hdnType = hidden
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hdnType"
            Return hidden
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnMode() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hdnMode = hidden
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hdnMode"
            Return hidden
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlScriptManager1() As ScriptManager
            ' The form adds the ScriptManager before UpdateProgess1 and UpdatePanel1. Both of
            ' those locate a ScriptManager on the page and fail without one.
            Dim manager As New ScriptManager()
            ScriptManager1 = manager
            manager.ID = "ScriptManager1"
            Return manager
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control7(ByVal ctrl As Control)
            ' Markup shown inside the progress control while an asynchronous postback is running.
            ' It is rebuilt each time the template is instantiated into a container.
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                <div class=""divLoadStatus"">" & vbCrLf & "                    Processing.. Please Wait...</div>" & vbCrLf & "            "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlUpdateProgess1() As UpdateProgress
            Dim progress As New UpdateProgress()
            UpdateProgess1 = progress
            ' CompiledTemplateBuilder wraps the method as a delegate and calls
            ' __BuildControl__control7 with the container when the progress control instantiates
            ' its template.
            progress.ProgressTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control7))
            progress.ID = "UpdateProgess1"
            Return progress
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtFDate() As HtmlInputText
            Dim input As New HtmlInputText()
            txtFDate = input
            ' Setting TemplateControl ties the input to this page, so relative URLs and resources
            ' resolve against the page.
            input.TemplateControl = Me
            CType(input, IAttributeAccessor).SetAttribute("type", "text")
            input.ID = "txtFDate"
            ' For HtmlInputControl the rendered name attribute comes from UniqueID. Posted values
            ' are therefore read under the control's UniqueID, not under the string given here.
            input.Name = "txtFDate"
            CType(input, IAttributeAccessor).SetAttribute("style", "width: 90%;" & vbCrLf & "                                        margin-left: 5px;")
            ' Tab indexes 1 and 2 move focus from the from-date box to the to-date box.
            CType(input, IAttributeAccessor).SetAttribute("tabindex", "1")
            Return input
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtTDate() As HtmlInputText
            Dim input As New HtmlInputText()
            txtTDate = input
            input.TemplateControl = Me
            CType(input, IAttributeAccessor).SetAttribute("type", "text")
            input.ID = "txtTDate"
            input.Name = "txtTDate1"
            CType(input, IAttributeAccessor).SetAttribute("style", "width: 90%; margin-left: 5px;")
            CType(input, IAttributeAccessor).SetAttribute("tabindex", "2")
            ' Size writes a size attribute, but the inline width of 90% sets the displayed width.
            input.Size = 20
            Return input
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlimgbtn_pdf() As ImageButton
            Dim button As New ImageButton()
            imgbtn_pdf = button
            button.TemplateControl = Me
            ' The skin is applied before the properties below, so ImageUrl, CssClass and the other
            ' values set here override anything the skin supplies.
            button.ApplyStyleSheetSkin(Me)
            button.ID = "imgbtn_pdf"
            button.ImageUrl = "~/img/print.png"
            button.CssClass = "NewButton "
            ' With Static, the rendered id is exactly imgbtn_pdf wherever the button sits, so
            ' client script can address it by that id.
            button.ClientIDMode = ClientIDMode.Static
            button.ToolTip = "Print"
            CType(button, IAttributeAccessor).SetAttribute("Style", "top: 3px; left: -83px;" & vbCrLf & "                                            right: 83px;")
            ' A control with Visible set to False renders no markup at all. The button is absent
            ' from the page until server code sets Visible to True.
            button.Visible = False
            Return button
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control8(ByVal ctrl As Control)
            ' Runs when UpdatePanel1 instantiates its ContentTemplate. The controls added here are
            ' the region refreshed by partial postbacks.
            Dim parser As IParserAccessor = ctrl
            ' The offsets continue from the head: 1223+142 = 1365, 1365+75 = 1440, 1440+34
            ' = 1474, and 1474+69 = 1543, where the form's chunk begins. Chunks and controls
            ' alternate, so the markup around each input depends on this order.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(1223, 142, True))
            parser.AddParsedSubObject(__BuildControltxtFDate())
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(1365, 75, True))
            parser.AddParsedSubObject(__BuildControltxtTDate())
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(1440, 34, True))
            parser.AddParsedSubObject(__BuildControlimgbtn_pdf())
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(1474, 69, True))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlUpdatePanel1() As UpdatePanel
            Dim panel As New UpdatePanel()
            UpdatePanel1 = panel
            ' The content is supplied as a template rather than added directly, so the panel
            ' builds its children itself through __BuildControl__control8.
            panel.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control8))
            panel.ID = "UpdatePanel1"
            ' Mono's UpdatePanel takes no attributes; a cast from the panel's own type aborts its server, so cast the object.
            TryCast(CObj(panel), IAttributeAccessor)?.SetAttribute("style", "width:100%; height: 100%; box-sizing: border-box;")
            Return panel
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidden_value() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hidden_value = hidden
            ' The hidden fields from here through hdnScreen all use Static client IDs. Their
            ' rendered ids match their server IDs, so client script can write values into them by
            ' id before a postback.
            hidden.ID = "hidden_value"
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ClientIDMode = ClientIDMode.Static
            Return hidden
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidden_title() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hidden_title = hidden
            hidden.ID = "hidden_title"
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ClientIDMode = ClientIDMode.Static
            Return hidden
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhiddenVal() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hiddenVal = hidden
            hidden.ID = "hiddenVal"
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ClientIDMode = ClientIDMode.Static
            Return hidden
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidStatus() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hidStatus = hidden
            hidden.ID = "hidStatus"
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ClientIDMode = ClientIDMode.Static
            Return hidden
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidFromDate() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hidFromDate = hidden
            hidden.ID = "hidFromDate"
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ClientIDMode = ClientIDMode.Static
            Return hidden
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidToDate() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hidToDate = hidden
            hidden.ID = "hidToDate"
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ClientIDMode = ClientIDMode.Static
            Return hidden
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidCategory() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hidCategory = hidden
            hidden.ID = "hidCategory"
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ClientIDMode = ClientIDMode.Static
            Return hidden
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidcompany() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hidcompany = hidden
            hidden.ID = "hidcompany"
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ClientIDMode = ClientIDMode.Static
            Return hidden
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidtpa() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hidtpa = hidden
            hidden.ID = "hidtpa"
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ClientIDMode = ClientIDMode.Static
            Return hidden
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnScreen() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hdnScreen = hidden
            hidden.ID = "hdnScreen"
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ClientIDMode = ClientIDMode.Static
            Return hidden
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlltl_value() As Literal
            ' In its default mode a Literal writes its Text into the page without HTML-encoding
            ' it, so whatever code assigns to ltl_value becomes markup directly.
            Dim valueLiteral As New Literal()
            ltl_value = valueLiteral
            valueLiteral.ID = "ltl_value"
            Return valueLiteral
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlform1() As HtmlForm
            ' The form's children are added in render order. The ScriptManager comes before the
            ' controls that depend on it, and the hidden fields follow the update panel.
            Dim form As New HtmlForm()
            form1 = form
            form.ID = "form1"
            Dim parser As IParserAccessor = form
            ' These whitespace literals only reproduce the markup's line breaks and indentation.
            ' Removing them changes only the layout of the page source.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
            parser.AddParsedSubObject(__BuildControlhdnType())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
            parser.AddParsedSubObject(__BuildControlhdnMode())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
            parser.AddParsedSubObject(__BuildControlScriptManager1())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "         "))
            parser.AddParsedSubObject(__BuildControlUpdateProgess1())
            ' This chunk runs from 1543 to 1543+37 = 1580, where the next chunk begins. That
            ' one ends at 1580+42 = 1622.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(1543, 37, True))
            parser.AddParsedSubObject(__BuildControlUpdatePanel1())
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(1580, 42, True))
            parser.AddParsedSubObject(__BuildControlhidden_value())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        "))
            parser.AddParsedSubObject(__BuildControlhidden_title())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        "))
            parser.AddParsedSubObject(__BuildControlhiddenVal())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        "))
            parser.AddParsedSubObject(__BuildControlhidStatus())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        "))
            parser.AddParsedSubObject(__BuildControlhidFromDate())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        "))
            parser.AddParsedSubObject(__BuildControlhidToDate())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        "))
            parser.AddParsedSubObject(__BuildControlhidCategory())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        "))
            parser.AddParsedSubObject(__BuildControlhidcompany())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        "))
            parser.AddParsedSubObject(__BuildControlhidtpa())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "        "))
            parser.AddParsedSubObject(__BuildControlhdnScreen())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        "))
            parser.AddParsedSubObject(__BuildControlltl_value())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    </div>" & vbCrLf & "    "))
            Return form
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControlTree(ByVal ctrl As insurance_approvedrequests_aspx)
            ' Set first, before any child exists. Values posted back from controls whose options
            ' were changed in the browser are then not checked against those the server
            ' registered.
            ctrl.EnableEventValidation = False
            ' Runs while the tree is being built, before any child control is created.
            InitializeCulture()
            Dim parser As IParserAccessor = ctrl
            ' Added as the first child, so the doctype and opening html tag render before the
            ' head.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "<!DOCTYPE html PUBLIC ""-//W3C//DTD XHTML 1.0 Transitional//EN"" ""http://www.w3.org/TR/xhtml1/DTD/xhtml1-transitional.dtd"">" & vbCrLf & "<html xmlns=""http://www.w3.org/1999/xhtml"">" & vbCrLf))
            parser.AddParsedSubObject(__BuildControl__control2())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "<body>" & vbCrLf & "    "))
            parser.AddParsedSubObject(__BuildControlform1())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    <p>" & vbCrLf & "        &nbsp;</p>" & vbCrLf & "</body>" & vbCrLf & "</html>" & vbCrLf))
        End Sub

        <DebuggerNonUserCode()>
        Protected Overrides Sub FrameworkInitialize()
            ' The resource pointer must be set before __BuildControlTree, because each
            ' CreateResourceBasedLiteralControl call reads its chunk from it. Dependencies are
            ' attached once the tree exists.
            MyBase.FrameworkInitialize()
            Me.SetStringResourcePointer(__stringResource, 0)
            __BuildControlTree(Me)
            Me.AddWrappedFileDependencies(__fileDependencies)
        End Sub

        <DebuggerNonUserCode()>
        Public Overrides Function GetTypeHashCode() As Integer
            ' Returns a fixed number that the framework uses to identify this page type, for
            ' example when matching posted view state to the page.
            Return 1529202097
        End Function

        <DebuggerNonUserCode()>
        Public Overrides Sub ProcessRequest(ByVal context As HttpContext)
            ' Delegates directly to the base class, which runs the full page lifecycle for the
            ' request.
            MyBase.ProcessRequest(context)
        End Sub
    End Class
End Namespace
