' Builds and renders a page for sending a message to a patient or doctor by email or SMS, with a
' Send By choice, sender, clinic, recipient type, recipient, address, subject and content fields,
' plus Send and Clear buttons. The constructor loads a shared string resource once, and
' FrameworkInitialize points the page at it before __BuildControlTree assembles the head and form
' from the builder methods below. Large fixed stretches of markup and script are copied from that
' resource by offset and length. Query values Module, CallFrom, PtNo and Mode are encoded into the
' script text. The form's fields sit inside an UpdatePanel template, so they exist only once that
' template is instantiated.
Imports System.Web.UI
Imports System.Web.UI.HtmlControls

Namespace ASP
    <System.Runtime.CompilerServices.CompilerGlobalScope()>
    Partial Public Class collection_commonemailsms_aspx
        Inherits Global.CommonEmailSMS

        ''' <summary>
        ''' Shared by every instance of the page; set to True after the first constructor has filled
        ''' the two fields below, so the resource read and dependency wrapping run once per
        ''' application domain rather than once per request.
        ''' </summary>
        Private Shared __initialized As Boolean
        ''' <summary>
        ''' Holds the page's string resource; FrameworkInitialize hands it to
        ''' SetStringResourcePointer, and every WriteUTF8ResourceString and
        ''' CreateResourceBasedLiteralControl call reads its slices by offset and length from it.
        ''' </summary>
        Private Shared __stringResource As Object
        ''' <summary>
        ''' Wrapped list of the two files this page depends on, added to each instance in
        ''' FrameworkInitialize.
        ''' </summary>
        Private Shared __fileDependencies As Object

        ''' <summary>
        ''' Fixes the page's virtual path, fills the shared resource and dependency fields on first
        ''' use, then raises the request script timeout for every instance.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Public Sub New()
            ' Set before ReadStringResource and GetWrappedFileDependencies, since the page is
            ' identified by this path.
            Me.AppRelativeVirtualPath = "~/Collection/CommonEmailSMS.aspx"
            ' The check and the assignment of __initialized are separate steps, so two instances
            ' built at the same moment may both read the resource; each writes the same values.
            If Not __initialized Then
                __stringResource = Me.ReadStringResource()
                Dim dependencies(1) As String
                dependencies(0) = "~/Collection/CommonEmailSMS.aspx"
                dependencies(1) = "~/Collection/CommonEmailSMS.aspx.vb"
                ' Both the markup file and its code file are listed, so a change to either one
                ' counts as a change to the page.
                __fileDependencies = Me.GetWrappedFileDependencies(dependencies)
                __initialized = True
            End If
            ' ScriptTimeout is counted in seconds, so 30,000,000 allows a request to run for
            ' roughly 347 days before the server aborts it.
            Me.Server.ScriptTimeout = 30000000
        End Sub

        ''' <summary>
        ''' Returning False means the page framework does not bind handlers such as Page_Load by
        ''' their names; any page event handling has to be attached explicitly.
        ''' </summary>
        Protected Overrides ReadOnly Property SupportAutoEvents As Boolean
            Get
                Return False
            End Get
        End Property

        ''' <summary>
        ''' Builds the title element; its text comes from a literal child rather than the Text
        ''' property, so it renders exactly as written.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control3() As HtmlTitle
            Dim titleControl As New HtmlTitle()
            Dim parser As IParserAccessor = titleControl
            parser.AddParsedSubObject(New LiteralControl("Common Sms Email"))
            Return titleControl
        End Function

        ''' <summary>
        ''' Favicon link, set as the head's second child (index 1 in the head renderer).
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control4() As HtmlLink
            Dim link As New HtmlLink()
            DirectCast(link, IAttributeAccessor).SetAttribute("rel", "shortcut icon")
            link.Href = "../Img/favicon.ico"
            Return link
        End Function

        ''' <summary>
        ''' First of three links to EMRStyle.css; this one uses the lower-case css folder and is
        ''' head child index 2.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control5() As HtmlLink
            Dim link As New HtmlLink()
            link.Href = "../css/EMRStyle.css"
            DirectCast(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            DirectCast(link, IAttributeAccessor).SetAttribute("type", "text/css")
            Return link
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control6() As HtmlLink
            Dim link As New HtmlLink()
            link.Href = "../CSS/NSStyle.css"
            DirectCast(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            DirectCast(link, IAttributeAccessor).SetAttribute("type", "text/css")
            Return link
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control7() As HtmlLink
            Dim link As New HtmlLink()
            link.Href = "../CSS/EMRPatientRecord.css"
            DirectCast(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            DirectCast(link, IAttributeAccessor).SetAttribute("type", "text/css")
            Return link
        End Function

        ''' <summary>
        ''' Links the jQuery UI theme stylesheet; unlike the other stylesheet links it sets no type
        ''' attribute, only rel.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control8() As HtmlLink
            Dim link As New HtmlLink()
            link.Href = "../jqueryui/css/cupertino/jquery-ui-1.10.0.custom.css"
            DirectCast(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            Return link
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control9() As HtmlLink
            Dim link As New HtmlLink()
            link.Href = "../CSS/EMRStyle.css"
            DirectCast(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            DirectCast(link, IAttributeAccessor).SetAttribute("type", "text/css")
            Return link
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control10() As HtmlLink
            Dim link As New HtmlLink()
            link.Href = "../CSS/StyleForms.css"
            DirectCast(link, IAttributeAccessor).SetAttribute("type", "text/css")
            DirectCast(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            Return link
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control11() As HtmlLink
            Dim link As New HtmlLink()
            link.Href = "../CSS/EMRStyle.css"
            DirectCast(link, IAttributeAccessor).SetAttribute("type", "text/css")
            DirectCast(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            Return link
        End Function

        ''' <summary>
        ''' The only link without a ../ prefix, so main.css is looked up in the page's own
        ''' Collection folder; it is the tenth and last head child, index 9.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control12() As HtmlLink
            Dim link As New HtmlLink()
            DirectCast(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            link.Href = "main.css"
            DirectCast(link, IAttributeAccessor).SetAttribute("type", "text/css")
            Return link
        End Function

        ''' <summary>
        ''' Assembles the head from the title and nine links in a fixed order, then replaces default
        ''' rendering with __Render__control2, which addresses the children by position.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control2() As HtmlHead
            Dim headControl As New HtmlHead("head")
            Dim titleControl As HtmlTitle = __BuildControl__control3()
            Dim parser As IParserAccessor = headControl
            ' Each AddParsedSubObject appends to the head's Controls collection, so the call order
            ' here decides the indices 0 to 9 that __Render__control2 uses; inserting or moving a
            ' link shifts every later index.
            parser.AddParsedSubObject(titleControl)
            Dim iconLink As HtmlLink = __BuildControl__control4()
            parser.AddParsedSubObject(iconLink)
            Dim emrStyleLink As HtmlLink = __BuildControl__control5()
            parser.AddParsedSubObject(emrStyleLink)
            Dim nsStyleLink As HtmlLink = __BuildControl__control6()
            parser.AddParsedSubObject(nsStyleLink)
            Dim patientRecordLink As HtmlLink = __BuildControl__control7()
            parser.AddParsedSubObject(patientRecordLink)
            Dim jqueryUiLink As HtmlLink = __BuildControl__control8()
            parser.AddParsedSubObject(jqueryUiLink)
            Dim emrStyleLink2 As HtmlLink = __BuildControl__control9()
            parser.AddParsedSubObject(emrStyleLink2)
            Dim styleFormsLink As HtmlLink = __BuildControl__control10()
            parser.AddParsedSubObject(styleFormsLink)
            Dim emrStyleLink3 As HtmlLink = __BuildControl__control11()
            parser.AddParsedSubObject(emrStyleLink3)
            Dim mainLink As HtmlLink = __BuildControl__control12()
            parser.AddParsedSubObject(mainLink)
            ' With a render delegate set, the head no longer renders its children in sequence;
            ' only what __Render__control2 writes reaches the response.
            headControl.SetRenderMethodDelegate(New RenderMethod(AddressOf __Render__control2))
            Return headControl
        End Function

        ''' <summary>
        ''' Writes the head's children interleaved with stored markup and script, in the order built
        ''' above: title, favicon, EMRStyle, NSStyle, EMRPatientRecord, jQuery UI, then a resource
        ''' slice, then the remaining links.
        ''' </summary>
        Private Sub __Render__control2(writer As HtmlTextWriter, parameterContainer As Control)
            ' Controls(0) is the title, (1) the favicon, (2) to (5) the first four stylesheets.
            parameterContainer.Controls(0).RenderControl(writer)
            parameterContainer.Controls(1).RenderControl(writer)
            parameterContainer.Controls(2).RenderControl(writer)
            parameterContainer.Controls(3).RenderControl(writer)
            parameterContainer.Controls(4).RenderControl(writer)
            parameterContainer.Controls(5).RenderControl(writer)
            ' Writes resource characters 0 to 601 (offset 0, length 602); the next slice starts at
            ' 602, so offsets and lengths must stay contiguous with the stored resource.
            Me.WriteUTF8ResourceString(writer, 0, 602, True)
            parameterContainer.Controls(6).RenderControl(writer)
            parameterContainer.Controls(7).RenderControl(writer)
            parameterContainer.Controls(8).RenderControl(writer)
            ' Opens the inline script; the document-ready handler starts here and the Module value
            ' below is placed inside a single-quoted JavaScript string.
            writer.Write(vbCrLf & "    <script type=""text/javascript"">" & vbCrLf & "        $(document).ready(function () {" & vbCrLf & vbCrLf & "            var divDiag = $(window).height() - 50;" & vbCrLf & "            window.parent.$("".ui-dialog-titlebar"").hide();" & vbCrLf & "            var Module = '")
            ' Request's indexer looks through query string, form, cookies and server variables for
            ' Module; JavaScriptStringEncode escapes quotes and backslashes so the value stays
            ' inside the surrounding quotes.
            writer.Write(System.Web.HttpUtility.JavaScriptStringEncode(Request("Module")))
            ' Next slice begins where the previous one ended: 602 plus 316 gives 918, the offset
            ' of the slice after CallFrom.
            Me.WriteUTF8ResourceString(writer, 602, 316, True)
            ' CallFrom is encoded the same way as Module before being written into the script.
            writer.Write(System.Web.HttpUtility.JavaScriptStringEncode(Request("CallFrom")))
            ' 918 plus 1462 gives 2380, the start of the slice after the second Module value.
            Me.WriteUTF8ResourceString(writer, 918, 1462, True)
            ' Module is written a second time at a later point in the same script.
            writer.Write(System.Web.HttpUtility.JavaScriptStringEncode(Request("Module")))
            ' Longest head slice, 11739 characters from 2380; it ends at 14119, where the
            ' AppSearch block's first literal begins.
            Me.WriteUTF8ResourceString(writer, 2380, 11739, True)
            ' Index 9 is main.css, the last head child; the text written after it is emitted
            ' verbatim and the page renderer continues from the next slice.
            parameterContainer.Controls(9).RenderControl(writer)
            writer.Write("');" & vbCrLf & "        //            //mywindow.document.write('")
        End Sub

        ''' <summary>
        ''' Creates the ScriptManager and stores it in the page field; it is added to the form
        ''' before the UpdateProgress and UpdatePanel, which need it present on the page.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlScriptManager1() As ScriptManager
            Dim manager As New ScriptManager()
            ScriptManager1 = manager
            manager.ID = "ScriptManager1"
            Return manager
        End Function

        ''' <summary>
        ''' Template body for the progress indicator: a fixed "Processing.. Please Wait..." div,
        ''' built each time the template is instantiated.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control13(container As Control)
            Dim parser As IParserAccessor = container
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                <div class=""divLoadStatus"">" & vbCrLf & "                    Processing.. Please Wait...</div>" & vbCrLf & "            "))
        End Sub

        ''' <summary>
        ''' The progress template is wrapped in a CompiledTemplateBuilder, so
        ''' __BuildControl__control13 runs only when the UpdateProgress instantiates its template,
        ''' not while the tree is built.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControldivLoadMessage() As UpdateProgress
            Dim progress As New UpdateProgress()
            divLoadMessage = progress
            progress.ProgressTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control13))
            progress.ID = "divLoadMessage"
            Return progress
        End Function

        ''' <summary>
        ''' Label span for the Send By row; like the other label spans it is a server control only
        ''' so it has an ID and a page field.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlSpan5() As HtmlGenericControl
            Dim span As New HtmlGenericControl("span")
            Span5 = span
            span.ID = "Span5"
            DirectCast(span, IAttributeAccessor).SetAttribute("class", "txtStyle")
            DirectCast(span, IAttributeAccessor).SetAttribute("style", "cursor: default; margin-left: 5px;")
            Dim parser As IParserAccessor = span
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    Send By"))
            Return span
        End Function

        ''' <summary>
        ''' Email option of the Send By choice; it starts checked, so a fresh page defaults to
        ''' email.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlchkEmail() As HtmlInputRadioButton
            Dim radio As New HtmlInputRadioButton()
            chkEmail = radio
            DirectCast(radio, IAttributeAccessor).SetAttribute("class", "chk2 checkboxStyle")
            DirectCast(radio, IAttributeAccessor).SetAttribute("type", "radio")
            radio.ID = "chkEmail"
            DirectCast(radio, IAttributeAccessor).SetAttribute("tabindex", "6")
            ' chkSms uses the same Name, so the browser treats the two radios as one group and at
            ' most one can be selected.
            radio.Name = "Sendby"
            DirectCast(radio, IAttributeAccessor).SetAttribute("style", "vertical-align: middle;")
            radio.Checked = True
            Return radio
        End Function

        ''' <summary>
        ''' Wraps the email radio in a span styled as the active option button; the text attribute
        ''' "Email" is written out as a plain HTML attribute.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlSpan1() As HtmlGenericControl
            Dim span As New HtmlGenericControl("span")
            Span1 = span
            DirectCast(span, IAttributeAccessor).SetAttribute("class", "ActiveButton OptButton")
            span.ID = "Span1"
            DirectCast(span, IAttributeAccessor).SetAttribute("style", "margin-left: 5px;" & vbCrLf & "                                    padding: 2px 13px !important;")
            DirectCast(span, IAttributeAccessor).SetAttribute("text", "Email")
            Dim parser As IParserAccessor = span
            parser.AddParsedSubObject(New LiteralControl("Email" & vbCrLf & "                                    "))
            Dim emailRadio As HtmlInputRadioButton = __BuildControlchkEmail()
            parser.AddParsedSubObject(emailRadio)
            Return span
        End Function

        ''' <summary>
        ''' SMS option; it sets no Checked value, so it starts unselected beside chkEmail.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlchkSms() As HtmlInputRadioButton
            Dim radio As New HtmlInputRadioButton()
            chkSms = radio
            DirectCast(radio, IAttributeAccessor).SetAttribute("class", "chk2 checkboxStyle")
            DirectCast(radio, IAttributeAccessor).SetAttribute("type", "radio")
            radio.ID = "chkSms"
            DirectCast(radio, IAttributeAccessor).SetAttribute("tabindex", "6")
            radio.Name = "Sendby"
            DirectCast(radio, IAttributeAccessor).SetAttribute("style", "vertical-align: middle;")
            Return radio
        End Function

        ''' <summary>
        ''' Wraps the SMS radio; its class lacks ActiveButton, which Span1 carries, so only the
        ''' email button starts styled as active.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlSpan2() As HtmlGenericControl
            Dim span As New HtmlGenericControl("span")
            Span2 = span
            DirectCast(span, IAttributeAccessor).SetAttribute("class", "OptButton ")
            span.ID = "Span2"
            DirectCast(span, IAttributeAccessor).SetAttribute("style", "padding: 2px 13px !important;")
            DirectCast(span, IAttributeAccessor).SetAttribute("text", "SMS")
            Dim parser As IParserAccessor = span
            parser.AddParsedSubObject(New LiteralControl("SMS" & vbCrLf & "                                            "))
            Dim smsRadio As HtmlInputRadioButton = __BuildControlchkSms()
            parser.AddParsedSubObject(smsRadio)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            Return span
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlSpan3() As HtmlGenericControl
            Dim span As New HtmlGenericControl("span")
            Span3 = span
            span.ID = "Span3"
            DirectCast(span, IAttributeAccessor).SetAttribute("class", "txtStyle")
            DirectCast(span, IAttributeAccessor).SetAttribute("style", "cursor: default; padding-right: 18px;")
            Dim parser As IParserAccessor = span
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    Sender"))
            Return span
        End Function

        ''' <summary>
        ''' Sender field; readonly means the user cannot type in it, so any value shown comes from
        ''' the page's code or script.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtLUser() As HtmlInputText
            Dim input As New HtmlInputText()
            txtLUser = input
            input.ID = "txtLUser"
            input.Name = "txtLUser"
            DirectCast(input, IAttributeAccessor).SetAttribute("readonly", "readonly")
            DirectCast(input, IAttributeAccessor).SetAttribute("style", "width: 62%;" & vbCrLf & "                                    margin-left: 6px;")
            DirectCast(input, IAttributeAccessor).SetAttribute("tabindex", "1")
            DirectCast(input, IAttributeAccessor).SetAttribute("type", "text")
            Return input
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlSpan11() As HtmlGenericControl
            Dim span As New HtmlGenericControl("span")
            Span11 = span
            span.ID = "Span11"
            DirectCast(span, IAttributeAccessor).SetAttribute("class", "txtStyle")
            DirectCast(span, IAttributeAccessor).SetAttribute("style", "cursor: default; margin-left: 10px;" & vbCrLf & "                                    padding-right: 45px; width: 62%;")
            Dim parser As IParserAccessor = span
            parser.AddParsedSubObject(New LiteralControl("Clinic"))
            Return span
        End Function

        ''' <summary>
        ''' Clinic drop-down; it is built with no options.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlddlClinic() As HtmlSelect
            Dim selectControl As New HtmlSelect()
            ddlClinic = selectControl
            DirectCast(selectControl, IAttributeAccessor).SetAttribute("class", " jumpFocusToNext")
            selectControl.Name = "ddlClinic"
            selectControl.ID = "ddlClinic"
            Return selectControl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlSpan4() As HtmlGenericControl
            Dim span As New HtmlGenericControl("span")
            Span4 = span
            span.ID = "Span4"
            DirectCast(span, IAttributeAccessor).SetAttribute("class", "txtStyle")
            DirectCast(span, IAttributeAccessor).SetAttribute("style", "cursor: default; margin-left: 5px;")
            Dim parser As IParserAccessor = span
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    Send To "))
            Return span
        End Function

        ''' <summary>
        ''' Patient option of the recipient type list, posting the value PT.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control15() As System.Web.UI.WebControls.ListItem
            Dim item As New System.Web.UI.WebControls.ListItem()
            item.Value = "PT"
            item.Text = "Patient"
            Return item
        End Function

        ''' <summary>
        ''' Doctor option, posting the value DOC.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control16() As System.Web.UI.WebControls.ListItem
            Dim item As New System.Web.UI.WebControls.ListItem()
            item.Value = "DOC"
            item.Text = "Doctor"
            Return item
        End Function

        ''' <summary>
        ''' Recipient type select; Patient is added first, so with no explicit selection the browser
        ''' shows and posts PT.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlcmdRecipientType() As HtmlSelect
            Dim selectControl As New HtmlSelect()
            cmdRecipientType = selectControl
            selectControl.ID = "cmdRecipientType"
            DirectCast(selectControl, IAttributeAccessor).SetAttribute("class", "jumpFocusToNext")
            DirectCast(selectControl, IAttributeAccessor).SetAttribute("style", "width: 150px;" & vbCrLf & "                                    margin-left: 5px;")
            Dim patientItem As System.Web.UI.WebControls.ListItem = __BuildControl__control15()
            Dim parser As IParserAccessor = selectControl
            parser.AddParsedSubObject(patientItem)
            Dim doctorItem As System.Web.UI.WebControls.ListItem = __BuildControl__control16()
            parser.AddParsedSubObject(doctorItem)
            Return selectControl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlSpan6() As HtmlGenericControl
            Dim span As New HtmlGenericControl("span")
            Span6 = span
            span.ID = "Span6"
            DirectCast(span, IAttributeAccessor).SetAttribute("class", "txtStyle")
            DirectCast(span, IAttributeAccessor).SetAttribute("style", "cursor: default; padding-right: 6px;")
            Dim parser As IParserAccessor = span
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    Recipient"))
            Return span
        End Function

        ''' <summary>
        ''' Recipient name box, capped at 30 characters by MaxLength; every key press passes through
        ''' the page's ValidAlphabet script before it is accepted.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtRecipient() As HtmlInputText
            Dim input As New HtmlInputText()
            txtRecipient = input
            input.ID = "txtRecipient"
            DirectCast(input, IAttributeAccessor).SetAttribute("class", "AppSearchText")
            input.Name = "txtRecipient"
            DirectCast(input, IAttributeAccessor).SetAttribute("onkeypress", "return ValidAlphabet(event);")
            DirectCast(input, IAttributeAccessor).SetAttribute("placeholder", "Recipient")
            DirectCast(input, IAttributeAccessor).SetAttribute("style", "margin-right: 5px;" & vbCrLf & "                                    margin-left: 5px; width: 62%;")
            DirectCast(input, IAttributeAccessor).SetAttribute("type", "text")
            input.MaxLength = 30
            Return input
        End Function

        ''' <summary>
        ''' Hidden field paired with txtRecipient; it carries a value back on postback without being
        ''' shown.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhdnRecipient() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hdnRecipient = hidden
            DirectCast(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hdnRecipient"
            Return hidden
        End Function

        ''' <summary>
        ''' Second hidden field beside the recipient box, posted back alongside hdnRecipient.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhdnRecipientName() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hdnRecipientName = hidden
            DirectCast(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hdnRecipientName"
            Return hidden
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlSpan7() As HtmlGenericControl
            Dim span As New HtmlGenericControl("span")
            Span7 = span
            span.ID = "Span7"
            DirectCast(span, IAttributeAccessor).SetAttribute("class", "txtStyle")
            DirectCast(span, IAttributeAccessor).SetAttribute("style", "cursor: default; margin-left: 10px;" & vbCrLf & "                                    padding-right: 6px;")
            Dim parser As IParserAccessor = span
            parser.AddParsedSubObject(New LiteralControl("Email/Mobile"))
            Return span
        End Function

        ''' <summary>
        ''' Email or mobile address box; readonly, so its value is filled in rather than typed, and
        ''' the same box serves both send modes.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtRAddress() As HtmlInputText
            Dim input As New HtmlInputText()
            txtRAddress = input
            input.ID = "txtRAddress"
            input.Name = "txtRAddress"
            DirectCast(input, IAttributeAccessor).SetAttribute("placeholder", "Email/Mobile")
            DirectCast(input, IAttributeAccessor).SetAttribute("style", "margin-right: 5px; margin-left: 5px; width: 60.1%;")
            DirectCast(input, IAttributeAccessor).SetAttribute("type", "text")
            DirectCast(input, IAttributeAccessor).SetAttribute("readonly", "readonly")
            Return input
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlSpan8() As HtmlGenericControl
            Dim span As New HtmlGenericControl("span")
            Span8 = span
            span.ID = "Span8"
            DirectCast(span, IAttributeAccessor).SetAttribute("class", "txtStyle")
            DirectCast(span, IAttributeAccessor).SetAttribute("style", "cursor: default; margin-left: 5px;")
            Dim parser As IParserAccessor = span
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    Subject"))
            Return span
        End Function

        ''' <summary>
        ''' Subject box, capped at 250 characters; its row carries the id trSubject in the
        ''' surrounding markup, which gives script a handle on the whole row.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtSubject() As HtmlInputText
            Dim input As New HtmlInputText()
            txtSubject = input
            input.ID = "txtSubject"
            input.Name = "txtUser"
            DirectCast(input, IAttributeAccessor).SetAttribute("onkeypress", "return ValidAlphabet(event);")
            DirectCast(input, IAttributeAccessor).SetAttribute("placeholder", "Subject")
            input.MaxLength = 250
            DirectCast(input, IAttributeAccessor).SetAttribute("style", "margin-right: 5px; margin-left: 5px;" & vbCrLf & "                                    width: 91.6%")
            DirectCast(input, IAttributeAccessor).SetAttribute("type", "text")
            Return input
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlSpan9() As HtmlGenericControl
            Dim span As New HtmlGenericControl("span")
            Span9 = span
            span.ID = "Span9"
            DirectCast(span, IAttributeAccessor).SetAttribute("class", "txtStyle")
            DirectCast(span, IAttributeAccessor).SetAttribute("style", "cursor: default; margin-left: 5px;")
            Dim parser As IParserAccessor = span
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    Content"))
            Return span
        End Function

        ''' <summary>
        ''' Content area; Cols 50 and Rows 10 set the default size but the inline width of 91.5%
        ''' overrides the column count, and maxlength 2500 is left to the browser to enforce.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtContent() As HtmlTextArea
            Dim textArea As New HtmlTextArea()
            txtContent = textArea
            textArea.Cols = 50
            textArea.Rows = 10
            DirectCast(textArea, IAttributeAccessor).SetAttribute("class", "AppSearchText")
            textArea.Name = "txtContent"
            textArea.ID = "txtContent"
            DirectCast(textArea, IAttributeAccessor).SetAttribute("onkeypress", "return ValidAlphabet(event);")
            DirectCast(textArea, IAttributeAccessor).SetAttribute("placeholder", "Content")
            DirectCast(textArea, IAttributeAccessor).SetAttribute("maxlength", "2500")
            DirectCast(textArea, IAttributeAccessor).SetAttribute("style", "margin-right: 5px; margin-left: 5px; width: 91.5%;")
            Return textArea
        End Function

        ''' <summary>
        ''' Builds the div holding the whole field table; the table, row and cell tags exist only as
        ''' literal text between the server controls, so the order of the AddParsedSubObject calls
        ''' is what places each control in its cell.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlAppSearch() As HtmlGenericControl
            Dim div As New HtmlGenericControl("div")
            AppSearch = div
            ' TemplateControl is set because this div is built inside the UpdatePanel's template,
            ' so it is tied to the page explicitly.
            div.TemplateControl = Me
            div.ID = "AppSearch"
            DirectCast(div, IAttributeAccessor).SetAttribute("style", "margin-top: 25px; background-color: rgb(195, 189, 189, 0.52);")
            Dim parser As IParserAccessor = div
            ' Opening markup comes from resource offset 14119 for 271 characters; 14119 plus 271
            ' gives 14390, where the form's resource literal starts.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(14119, 271, True))
            Dim sendBySpan As HtmlGenericControl = __BuildControlSpan5()
            parser.AddParsedSubObject(sendBySpan)
            ' Closes the label cell and opens the 15% wide cell that holds the Email and SMS
            ' buttons.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            </td>" & vbCrLf & "                            <td style=""width: 15%"">" & vbCrLf & "                                "))
            Dim emailSpan As HtmlGenericControl = __BuildControlSpan1()
            parser.AddParsedSubObject(emailSpan)
            parser.AddParsedSubObject(New LiteralControl(" "))
            Dim smsSpan As HtmlGenericControl = __BuildControlSpan2()
            parser.AddParsedSubObject(smsSpan)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            </td>" & vbCrLf & "                            <td style=""width: 30%"">" & vbCrLf & "                                "))
            Dim senderSpan As HtmlGenericControl = __BuildControlSpan3()
            parser.AddParsedSubObject(senderSpan)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            Dim userInput As HtmlInputText = __BuildControltxtLUser()
            parser.AddParsedSubObject(userInput)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            </td>" & vbCrLf & "                            <td style=""width: 30%"">" & vbCrLf & "                                "))
            Dim clinicSpan As HtmlGenericControl = __BuildControlSpan11()
            parser.AddParsedSubObject(clinicSpan)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            Dim clinicSelect As HtmlSelect = __BuildControlddlClinic()
            parser.AddParsedSubObject(clinicSelect)
            ' Ends the first row (Send By, Sender, Clinic) and starts the second row for Send To,
            ' recipient and address.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            </td>" & vbCrLf & "                        </tr>" & vbCrLf & "                        <tr>" & vbCrLf & "                            <td>" & vbCrLf & "                                "))
            Dim sendToSpan As HtmlGenericControl = __BuildControlSpan4()
            parser.AddParsedSubObject(sendToSpan)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            </td>" & vbCrLf & "                            <td>" & vbCrLf & "                                "))
            Dim recipientTypeSelect As HtmlSelect = __BuildControlcmdRecipientType()
            parser.AddParsedSubObject(recipientTypeSelect)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            </td>" & vbCrLf & "                            <td>" & vbCrLf & "                                "))
            Dim recipientSpan As HtmlGenericControl = __BuildControlSpan6()
            parser.AddParsedSubObject(recipientSpan)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            Dim recipientInput As HtmlInputText = __BuildControltxtRecipient()
            parser.AddParsedSubObject(recipientInput)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            Dim recipientHidden As HtmlInputHidden = __BuildControlhdnRecipient()
            parser.AddParsedSubObject(recipientHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            Dim recipientNameHidden As HtmlInputHidden = __BuildControlhdnRecipientName()
            parser.AddParsedSubObject(recipientNameHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            </td>" & vbCrLf & "                            <td>" & vbCrLf & "                                "))
            Dim addressSpan As HtmlGenericControl = __BuildControlSpan7()
            parser.AddParsedSubObject(addressSpan)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            Dim addressInput As HtmlInputText = __BuildControltxtRAddress()
            parser.AddParsedSubObject(addressInput)
            ' Ends the second row and opens the subject row with id trSubject.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            </td>" & vbCrLf & "                        </tr>" & vbCrLf & "                        <tr id=""trSubject"">" & vbCrLf & "                            <td>" & vbCrLf & "                                "))
            Dim subjectSpan As HtmlGenericControl = __BuildControlSpan8()
            parser.AddParsedSubObject(subjectSpan)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            </td>" & vbCrLf & "                            <td colspan=""3"">" & vbCrLf & "                                "))
            Dim subjectInput As HtmlInputText = __BuildControltxtSubject()
            parser.AddParsedSubObject(subjectInput)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            </td>" & vbCrLf & "                        </tr>" & vbCrLf & "                        <tr>" & vbCrLf & "                            <td>" & vbCrLf & "                                "))
            Dim contentSpan As HtmlGenericControl = __BuildControlSpan9()
            parser.AddParsedSubObject(contentSpan)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            </td>" & vbCrLf & "                            <td colspan=""3"">" & vbCrLf & "                                "))
            Dim contentArea As HtmlTextArea = __BuildControltxtContent()
            parser.AddParsedSubObject(contentArea)
            ' Closes the content cell, its row and the table after the textarea.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </textarea>" & vbCrLf & "                            </td>" & vbCrLf & "                            " & vbCrLf & "                        </tr>" & vbCrLf & "                    </table>" & vbCrLf & "                "))
            Return div
        End Function

        ''' <summary>
        ''' Send button; type button keeps it from submitting the form by itself, and it has no
        ''' onclick attribute here.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlbtnSend() As HtmlButton
            Dim button As New HtmlButton()
            btnSend = button
            button.TemplateControl = Me
            button.ID = "btnSend"
            DirectCast(button, IAttributeAccessor).SetAttribute("class", "NewButton")
            DirectCast(button, IAttributeAccessor).SetAttribute("type", "button")
            DirectCast(button, IAttributeAccessor).SetAttribute("style", "padding: 5px;" & vbCrLf & "                        height: 37px; width: 100px;")
            Dim parser As IParserAccessor = button
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        Send" & vbCrLf & "                    "))
            Return button
        End Function

        ''' <summary>
        ''' Clear button; type button stops a form submit, and its click runs the page's Clear
        ''' script function.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlbtnClear() As HtmlButton
            Dim button As New HtmlButton()
            btnClear = button
            button.TemplateControl = Me
            button.ID = "btnClear"
            DirectCast(button, IAttributeAccessor).SetAttribute("class", "NewButton")
            DirectCast(button, IAttributeAccessor).SetAttribute("type", "button")
            DirectCast(button, IAttributeAccessor).SetAttribute("style", "padding: 5px;" & vbCrLf & "                        height: 37px; width: 100px;")
            DirectCast(button, IAttributeAccessor).SetAttribute("onclick", "return Clear();")
            Dim parser As IParserAccessor = button
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        Clear" & vbCrLf & "                    "))
            Return button
        End Function

        ''' <summary>
        ''' Content template of UpdatePanel1: the AppSearch field block, a clearing div, then a
        ''' fixed bottom toolbar with Send and Clear.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control14(container As Control)
            Dim parser As IParserAccessor = container
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
            Dim searchDiv As HtmlGenericControl = __BuildControlAppSearch()
            parser.AddParsedSubObject(searchDiv)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                <div class=""Clear"">" & vbCrLf & "                </div>" & vbCrLf & "                <div class=""ToolDiv"" style=""position: fixed; bottom: -4px; left: 0px; width: 100%;" & vbCrLf & "                    padding: 10px;"">" & vbCrLf & "                    "))
            Dim sendButton As HtmlButton = __BuildControlbtnSend()
            parser.AddParsedSubObject(sendButton)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            Dim clearButton As HtmlButton = __BuildControlbtnClear()
            parser.AddParsedSubObject(clearButton)
            ' The triggers markup here is part of a literal string, so it is sent to the browser
            ' as text.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                </div>" & vbCrLf & "                <triggers>" & vbCrLf & "                <asp:AsyncPostBackTrigger ControlID=""btnSend"" EventName=""ServerClick"" />            " & vbCrLf & "            </triggers>" & vbCrLf & "            "))
        End Sub

        ''' <summary>
        ''' The panel holds only a template builder; the fields AppSearch, btnSend, btnClear and the
        ''' inputs inside it stay Nothing until the panel instantiates __BuildControl__control14.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlUpdatePanel1() As UpdatePanel
            Dim panel As New UpdatePanel()
            UpdatePanel1 = panel
            panel.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control14))
            panel.ID = "UpdatePanel1"
            Return panel
        End Function

        ''' <summary>
        ''' Form holding the ScriptManager, the progress indicator and the update panel, in that
        ''' order, with resource markup between them.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlform1() As HtmlForm
            Dim formControl As New HtmlForm()
            form1 = formControl
            formControl.ID = "form1"
            Dim parser As IParserAccessor = formControl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
            Dim manager As ScriptManager = __BuildControlScriptManager1()
            parser.AddParsedSubObject(manager)
            ' Resource slice 14390 for 527 characters, ending at 14917 where the page renderer's
            ' first slice begins; the "</div>" written at the end of the form closes markup opened
            ' in this slice.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(14390, 527, True))
            Dim progress As UpdateProgress = __BuildControldivLoadMessage()
            parser.AddParsedSubObject(progress)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        "))
            Dim panel As UpdatePanel = __BuildControlUpdatePanel1()
            parser.AddParsedSubObject(panel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    </div>" & vbCrLf & "    "))
            Return formControl
        End Function

        ''' <summary>
        ''' Sets page options, runs InitializeCulture, adds the head and the form as the page's two
        ''' children, and installs __Render__control1 to write them.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControlTree(page As collection_commonemailsms_aspx)
            ' With event validation off, posted values are not checked against the values the page
            ' rendered, so options added by script to the selects can be posted back.
            page.EnableEventValidation = False
            ' Called before any control is built, so culture settings are in place for the
            ' controls created below.
            InitializeCulture()
            Dim headControl As HtmlHead = __BuildControl__control2()
            Dim parser As IParserAccessor = page
            ' The head becomes the page's child 0 and the form child 1; __Render__control1 depends
            ' on exactly this order.
            parser.AddParsedSubObject(headControl)
            Dim formControl As HtmlForm = __BuildControlform1()
            parser.AddParsedSubObject(formControl)
            page.SetRenderMethodDelegate(New RenderMethod(AddressOf __Render__control1))
        End Sub

        ''' <summary>
        ''' Writes the whole document: doctype and html tag, the head, a long stored script with
        ''' encoded Module, PtNo and Mode values, then the form and the closing body and html tags.
        ''' </summary>
        Private Sub __Render__control1(writer As HtmlTextWriter, parameterContainer As Control)
            writer.Write(vbCrLf & vbCrLf & "<!DOCTYPE html PUBLIC ""-//W3C//DTD XHTML 1.0 Transitional//EN"" ""http://www.w3.org/TR/xhtml1/DTD/xhtml1-transitional.dtd"">" & vbCrLf & "<html xmlns=""http://www.w3.org/1999/xhtml"">" & vbCrLf)
            parameterContainer.Controls(0).RenderControl(writer)
            ' Slice 14917 for 6257 characters follows the head and ends at 21174, where the slice
            ' after Module starts.
            Me.WriteUTF8ResourceString(writer, 14917, 6257, True)
            writer.Write(System.Web.HttpUtility.JavaScriptStringEncode(Request("Module")))
            Me.WriteUTF8ResourceString(writer, 21174, 260, True)
            ' PtNo is encoded into a single-quoted string; the script that follows tests it
            ' against an empty string, so a request without PtNo skips the block below.
            writer.Write(System.Web.HttpUtility.JavaScriptStringEncode(Request("PtNo")))
            writer.Write("';" & vbCrLf & "                if (PtNo != '') {" & vbCrLf & "                    var SendBy = '")
            ' Mode becomes the script's SendBy value inside the PtNo check; 21174 plus 260 gave
            ' 21434, the start of the slice that follows it.
            writer.Write(System.Web.HttpUtility.JavaScriptStringEncode(Request("Mode")))
            ' Last slice, 8154 characters from 21434, ending at 29588 and leading into the form.
            Me.WriteUTF8ResourceString(writer, 21434, 8154, True)
            ' Controls(1) is the form built by __BuildControlform1.
            parameterContainer.Controls(1).RenderControl(writer)
            writer.Write(vbCrLf & "</body>" & vbCrLf & "</html>" & vbCrLf)
        End Sub

        ''' <summary>
        ''' Points the page at the shared string resource before building the tree, since the
        ''' builders and render methods read resource slices; building first would leave them with
        ''' no resource to read.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Protected Overrides Sub FrameworkInitialize()
            MyBase.FrameworkInitialize()
            Me.SetStringResourcePointer(__stringResource, 0)
            __BuildControlTree(Me)
            ' Adds the shared file dependencies after the tree is built.
            Me.AddWrappedFileDependencies(__fileDependencies)
        End Sub

        ''' <summary>
        ''' Fixed hash identifying this page type; the page framework uses it when checking view
        ''' state, so it changes only when the page's type changes.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Public Overrides Function GetTypeHashCode() As Integer
            Return 1612411623
        End Function

        ''' <summary>
        ''' Hands the request straight to the base page's processing pipeline.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Public Overrides Sub ProcessRequest(context As System.Web.HttpContext)
            MyBase.ProcessRequest(context)
        End Sub
    End Class
End Namespace
