Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP

    ''' <summary>
    ''' Builds the control tree for SurgeryFollowuDataView.aspx on top of
    ''' EMR_SurgeryFollowuDataView. Each __BuildControl method creates one control and, where the
    ''' base class has a field for it, stores it there.
    ''' </summary>
    <System.Runtime.CompilerServices.CompilerGlobalScope()>
    Public Class emr_surgeryfollowudataview_aspx
        Inherits Global.EMR_SurgeryFollowuDataView

        ''' <summary>
        ''' These are shared by every instance in the application domain. The first constructor run
        ''' fills the string resource and the wrapped dependency list, and later requests reuse
        ''' them.
        ''' </summary>
        Private Shared __initialized As Boolean
        ''' <summary>
        ''' Shared, so the resource block is read once per application domain and every page
        ''' instance points into the same block. Each CreateResourceBasedLiteralControl offset below
        ''' is measured from the start of this one block. FrameworkInitialize hands the block to
        ''' each instance through SetStringResourcePointer before any slice is read.
        ''' </summary>
        Private Shared __stringResource As Object
        ''' <summary>
        ''' Holds the wrapped form of the two paths listed in the constructor.
        ''' GetWrappedFileDependencies produces it once, and each FrameworkInitialize passes it to
        ''' AddWrappedFileDependencies, so the raw string array is not kept after the first run.
        ''' </summary>
        Private Shared __fileDependencies As Object

        ''' <summary>
        ''' DebuggerNonUserCode lets a debugger running with Just My Code step over this constructor
        ''' and the other members marked the same way. Breakpoints for page behaviour therefore
        ''' belong in EMR_SurgeryFollowuDataView rather than here.
        ''' </summary>
        <DebuggerNonUserCode()>
        Public Sub New()
            ' Relative and "~/" URLs resolve against this path. The "../" links in the head only
            ' reach the style folders because the page lives under ~/EMR/.
            Me.AppRelativeVirtualPath = "~/EMR/SurgeryFollowuDataView.aspx"
            ' The setup below runs only until __initialized is set, so later page instances skip
            ' reading the resource again.
            If Not __initialized Then
                ' The block is read before __initialized is set. If ReadStringResource throws, the
                ' flag stays False and the next constructor run starts the whole setup again.
                __stringResource = Me.ReadStringResource()
                ' An upper bound of 1 gives exactly two slots. Listing another file means raising
                ' the bound.
                Dim dependencies(1) As String
                ' Both entries are app-relative "~/" paths. The first is the markup file and
                ' matches AppRelativeVirtualPath above, and the second is its code-behind.
                dependencies(0) = "~/EMR/SurgeryFollowuDataView.aspx"
                dependencies(1) = "~/EMR/SurgeryFollowuDataView.aspx.vb"
                ' Later instances reuse the wrapped object, not the array. Editing the array after
                ' this line would change nothing that the runtime watches.
                __fileDependencies = GetWrappedFileDependencies(dependencies)
                ' Set last, after both shared fields have been assigned. An exception in any
                ' earlier step leaves the flag False, so the block is not skipped half-done.
                __initialized = True
            End If
            ' The value is in seconds, about 347 days (30,000,000 / 86,400), and it is set again
            ' for every new page instance. The runtime applies ScriptTimeout only when the
            ' application is not compiled in debug mode.
            Server.ScriptTimeout = 30000000
        End Sub

        ''' <summary>
        ''' False means handlers such as Page_Load are not attached by name. The code-behind has to
        ''' wire its own events, for example with Handles clauses.
        ''' </summary>
        Protected Overrides ReadOnly Property SupportAutoEvents As Boolean
            Get
                Return False
            End Get
        End Property

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control2() As HtmlMeta
            ' The http-equiv name goes in as a raw attribute through IAttributeAccessor, while the
            ' value goes through the typed Content property. Both end up on one meta element at
            ' the top of the head.
            Dim ctrl As New HtmlMeta()
            CType(ctrl, IAttributeAccessor).SetAttribute("http-equiv", "Content-Type")
            ' Pairs with the http-equiv attribute above. Together they render one meta element
            ' that declares UTF-8 inside the document itself.
            ctrl.Content = "text/html; charset=utf-8"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control3() As HtmlTitle
            ' HtmlTitle renders its child controls when Text is not set. The title text is
            ' therefore added as a LiteralControl through the parser interface, and it renders as
            ' written, including its trailing space.
            Dim ctrl As New HtmlTitle()
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl("Surgery Follow-Up Data View "))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control4() As HtmlLink
            Dim ctrl As New HtmlLink()
            ' The "../" path is relative to the page under ~/EMR/, so it points into ~/css/.
            ctrl.Href = "../css/EMRStyle.css"
            ' rel and type are written as raw attributes on the link element. Without
            ' rel="stylesheet" a browser would fetch nothing from this link as a stylesheet.
            CType(ctrl, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text/css")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control5() As HtmlLink
            Dim ctrl As New HtmlLink()
            ' Uses the same "../" rule as the link before it, so it resolves to the ~/css/ folder
            ' beside ~/EMR/.
            ctrl.Href = "../css/NSStyle.css"
            CType(ctrl, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text/css")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control6() As HtmlLink
            Dim ctrl As New HtmlLink()
            ' Third of the three site sheets in ~/css/. It is added after EMRStyle.css and
            ' NSStyle.css, so its rules come later in the cascade than theirs.
            ctrl.Href = "../css/EMRPatientRecord.css"
            CType(ctrl, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text/css")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control7() As HtmlLink
            Dim ctrl As New HtmlLink()
            ' Points into a separate ~/jqueryui/ tree beside ~/css/. The path is fixed text, so
            ' moving that folder means editing this string by hand.
            ctrl.Href = "../jqueryui/css/cupertino/jquery-ui-1.10.0.custom.css"
            CType(ctrl, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text/css")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control8() As HtmlLink
            Dim ctrl As New HtmlLink()
            ' Last of the five links in the head, so its rules are read after the jQuery UI theme
            ' sheet.
            ctrl.Href = "../CSS/jquery.datetimepicker.css"
            CType(ctrl, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text/css")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlHead1() As HtmlHead
            ' Stored as Head1, so server code can add to the head through Page.Header. The links
            ' below are added in order, and a later sheet overrides an earlier one at equal
            ' specificity. Moving the jQuery UI or datetimepicker link changes which rules win.
            Dim ctrl As New HtmlHead("head")
            ' The base-class field is assigned as soon as the control exists, before its ID or
            ' children are set. Code-behind that reads Head1 after FrameworkInitialize gets the
            ' same object the page renders.
            Head1 = ctrl
            ctrl.ID = "Head1"
            ' Children go into the head in document order: the meta element, the title, the five
            ' stylesheet links and then one resource slice. The rendered head follows this exact
            ' sequence.
            Dim metaControl As HtmlMeta = __BuildControl__control2()
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(metaControl)
            Dim titleControl As HtmlTitle = __BuildControl__control3()
            parser.AddParsedSubObject(titleControl)
            Dim emrStyleLink As HtmlLink = __BuildControl__control4()
            parser.AddParsedSubObject(emrStyleLink)
            Dim nsStyleLink As HtmlLink = __BuildControl__control5()
            parser.AddParsedSubObject(nsStyleLink)
            Dim patientRecordLink As HtmlLink = __BuildControl__control6()
            parser.AddParsedSubObject(patientRecordLink)
            Dim jqueryUiLink As HtmlLink = __BuildControl__control7()
            parser.AddParsedSubObject(jqueryUiLink)
            Dim dateTimePickerLink As HtmlLink = __BuildControl__control8()
            parser.AddParsedSubObject(dateTimePickerLink)
            ' Markup with no server controls is not stored as string constants. It is read as a
            ' slice of the page's string resource, given as (offset, length). The slices run back
            ' to back. This one covers 0 to 25100. The next starts at 25100 and takes 477,
            ' reaching 25577. Then 630 more reaches 26207, and so on up to 34943 + 540 = 35483.
            ' Changing any slice length shifts every later offset, so the resource and these
            ' numbers only work as a set. True marks the slice as ASCII-only.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(0, 25100, True))
            ' The resource slice is the last child, so its markup follows all five stylesheet
            ' links in the rendered head.
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlscript1() As ScriptManager
            Dim ctrl As New ScriptManager()
            ' The ScriptManager is added before the UpdateProgress and UpdatePanel that follow.
            ' ASP.NET AJAX controls look it up and fail when it comes after them.
            script1 = ctrl
            ' A page may hold only one ScriptManager. This instance is the one that the script1
            ' field and ScriptManager.GetCurrent return for this page.
            ctrl.ID = "script1"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control9(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = __ctrl
            ' The progress message is fixed markup with no server controls in it. The template
            ' adds a single LiteralControl, and nothing in the message can be reached from
            ' code-behind.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            <div style=""width: 61%; margin-top: -3%;"" class=""divNormalMessage"">" & vbCrLf & "                Processing.. Please Wait...</div>" & vbCrLf & "        "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlUpdateProgress1() As UpdateProgress
            ' The field is assigned before the template and IDs are set, so code-behind reaches
            ' the same object the form holds.
            Dim ctrl As New UpdateProgress()
            UpdateProgress1 = ctrl
            ' Wrapping the builder in a CompiledTemplateBuilder lets UpdateProgress decide when to
            ' build the message. The literal above is not part of the tree this method returns.
            ctrl.ProgressTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control9))
            ctrl.ID = "UpdateProgress1"
            ' This must equal the ID given to the UpdatePanel in __BuildControlupdMessage. The
            ' progress text shows only while an asynchronous postback from that panel is pending.
            ctrl.AssociatedUpdatePanelID = "updMessage"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlDivRightCloseButton() As HtmlGenericControl
            ' A plain div is built as an HtmlGenericControl so that it has a server-side field,
            ' DivRightCloseButton, and code-behind can show, hide or restyle it.
            Dim ctrl As New HtmlGenericControl("div")
            DivRightCloseButton = ctrl
            ' TemplateControl is set to this page, so relative URL resolution for this control
            ' goes through the page even though the control is created inside the update panel's
            ' template.
            ctrl.TemplateControl = Me
            ctrl.ID = "DivRightCloseButton"
            ' The inline style pins the div 4px from the right edge and 0px from the top of its
            ' nearest positioned ancestor, at 15 by 20 pixels, filled with the given rgb colour.
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "position: absolute; top: 0px;" & vbCrLf & "                    right: 4px; width: 15px; height: 20px; border-bottom-color: white; border-bottom-width: 1px;" & vbCrLf & "                    background-color: rgb(211, 71, 27);")
            Dim parser As IParserAccessor = ctrl
            ' The close image is static markup, not a server control. btnDialogClose raises no
            ' server event and can be handled only by client script. Its src follows the same
            ' "../" rule as the head links, so it points into ~/Img/.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    <img src=""../Img/whiteclose.png"" id=""btnDialogClose"" style=""margin-left: -3px;"" title=""Close"">" & vbCrLf & "                "))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidScrollPos() As HtmlInputHidden
            ' Starts empty. Whatever value the browser posts is loaded back into the control on
            ' each postback, so a value written on the client survives the round trip.
            Dim ctrl As New HtmlInputHidden()
            hidScrollPos = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidScrollPos"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtFromDt() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            txtFromDt = ctrl
            ctrl.TemplateControl = Me
            ' HtmlInputText renders as an input element. The type attribute set here keeps it a
            ' plain text box.
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ctrl.ID = "txtFromDt"
            ' The hint asks for day first. Code reading txtFromDt and txtToDate has to parse day
            ' first, since under a month-first culture 03/04 would be read as 4 March instead of 3
            ' April.
            CType(ctrl, IAttributeAccessor).SetAttribute("placeholder", "dd/MM/yyyy")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtToDate() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            ' Same shape as txtFromDt. The two boxes sit in separate resource-delimited spots, so
            ' their order in the markup is fixed by the slice offsets around them.
            txtToDate = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ctrl.ID = "txtToDate"
            CType(ctrl, IAttributeAccessor).SetAttribute("placeholder", "dd/MM/yyyy")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlchkYear() As HtmlInputCheckBox
            ' chkYear and cmbYear form one filter pair in the markup. The checkbox has no auto
            ' postback, so a change of its ticked state reaches the server only with another
            ' postback, such as the one cmbYear raises.
            Dim ctrl As New HtmlInputCheckBox()
            chkYear = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            ctrl.ID = "chkYear"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "vertical-align: middle;    margin-left: -8px;")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlcmbYear() As DropDownList
            Dim ctrl As New DropDownList()
            cmbYear = ctrl
            ctrl.TemplateControl = Me
            ' ApplyStyleSheetSkin runs before the ID and the other properties are set. A
            ' stylesheet-theme skin for DropDownList is applied first, and the values set below
            ' override it.
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "cmbYear"
            ' AutoPostBack makes a year change post back at once, and inside updMessage this is a
            ' partial postback. cmbMonth has no AutoPostBack, so a month change is only sent with
            ' the next postback.
            ctrl.AutoPostBack = True
            ' The width goes in as a raw style attribute, not through the Width property.
            ' Code-behind reading cmbYear.Width therefore does not see 110px.
            CType(ctrl, IAttributeAccessor).SetAttribute("Style", "width: 110px;")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlchkMonth() As HtmlInputCheckBox
            Dim ctrl As New HtmlInputCheckBox()
            ' Same shape as chkYear. No server event is attached here, so its checked state is
            ' read only when some other control posts the form.
            chkMonth = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            ctrl.ID = "chkMonth"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "vertical-align: middle;")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlcmbMonth() As DropDownList
            Dim ctrl As New DropDownList()
            cmbMonth = ctrl
            ctrl.TemplateControl = Me
            ' Skinned first, like cmbYear, so any skin values are overridden by the attributes set
            ' after this line.
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "cmbMonth"
            CType(ctrl, IAttributeAccessor).SetAttribute("Style", "width: 110px;")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtSurgeon() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            ' txtSurgeon is what the user types into, and hidSurgeon is placed right after it in
            ' the same stretch of markup. The two post back side by side on every postback.
            txtSurgeon = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ctrl.ID = "txtSurgeon"
            CType(ctrl, IAttributeAccessor).SetAttribute("placeholder", "Surgeon")
            ' A width of 100% makes the box fill whatever container the surrounding resource slice
            ' opens around it.
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 100%;")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidSurgeon() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ' Nothing here gives it a value. It posts an empty string until client script or
            ' code-behind writes one.
            hidSurgeon = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidSurgeon"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtAnesthesiologist() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            ' Same text-box and hidden-field pairing as txtSurgeon and hidSurgeon, with only a
            ' whitespace literal between the two.
            txtAnesthesiologist = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ctrl.ID = "txtAnesthesiologist"
            CType(ctrl, IAttributeAccessor).SetAttribute("placeholder", "Anesthesiologist")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 100%;")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidAnesthesiologist() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ' Nothing sets a starting value, so it posts an empty string until something writes to
            ' it, just like hidSurgeon.
            hidAnesthesiologist = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidAnesthesiologist"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnDocID() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ' Created between the two filter blocks, after the literal that closes the surgeon and
            ' anesthesiologist divs and before the slice that opens the next block.
            hdnDocID = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdnDocID"
            ' The field starts at -1, not empty, on every render that does not restore another
            ' value. Code reading hdnDocID has to treat -1 as its starting state.
            ctrl.Value = "-1"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtSurgery() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            ' Third text-box and hidden-field pair, following the same pattern as the surgeon
            ' fields.
            txtSurgery = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ctrl.ID = "txtSurgery"
            CType(ctrl, IAttributeAccessor).SetAttribute("placeholder", "Surgery")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 100%;")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidSurgery() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ' Starts empty, like the other hidden partners of the text boxes.
            hidSurgery = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidSurgery"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtAnesthesia() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            ' Last of the four text-box and hidden-field pairs. Its placeholder reads Anesthesia
            ' Type.
            txtAnesthesia = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ctrl.ID = "txtAnesthesia"
            CType(ctrl, IAttributeAccessor).SetAttribute("placeholder", "Anesthesia Type")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 100%;")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidAnesthesia() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ' Starts empty and posts beside txtAnesthesia.
            hidAnesthesia = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidAnesthesia"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlcmbTemplate() As DropDownList
            Dim ctrl As New DropDownList()
            ' There is no AutoPostBack, so changing the selection alone sends nothing. The chosen
            ' template reaches the server with the next postback, such as the one btnLoadTemplate
            ' raises.
            cmbTemplate = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "cmbTemplate"
            ' A percentage width, unlike the fixed 110px of cmbYear and cmbMonth, so the list
            ' scales with its container.
            CType(ctrl, IAttributeAccessor).SetAttribute("Style", "width: 25%;")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnLoadTemplate() As HtmlInputButton
            Dim ctrl As New HtmlInputButton()
            btnLoadTemplate = ctrl
            ctrl.TemplateControl = Me
            ' type="button" does not submit the form. This button, and the Save and Clear buttons
            ' below, post back through the __doPostBack onclick rendered for their ServerClick.
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
            ctrl.ID = "btnLoadTemplate"
            ' Value is the visible caption of an input button. Changing it alters only the label,
            ' not the ID that names the control in the posted form.
            ctrl.Value = "Load"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlPATIENTID() As HtmlInputButton
            Dim ctrl As New HtmlInputButton()
            ' The column buttons below all follow one pattern: type button, class NewButton, a
            ' caption in Value and an upper-case ID. The ID string and the field it is stored in
            ' are set separately, but the two match for every button here.
            PATIENTID = ctrl
            ctrl.TemplateControl = Me
            ' Like the other column buttons that follow, it posts back through the __doPostBack
            ' onclick that ASP.NET renders for the code-behind's ServerClick handler.
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
            ctrl.ID = "PATIENTID"
            ' The caption differs from the ID in spacing and case. Server code that tells the
            ' buttons apart should compare IDs, not captions.
            ctrl.Value = "Patient ID"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlPATIENTNAME() As HtmlInputButton
            Dim ctrl As New HtmlInputButton()
            PATIENTNAME = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
            ctrl.ID = "PATIENTNAME"
            ctrl.Value = "Patient Name"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlSURGERYNAME() As HtmlInputButton
            Dim ctrl As New HtmlInputButton()
            SURGERYNAME = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
            ctrl.ID = "SURGERYNAME"
            ' The caption is the single word Surgery, while the ID is SURGERYNAME.
            ctrl.Value = "Surgery"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlSURGERYDATE() As HtmlInputButton
            Dim ctrl As New HtmlInputButton()
            SURGERYDATE = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
            ctrl.ID = "SURGERYDATE"
            ctrl.Value = "Surgery Date"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlFOLLOWUPDATE() As HtmlInputButton
            Dim ctrl As New HtmlInputButton()
            FOLLOWUPDATE = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
            ctrl.ID = "FOLLOWUPDATE"
            ' The caption uses a hyphen that the ID FOLLOWUPDATE does not have.
            ctrl.Value = "Follow-up Date"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlSURGEONS() As HtmlInputButton
            Dim ctrl As New HtmlInputButton()
            SURGEONS = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
            ctrl.ID = "SURGEONS"
            ctrl.Value = "Surgeons"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlCHIEFSURGEON() As HtmlInputButton
            Dim ctrl As New HtmlInputButton()
            ' CHIEFSURGEON and GUESTSURGEON are separate controls, each with its own field, even
            ' though they differ only in ID and caption.
            CHIEFSURGEON = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
            ctrl.ID = "CHIEFSURGEON"
            ctrl.Value = "Chief Surgeon"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlGUESTSURGEON() As HtmlInputButton
            Dim ctrl As New HtmlInputButton()
            GUESTSURGEON = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
            ctrl.ID = "GUESTSURGEON"
            ctrl.Value = "Guest Surgeon"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlDIAGNOSIS() As HtmlInputButton
            Dim ctrl As New HtmlInputButton()
            DIAGNOSIS = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
            ctrl.ID = "DIAGNOSIS"
            ctrl.Value = "Diagnosis"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlSURGERYTYPE() As HtmlInputButton
            Dim ctrl As New HtmlInputButton()
            SURGERYTYPE = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
            ctrl.ID = "SURGERYTYPE"
            ctrl.Value = "Surgery Type"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlANESTHESIATYPE() As HtmlInputButton
            Dim ctrl As New HtmlInputButton()
            ANESTHESIATYPE = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
            ctrl.ID = "ANESTHESIATYPE"
            ctrl.Value = "Anesthesia Type"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlANESTHESIOLOGISTS() As HtmlInputButton
            Dim ctrl As New HtmlInputButton()
            ' ANESTHESIOLOGISTS is the plural column. FIRSTANESTHESIOLOGIST and
            ' SECONDANESTHESIOLOGIST follow as two more buttons with their own fields.
            ANESTHESIOLOGISTS = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
            ctrl.ID = "ANESTHESIOLOGISTS"
            ctrl.Value = "Anesthesiologists"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlFIRSTANESTHESIOLOGIST() As HtmlInputButton
            Dim ctrl As New HtmlInputButton()
            FIRSTANESTHESIOLOGIST = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
            ctrl.ID = "FIRSTANESTHESIOLOGIST"
            ctrl.Value = "First Anesthesiologist"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlSECONDANESTHESIOLOGIST() As HtmlInputButton
            Dim ctrl As New HtmlInputButton()
            ' Last of the fourteen column buttons added to the panel body. The resource slice that
            ' starts at 32003 follows it.
            SECONDANESTHESIOLOGIST = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
            ctrl.ID = "SECONDANESTHESIOLOGIST"
            ctrl.Value = "Second Anesthesiologist"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlcmbDepartment() As DropDownList
            Dim ctrl As New DropDownList()
            cmbDepartment = ctrl
            ctrl.TemplateControl = Me
            ' Skinned before its ID and AutoPostBack are set, like the other drop-down lists here.
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "cmbDepartment"
            ' A department change posts back immediately, like cmbYear.
            ctrl.AutoPostBack = True
            ' The style is given with a lower-case key, while cmbYear uses "Style". Either way it
            ' lands in the control's attribute collection, not in its typed Width.
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width:100%;")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlcmbOrgans() As DropDownList
            Dim ctrl As New DropDownList()
            cmbOrgans = ctrl
            ctrl.TemplateControl = Me
            ' Skinned first, so the inline width below wins over any skin width.
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "cmbOrgans"
            ' An organ change also posts back immediately, like cmbDepartment.
            ctrl.AutoPostBack = True
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width:100%;")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control12() As HtmlInputCheckBox
            Dim ctrl As New HtmlInputCheckBox()
            ' TemplateControl is still this page even though the control lives in the repeater's
            ' header item.
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            ' This control is only built in the header template and is not stored in a page field.
            ' Server code reaches it through the repeater's header item.
            ctrl.ID = "chkSelAll"
            ' The rendered id carries the header item's prefix, so the class ChkAll is the stable
            ' name for this element on the client.
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "ChkAll")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control11(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = __ctrl
            ' The header is built from a resource slice, then the select-all checkbox, then a
            ' second slice. The two slices sit back to back in the resource, so the checkbox is
            ' spliced into one continuous stretch of markup.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(25100, 477, True))
            Dim selectAllCheckBox As HtmlInputCheckBox = __BuildControl__control12()
            parser.AddParsedSubObject(selectAllCheckBox)
            ' 25100 + 477 = 25577, so this slice starts exactly where the one before the checkbox
            ' ended. 25577 + 630 = 26207 is where the RptReportColumns header slice then begins.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(25577, 630, True))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control14() As HtmlInputCheckBox
            ' The item template method runs once per row, so each RepeaterItem gets its own new
            ' checkbox.
            Dim ctrl As New HtmlInputCheckBox()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            ' Every row gets the same ID "chkItem". Each RepeaterItem is a naming container, so
            ' the rendered IDs still differ per row.
            ctrl.ID = "chkItem"
            ' The class is the same in every row, which gives client code one name for all the row
            ' checkboxes, separate from ChkAll on the header box.
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "ItemChecBox")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control15() As DataBoundLiteralControl
            ' There are two static strings around one bound slot, rendered as static 0, bound
            ' value, static 1. Here that is "</td><td>" + TFC_DATAHEAD + whitespace. It closes the
            ' checkbox cell and opens the cell holding the text and the two hidden fields.
            Dim ctrl As New DataBoundLiteralControl(2, 1)
            ' TemplateControl is set to the page, not to the RepeaterItem, matching every other
            ' control created in these templates.
            ctrl.TemplateControl = Me
            ctrl.SetStaticString(0, vbCrLf & "                                        </td>" & vbCrLf & "                                        <td>" & vbCrLf & "                                            ")
            ctrl.SetStaticString(1, vbCrLf & "                                            ")
            ' The DataBinding handler is attached to this instance only. It runs when the repeater
            ' item is data-bound, not when the control is created.
            AddHandler ctrl.DataBinding, AddressOf __DataBind__control15
            Return ctrl
        End Function

        ''' <summary>
        ''' Runs during DataBind, once for each row. Rows recreated from view state on a postback
        ''' without rebinding do not raise DataBinding, so this handler does not run for them.
        ''' </summary>
        Public Sub __DataBind__control15(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            ' BindingContainer has to be a RepeaterItem, so these bound controls only work inside
            ' a Repeater template. DataItem is indexed by column name, so every bound row must
            ' expose the column named in the next line.
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            ' Convert.ToString turns DBNull into an empty string. A null column therefore renders
            ' as an empty cell rather than failing.
            target.SetDataBoundString(0, System.Convert.ToString(Container.DataItem("TFC_DATAHEAD"), System.Globalization.CultureInfo.CurrentCulture))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control16() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            ' Same ID in every row. The RepeaterItem naming container makes each rendered name
            ' distinct, so each row posts its own TF_SLNO.
            ctrl.ID = "hidTfSlno"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ' Like the literal handlers, this fires only when the row is data-bound.
            AddHandler ctrl.DataBinding, AddressOf __DataBinding__control16
            Return ctrl
        End Function

        Public Sub __DataBinding__control16(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            ' DataItem is typed Object, so the column lookup on the next line is late-bound. A
            ' data item that has no string-keyed default member, or no TF_SLNO column, fails only
            ' when binding runs.
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            ' Holds the row's TF_SLNO, so the value posts back together with that row's chkItem.
            target.Value = System.Convert.ToString(Container.DataItem("TF_SLNO"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control17() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            ' The second hidden field in the row, separated from hidTfSlno by a whitespace literal
            ' in the item template.
            ctrl.ID = "hidTFData"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            AddHandler ctrl.DataBinding, AddressOf __DataBinding__control17
            Return ctrl
        End Function

        Public Sub __DataBinding__control17(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            ' TFC_DATAHEAD is otherwise only written as literal text, which a browser never posts.
            ' This hidden copy is what reaches the server.
            target.Value = System.Convert.ToString(Container.DataItem("TFC_DATAHEAD"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control18() As DataBoundLiteralControl
            ' Closes the text cell and opens the third cell for ORC_NAME. Its last static string
            ' then closes that cell and the row opened in __BuildControl__control13.
            Dim ctrl As New DataBoundLiteralControl(2, 1)
            ' TemplateControl set to the page, as with the other bound literal in this row.
            ctrl.TemplateControl = Me
            ctrl.SetStaticString(0, vbCrLf & "                                        </td>" & vbCrLf & "                                        <td>" & vbCrLf & "                                            ")
            ctrl.SetStaticString(1, vbCrLf & "                                        </td>" & vbCrLf & "                                    </tr>" & vbCrLf & "                                ")
            ' The handler fills the single bound slot between the two static strings, so the organ
            ' name lands inside the third cell.
            AddHandler ctrl.DataBinding, AddressOf __DataBind__control18
            Return ctrl
        End Function

        Public Sub __DataBind__control18(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            ' Each row shows TFC_DATAHEAD in its second cell and ORC_NAME in its third. Only
            ' TFC_DATAHEAD has a hidden copy that posts back, and ORC_NAME is display text only.
            target.SetDataBoundString(0, System.Convert.ToString(Container.DataItem("ORC_NAME"), System.Globalization.CultureInfo.CurrentCulture))
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control13(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = __ctrl
            ' The opening literal starts the row and its first cell. The checkbox goes inside that
            ' cell, and the bound literal that follows closes it.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    <tr>" & vbCrLf & "                                        <td>" & vbCrLf & "                                            "))
            Dim itemCheckBox As HtmlInputCheckBox = __BuildControl__control14()
            parser.AddParsedSubObject(itemCheckBox)
            Dim dataHeadLiteral As DataBoundLiteralControl = __BuildControl__control15()
            parser.AddParsedSubObject(dataHeadLiteral)
            Dim slnoHidden As HtmlInputHidden = __BuildControl__control16()
            parser.AddParsedSubObject(slnoHidden)
            ' Only whitespace separates the two hidden fields, so both render inside the second
            ' cell after the TFC_DATAHEAD text.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
            Dim dataHidden As HtmlInputHidden = __BuildControl__control17()
            parser.AddParsedSubObject(dataHidden)
            Dim organLiteral As DataBoundLiteralControl = __BuildControl__control18()
            ' The last static string of this literal closes the row, so each item contributes one
            ' complete tr with three cells.
            parser.AddParsedSubObject(organLiteral)
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control19(ByVal __ctrl As Control)
            ' The footer holds fixed markup only, so it never needs data binding.
            Dim parser As IParserAccessor = __ctrl
            ' The footer emits only the closing table tag, so the header template's resource
            ' slices have to open the table.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </table>" & vbCrLf & "                                "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlRptRptHead() As Repeater
            Dim ctrl As New Repeater()
            RptRptHead = ctrl
            ctrl.TemplateControl = Me
            ' The header, item and footer builders are separate methods. The header opens the
            ' table markup through resource slices, each item adds one row, and the footer closes
            ' the table.
            ctrl.HeaderTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control11))
            ctrl.ItemTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control13))
            ctrl.FooterTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control19))
            ' RptRptHead is a naming container for its items, so the per-row IDs chkItem,
            ' hidTfSlno and hidTFData render with this ID in their prefix.
            ctrl.ID = "RptRptHead"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnAddRptHead() As HtmlInputButton
            Dim ctrl As New HtmlInputButton()
            ' Built like the other input buttons, with a caption but no class, and added right
            ' after RptRptHead in the panel body.
            btnAddRptHead = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
            ctrl.ID = "btnAddRptHead"
            ' The button is rendered and sits in the form but is out of sight, so users cannot
            ' click it on the page.
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "display: none")
            ' The caption is never seen on screen while the element stays hidden, but it still
            ' renders as the value attribute.
            ctrl.Value = "Add Head"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control20(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = __ctrl
            ' The whole header of RptReportColumns is one resource slice, 889 long, starting at
            ' 26207, where RptRptHead's header slices end. 26207 + 889 = 27096 is where the panel
            ' body's first slice begins.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(26207, 889, True))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control22() As DataBoundLiteralControl
            ' Two static strings around one bound slot. At render this gives the row opening, then
            ' the column name, then whitespace before the hidden fields.
            Dim ctrl As New DataBoundLiteralControl(2, 1)
            ctrl.TemplateControl = Me
            ' Opens the row and its first cell, then writes RPTColumnName as text. The hidden copy
            ' added after it is what posts back.
            ctrl.SetStaticString(0, vbCrLf & "                                <tr>" & vbCrLf & "                                    <td>" & vbCrLf & "                                        ")
            ctrl.SetStaticString(1, vbCrLf & "                                        ")
            AddHandler ctrl.DataBinding, AddressOf __DataBind__control22
            Return ctrl
        End Function

        Public Sub __DataBind__control22(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            ' RPTColumnName is read twice per row, once into the visible text here and once into
            ' hidRPTColumnName. Both come from the same DataItem, so they match right after
            ' binding.
            target.SetDataBoundString(0, System.Convert.ToString(Container.DataItem("RPTColumnName"), System.Globalization.CultureInfo.CurrentCulture))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control23() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ' The four hidden fields in each row carry the column's name, ID, type and order, so
            ' all four post back with the form even though only the order is shown for editing.
            ctrl.ID = "hidRPTColumnName"
            AddHandler ctrl.DataBinding, AddressOf __DataBinding__control23
            Return ctrl
        End Function

        Public Sub __DataBinding__control23(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = System.Convert.ToString(Container.DataItem("RPTColumnName"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control24() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ' Holds the same RPTColumnID that the delete button uses as its CommandArgument.
            ctrl.ID = "hidRPTColumnID"
            AddHandler ctrl.DataBinding, AddressOf __DataBinding__control24
            Return ctrl
        End Function

        Public Sub __DataBinding__control24(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = System.Convert.ToString(Container.DataItem("RPTColumnID"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control25() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ' Bound from RPTColumnType, a value that this row never shows as visible text.
            ctrl.ID = "hidRPTColumnType"
            AddHandler ctrl.DataBinding, AddressOf __DataBinding__control25
            Return ctrl
        End Function

        Public Sub __DataBinding__control25(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = System.Convert.ToString(Container.DataItem("RPTColumnType"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control26() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidRPTColumnOrder"
            ' Holds the order that the server reads. txtOrder starts with the same value, and the
            ' page script copies an order typed there into this field.
            AddHandler ctrl.DataBinding, AddressOf __DataBinding__control26
            Return ctrl
        End Function

        Public Sub __DataBinding__control26(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = System.Convert.ToString(Container.DataItem("RPTColumnOrder"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control27() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            ' Unlike the hidden fields, this box is in its own cell and is the only editable
            ' control in the row.
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 10%;")
            ' Same ID in every row. The RepeaterItem naming container keeps the rendered names
            ' distinct, so each row's order posts separately.
            ctrl.ID = "txtOrder"
            AddHandler ctrl.DataBinding, AddressOf __DataBinding__control27
            Return ctrl
        End Function

        Public Sub __DataBinding__control27(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputText = CType(sender, HtmlInputText)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            ' Bound from the same column as hidRPTColumnOrder, so a fresh bind leaves the text box
            ' and the hidden field equal. Only the text box can be edited.
            target.Value = System.Convert.ToString(Container.DataItem("RPTColumnOrder"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control28() As ImageButton
            Dim ctrl As New ImageButton()
            ctrl.TemplateControl = Me
            ' Skinned before ImageUrl, CommandName and the rest are set, so those values override
            ' any ImageButton skin.
            ctrl.ApplyStyleSheetSkin(Me)
            ' Same "../" rule as the other images, so the path points into ~/Img/ beside ~/EMR/.
            ctrl.ImageUrl = "../Img/cross_close.png"
            CType(ctrl, IAttributeAccessor).SetAttribute("Style", "padding: 2px; cursor: pointer;")
            ' A click raises the repeater's ItemCommand with this command name and the row's
            ' RPTColumnID as argument. The handler has to compare against "RemoveColumn" exactly.
            ctrl.CommandName = "RemoveColumn"
            ' CssClass renders as the class attribute, giving this image button the same NewButton
            ' class as the input buttons.
            ctrl.CssClass = "NewButton"
            ' The ID is used as it stands. Server code looking the button up by ID inside a
            ' RepeaterItem has to use this exact spelling.
            ctrl.ID = "imgDelte"
            ctrl.ToolTip = "Remove Column"
            AddHandler ctrl.DataBinding, AddressOf __DataBinding__control28
            Return ctrl
        End Function

        Public Sub __DataBinding__control28(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As ImageButton = CType(sender, ImageButton)
            ' The same late-bound DataItem lookup as the other bound controls. A row without
            ' RPTColumnID fails here at bind time.
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            ' Set during data binding and kept in view state, so the argument survives postbacks
            ' that do not rebind the repeater.
            target.CommandArgument = System.Convert.ToString(Container.DataItem("RPTColumnID"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control21(ByVal __ctrl As Control)
            ' The item template starts with the bound literal because its first static string
            ' opens the row. A control added before it would render outside the tr.
            Dim columnNameLiteral As DataBoundLiteralControl = __BuildControl__control22()
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(columnNameLiteral)
            Dim columnNameHidden As HtmlInputHidden = __BuildControl__control23()
            parser.AddParsedSubObject(columnNameHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            Dim columnIdHidden As HtmlInputHidden = __BuildControl__control24()
            parser.AddParsedSubObject(columnIdHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            Dim columnTypeHidden As HtmlInputHidden = __BuildControl__control25()
            parser.AddParsedSubObject(columnTypeHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            Dim columnOrderHidden As HtmlInputHidden = __BuildControl__control26()
            parser.AddParsedSubObject(columnOrderHidden)
            ' This literal closes the first cell, which holds the name text and the four hidden
            ' fields, and opens the cell for txtOrder.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </td>" & vbCrLf & "                                    <td>" & vbCrLf & "                                        "))
            Dim orderText As HtmlInputText = __BuildControl__control27()
            parser.AddParsedSubObject(orderText)
            ' Closes the order cell and opens the third cell, which holds only the delete button.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </td>" & vbCrLf & "                                    <td>" & vbCrLf & "                                        "))
            Dim deleteButton As ImageButton = __BuildControl__control28()
            parser.AddParsedSubObject(deleteButton)
            ' Closes the last cell and the row, so each item is one complete tr with three cells.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </td>" & vbCrLf & "                                </tr>" & vbCrLf & "                            "))
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control29(ByVal __ctrl As Control)
            ' The footer holds fixed markup only and needs no data binding.
            Dim parser As IParserAccessor = __ctrl
            ' Closes a tbody and table that only the header slice at (26207, 889) can have opened.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </tbody> </table>" & vbCrLf & "                            "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlRptReportColumns() As Repeater
            Dim ctrl As New Repeater()
            RptReportColumns = ctrl
            ctrl.TemplateControl = Me
            ' Unlike RptRptHead, this header is a single slice with no server controls, so it has
            ' no select-all box.
            ctrl.HeaderTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control20))
            ctrl.ItemTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control21))
            ctrl.FooterTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control29))
            ' Acts as the naming container for every row's hidRPTColumnName, hidRPTColumnID,
            ' hidRPTColumnType, hidRPTColumnOrder, txtOrder and imgDelte.
            ctrl.ID = "RptReportColumns"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtRptHeader() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            txtRptHeader = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ctrl.ID = "txtRptHeader"
            ' No placeholder and no starting value, so it posts an empty string until something
            ' fills it.
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width:80%;")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnReptHeaderSave() As HtmlInputButton
            Dim ctrl As New HtmlInputButton()
            btnReptHeaderSave = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
            ctrl.ID = "btnReptHeaderSave"
            ' Same caption as btnLoadTemplate's pattern but reads Save. Like the other input
            ' buttons here, it is typed button and styled with NewButton.
            ctrl.Value = "Save"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnClear() As HtmlInputButton
            Dim ctrl As New HtmlInputButton()
            btnClear = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
            ' The ID is set after Value and class here. The order of these assignments does not
            ' change the rendered element.
            ctrl.Value = "Clear"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
            ctrl.ID = "btnClear"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidRptTemplateID() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            hidRptTemplateID = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ' Starts empty and is the last server control in the panel body.
            ctrl.ID = "hidRptTemplateID"
            Return ctrl
        End Function

        ''' <summary>
        ''' Builds the whole panel body in render order. Resource slices carry the static layout,
        ''' and server controls are placed between them. Inserting a control here without also
        ''' splitting the matching slice would put it in the wrong spot in the markup.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control10(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = __ctrl
            ' First slice of the panel body, at 27096, directly after the RptReportColumns header
            ' slice ends (26207 + 889). 27096 + 294 = 27390 is where the next slice starts.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(27096, 294, True))
            Dim divRightCloseButtonControl As HtmlGenericControl = __BuildControlDivRightCloseButton()
            parser.AddParsedSubObject(divRightCloseButtonControl)
            ' Short static markup between controls is an inline LiteralControl rather than a
            ' slice. It takes no room in the resource and does not shift any offset.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                <div class=""Clear"">" & vbCrLf & "                </div>" & vbCrLf & "                "))
            Dim hidScrollPosControl As HtmlInputHidden = __BuildControlhidScrollPos()
            parser.AddParsedSubObject(hidScrollPosControl)
            ' The slice lies between hidScrollPos and txtFromDt. Changing its markup means
            ' changing this length and every later offset together.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(27390, 515, True))
            Dim txtFromDtControl As HtmlInputText = __BuildControltxtFromDt()
            parser.AddParsedSubObject(txtFromDtControl)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(27905, 305, True))
            Dim txtToDateControl As HtmlInputText = __BuildControltxtToDate()
            parser.AddParsedSubObject(txtToDateControl)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(28210, 596, True))
            Dim chkYearControl As HtmlInputCheckBox = __BuildControlchkYear()
            parser.AddParsedSubObject(chkYearControl)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(28806, 268, True))
            Dim cmbYearControl As DropDownList = __BuildControlcmbYear()
            parser.AddParsedSubObject(cmbYearControl)
            ' Inline literal again, so the offsets stay continuous: 28806 + 268 = 29074 is where
            ' the next slice, after chkMonth, begins.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        </div>" & vbCrLf & "                        <div class=""Clear"">" & vbCrLf & "                        </div>" & vbCrLf & "                        <div class=""bedshift_popup_txt1"">" & vbCrLf & "                            "))
            Dim chkMonthControl As HtmlInputCheckBox = __BuildControlchkMonth()
            parser.AddParsedSubObject(chkMonthControl)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(29074, 280, True))
            Dim cmbMonthControl As DropDownList = __BuildControlcmbMonth()
            parser.AddParsedSubObject(cmbMonthControl)
            ' 29354 + 635 = 29989, the offset of the slice that follows the surgeon pair.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(29354, 635, True))
            Dim txtSurgeonControl As HtmlInputText = __BuildControltxtSurgeon()
            parser.AddParsedSubObject(txtSurgeonControl)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            Dim hidSurgeonControl As HtmlInputHidden = __BuildControlhidSurgeon()
            parser.AddParsedSubObject(hidSurgeonControl)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(29989, 345, True))
            Dim txtAnesthesiologistControl As HtmlInputText = __BuildControltxtAnesthesiologist()
            parser.AddParsedSubObject(txtAnesthesiologistControl)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            Dim hidAnesthesiologistControl As HtmlInputHidden = __BuildControlhidAnesthesiologist()
            parser.AddParsedSubObject(hidAnesthesiologistControl)
            ' The fixed literal closes two divs between hidAnesthesiologist and hdnDocID, so
            ' hdnDocID renders outside the block that holds the surgeon and anesthesiologist
            ' filters.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        </div>" & vbCrLf & "                    </div>" & vbCrLf & "                    "))
            Dim hdnDocIDControl As HtmlInputHidden = __BuildControlhdnDocID()
            parser.AddParsedSubObject(hdnDocIDControl)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(30334, 406, True))
            Dim txtSurgeryControl As HtmlInputText = __BuildControltxtSurgery()
            parser.AddParsedSubObject(txtSurgeryControl)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            Dim hidSurgeryControl As HtmlInputHidden = __BuildControlhidSurgery()
            parser.AddParsedSubObject(hidSurgeryControl)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(30740, 344, True))
            Dim txtAnesthesiaControl As HtmlInputText = __BuildControltxtAnesthesia()
            parser.AddParsedSubObject(txtAnesthesiaControl)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            Dim hidAnesthesiaControl As HtmlInputHidden = __BuildControlhidAnesthesia()
            parser.AddParsedSubObject(hidAnesthesiaControl)
            ' 31084 + 628 = 31712, which starts the slice placed between btnLoadTemplate and the
            ' first column button.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(31084, 628, True))
            Dim cmbTemplateControl As DropDownList = __BuildControlcmbTemplate()
            parser.AddParsedSubObject(cmbTemplateControl)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            Dim btnLoadTemplateControl As HtmlInputButton = __BuildControlbtnLoadTemplate()
            parser.AddParsedSubObject(btnLoadTemplateControl)
            ' 31712 + 291 = 32003. Between the two slices only whitespace literals separate the
            ' fourteen column buttons, so they render next to each other in the order added.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(31712, 291, True))
            Dim patientIdButton As HtmlInputButton = __BuildControlPATIENTID()
            parser.AddParsedSubObject(patientIdButton)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            Dim patientNameButton As HtmlInputButton = __BuildControlPATIENTNAME()
            parser.AddParsedSubObject(patientNameButton)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            Dim surgeryNameButton As HtmlInputButton = __BuildControlSURGERYNAME()
            parser.AddParsedSubObject(surgeryNameButton)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            Dim surgeryDateButton As HtmlInputButton = __BuildControlSURGERYDATE()
            parser.AddParsedSubObject(surgeryDateButton)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                         "))
            Dim followUpDateButton As HtmlInputButton = __BuildControlFOLLOWUPDATE()
            parser.AddParsedSubObject(followUpDateButton)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            Dim surgeonsButton As HtmlInputButton = __BuildControlSURGEONS()
            parser.AddParsedSubObject(surgeonsButton)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            Dim chiefSurgeonButton As HtmlInputButton = __BuildControlCHIEFSURGEON()
            parser.AddParsedSubObject(chiefSurgeonButton)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            Dim guestSurgeonButton As HtmlInputButton = __BuildControlGUESTSURGEON()
            parser.AddParsedSubObject(guestSurgeonButton)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            Dim diagnosisButton As HtmlInputButton = __BuildControlDIAGNOSIS()
            parser.AddParsedSubObject(diagnosisButton)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            Dim surgeryTypeButton As HtmlInputButton = __BuildControlSURGERYTYPE()
            parser.AddParsedSubObject(surgeryTypeButton)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            Dim anesthesiaTypeButton As HtmlInputButton = __BuildControlANESTHESIATYPE()
            parser.AddParsedSubObject(anesthesiaTypeButton)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            Dim anesthesiologistsButton As HtmlInputButton = __BuildControlANESTHESIOLOGISTS()
            parser.AddParsedSubObject(anesthesiologistsButton)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            Dim firstAnesthesiologistButton As HtmlInputButton = __BuildControlFIRSTANESTHESIOLOGIST()
            parser.AddParsedSubObject(firstAnesthesiologistButton)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            Dim secondAnesthesiologistButton As HtmlInputButton = __BuildControlSECONDANESTHESIOLOGIST()
            parser.AddParsedSubObject(secondAnesthesiologistButton)
            ' This slice follows SECONDANESTHESIOLOGIST and runs up to cmbDepartment. 32003 + 610
            ' = 32613 is where the slice before cmbOrgans starts.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(32003, 610, True))
            Dim cmbDepartmentControl As DropDownList = __BuildControlcmbDepartment()
            parser.AddParsedSubObject(cmbDepartmentControl)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(32613, 366, True))
            Dim cmbOrgansControl As DropDownList = __BuildControlcmbOrgans()
            parser.AddParsedSubObject(cmbOrgansControl)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(32979, 426, True))
            ' RptRptHead sits between body slices, but its own header slices come from the region
            ' 25100 to 26207, earlier in the resource than this body, which starts at 27096. The
            ' resource is therefore not laid out in render order.
            Dim rptRptHeadControl As Repeater = __BuildControlRptRptHead()
            parser.AddParsedSubObject(rptRptHeadControl)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            Dim btnAddRptHeadControl As HtmlInputButton = __BuildControlbtnAddRptHead()
            parser.AddParsedSubObject(btnAddRptHeadControl)
            ' 33405 + 563 = 33968, the start of the slice that comes after RptReportColumns.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(33405, 563, True))
            Dim rptReportColumnsControl As Repeater = __BuildControlRptReportColumns()
            parser.AddParsedSubObject(rptReportColumnsControl)
            ' 33968 + 505 = 34473, the start of the slice between btnReptHeaderSave and btnClear.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(33968, 505, True))
            Dim txtRptHeaderControl As HtmlInputText = __BuildControltxtRptHeader()
            parser.AddParsedSubObject(txtRptHeaderControl)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            Dim btnReptHeaderSaveControl As HtmlInputButton = __BuildControlbtnReptHeaderSave()
            parser.AddParsedSubObject(btnReptHeaderSaveControl)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(34473, 470, True))
            Dim btnClearControl As HtmlInputButton = __BuildControlbtnClear()
            parser.AddParsedSubObject(btnClearControl)
            ' The final slice of the panel body. It ends at 34943 + 540 = 35483, the end of the
            ' resource range these builders read.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(34943, 540, True))
            Dim hidRptTemplateIDControl As HtmlInputHidden = __BuildControlhidRptTemplateID()
            parser.AddParsedSubObject(hidRptTemplateIDControl)
            ' The body ends with a whitespace literal, so hidRptTemplateID is the last server
            ' control inside the panel.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlupdMessage() As UpdatePanel
            Dim ctrl As New UpdatePanel()
            updMessage = ctrl
            ' Every filter, template and column control is built inside this template. Fields such
            ' as txtFromDt, cmbYear and RptReportColumns stay Nothing until the panel instantiates
            ' it. Postbacks raised by controls inside the panel go out as partial postbacks.
            ctrl.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control10))
            ' UpdateProgress1 refers to the panel by this ID string, not by the field. Renaming
            ' the panel means editing AssociatedUpdatePanelID too.
            ctrl.ID = "updMessage"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlform1() As HtmlForm
            ' This is the page's server form. The ScriptManager, progress control and update panel
            ' all have to sit inside it.
            Dim ctrl As New HtmlForm()
            form1 = ctrl
            ctrl.ID = "form1"
            Dim parser As IParserAccessor = ctrl
            ' Whitespace literals between the three children keep the rendered form indented as in
            ' the markup file. They carry no behaviour.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
            Dim scriptManagerControl As ScriptManager = __BuildControlscript1()
            ' The ScriptManager is the first server control in the form, ahead of UpdateProgress1
            ' and updMessage.
            parser.AddParsedSubObject(scriptManagerControl)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
            Dim updateProgressControl As UpdateProgress = __BuildControlUpdateProgress1()
            ' The progress control sits outside updMessage, so its message area is not replaced
            ' when the panel refreshes.
            parser.AddParsedSubObject(updateProgressControl)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
            Dim updatePanelControl As UpdatePanel = __BuildControlupdMessage()
            parser.AddParsedSubObject(updatePanelControl)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControlTree(ByVal __ctrl As emr_surgeryfollowudataview_aspx)
            ' This runs before any control is created. The culture it sets is the one the
            ' data-binding handlers use in their Convert.ToString(..., CurrentCulture) calls, so
            ' it decides how bound numbers and dates are written.
            InitializeCulture()
            ' The page itself is the root. Every top-level literal, the head and the form are
            ' added to it in document order.
            Dim parser As IParserAccessor = __ctrl
            ' The doctype and the opening html tag are plain text, so changing the document type
            ' means editing this literal, and no server control represents the html element.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "<!DOCTYPE html PUBLIC ""-//W3C//DTD XHTML 1.0 Transitional//EN"" ""http://www.w3.org/TR/xhtml1/DTD/xhtml1-transitional.dtd"">" & vbCrLf & "<html xmlns=""http://www.w3.org/1999/xhtml"">" & vbCrLf))
            Dim headControl As HtmlHead = __BuildControlHead1()
            parser.AddParsedSubObject(headControl)
            ' The body tag is a literal too, so the page has no server-side body field. The form
            ' is the only server control inside the body.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "<body>" & vbCrLf & "    "))
            Dim formControl As HtmlForm = __BuildControlform1()
            parser.AddParsedSubObject(formControl)
            ' Closes body and html after the form. Nothing renders after this literal.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "</body>" & vbCrLf & "</html>" & vbCrLf))
        End Sub

        <DebuggerNonUserCode()>
        Protected Overrides Sub FrameworkInitialize()
            ' The base class has to finish its own setup before the string resource pointer is set
            ' and the tree is built.
            MyBase.FrameworkInitialize()
            ' This must run before the tree is built, because every
            ' CreateResourceBasedLiteralControl call reads through this pointer. __stringResource
            ' is only filled by the first constructor run.
            Me.SetStringResourcePointer(__stringResource, 0)
            ' __BuildControlTree receives this page and fills its Controls collection, so the tree
            ' exists before the life-cycle events that follow FrameworkInitialize.
            __BuildControlTree(Me)
            ' Ties this page type to the .aspx and .aspx.vb files listed in the constructor. A
            ' change to either file makes the runtime rebuild the page.
            Me.AddWrappedFileDependencies(__fileDependencies)
            ' Turns on request validation for this page. Form, query string and cookie values are
            ' checked when first read. A value that looks like markup then raises
            ' HttpRequestValidationException instead of reaching the handler.
            Me.Request.ValidateInput()
        End Sub

        <DebuggerNonUserCode()>
        Public Overrides Function GetTypeHashCode() As Integer
            ' This is a constant identity for this page type's control layout. The view-state
            ' machinery mixes it into its validation, so view state posted from a different layout
            ' is not accepted as this page's.
            Return -33566175
        End Function

        <DebuggerNonUserCode()>
        Public Overrides Sub ProcessRequest(ByVal context As System.Web.HttpContext)
            ' Forwards to the base implementation, which runs the page life cycle for this
            ' request. The class adds no per-request steps of its own here.
            MyBase.ProcessRequest(context)
        End Sub

    End Class

End Namespace
