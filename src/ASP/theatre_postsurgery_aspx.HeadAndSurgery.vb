Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP

    <System.Runtime.CompilerServices.CompilerGlobalScope()>
    Partial Public Class theatre_postsurgery_aspx
        Inherits Global.Theatre_PostSurgery
        Implements System.Web.SessionState.IRequiresSessionState

        ''' <summary>
        ''' Shared flag that gates the one-time loading in the constructor. Because it is Shared,
        ''' the first page instance created in the application domain loads the string resource and
        ''' file dependencies, and later instances reuse them.
        ''' </summary>
        Private Shared __initialized As Boolean

        ''' <summary>
        ''' Holds the page's string resource, read once by the constructor. FrameworkInitialize
        ''' passes it to SetStringResourcePointer, and every CreateResourceBasedLiteralControl call
        ''' takes text from it by offset and length, so it must be loaded before any control tree is
        ''' built.
        ''' </summary>
        Private Shared __stringResource As Object

        ''' <summary>
        ''' Wrapped list of the markup and code-behind paths. It is built once and passed to
        ''' AddWrappedFileDependencies on every FrameworkInitialize call.
        ''' </summary>
        Private Shared __fileDependencies As Object

        ''' <summary>
        ''' Runs once per request, because the factory creates a new instance on each call. Every
        ''' instance sets the virtual path, but the shared resource and dependency loading runs only
        ''' while __initialized is False.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Public Sub New()
            MyBase.New()
            Me.AppRelativeVirtualPath = "~/Theatre/PostSurgery.aspx"
            If Not __initialized Then
                __stringResource = Me.ReadStringResource()
                ' A Dim with upper bound 1 gives two slots: index 0 holds the markup path and
                ' index 1 holds the code-behind path. To add a dependency, raise the bound.
                Dim dependencies(1) As String
                dependencies(0) = "~/Theatre/PostSurgery.aspx"
                dependencies(1) = "~/Theatre/PostSurgery.aspx.vb"
                __fileDependencies = Me.GetWrappedFileDependencies(dependencies)
                ' The flag is set last, after both shared fields are assigned, so an instance that
                ' reads True finds them already filled.
                __initialized = True
            End If
            ' ScriptTimeout is in seconds. It is set on every construction, so each request
            ' handled by this page gets this limit in place of the application default.
            Me.Server.ScriptTimeout = 30000000
        End Sub

        ''' <summary>
        ''' Returning False turns off name-based wiring of page events. Handlers such as a Page_Load
        ''' method then run only if they are attached explicitly, for example with a Handles clause.
        ''' </summary>
        Protected Overrides ReadOnly Property SupportAutoEvents() As Boolean
            Get
                Return False
            End Get
        End Property

        ''' <summary>
        ''' Builds the meta element that declares UTF-8 content. __BuildControl__control2 adds it
        ''' first inside the head, ahead of the title and stylesheets.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control3() As HtmlMeta
            Dim ctrl As New HtmlMeta()
            CType(ctrl, IAttributeAccessor).SetAttribute("http-equiv", "Content-Type")
            ctrl.Content = "text/html; charset=utf-8"
            Return ctrl
        End Function

        ''' <summary>
        ''' The title text is a fixed literal child, so it renders unchanged unless page code
        ''' replaces the title.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control4() As HtmlTitle
            Dim ctrl As New HtmlTitle()
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl("Surgery Entry"))
            Return ctrl
        End Function

        ''' <summary>
        ''' The href is relative, so the browser resolves it against the page URL. For
        ''' ~/Theatre/PostSurgery.aspx, "../css/EMRStyle.css" points to the css folder under the
        ''' application root.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control5() As HtmlLink
            Dim ctrl As New HtmlLink()
            ctrl.Href = "../css/EMRStyle.css"
            CType(ctrl, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text/css")
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control6() As HtmlLink
            Dim ctrl As New HtmlLink()
            ctrl.Href = "../css/EMRPatientRecord.css"
            CType(ctrl, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text/css")
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control7() As HtmlLink
            Dim ctrl As New HtmlLink()
            ctrl.Href = "../css/NSStyle.css"
            CType(ctrl, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text/css")
            Return ctrl
        End Function

        ''' <summary>
        ''' Unlike the other stylesheet links, this path has no "../". From
        ''' ~/Theatre/PostSurgery.aspx it resolves to a css folder next to the page:
        ''' ~/Theatre/css/TheatreStyle.css.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control8() As HtmlLink
            Dim ctrl As New HtmlLink()
            ctrl.Href = "css/TheatreStyle.css"
            CType(ctrl, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text/css")
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control9() As HtmlLink
            Dim ctrl As New HtmlLink()
            ctrl.Href = "../jqueryui/css/cupertino/jquery-ui-1.10.0.custom.css"
            CType(ctrl, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text/css")
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control10() As HtmlLink
            Dim ctrl As New HtmlLink()
            ctrl.Href = "../CSS/jquery.datetimepicker.css"
            CType(ctrl, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text/css")
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control11() As HtmlLink
            Dim ctrl As New HtmlLink()
            ctrl.Href = "../CSS/jquery-DT-pagination.css"
            CType(ctrl, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text/css")
            Return ctrl
        End Function

        ''' <summary>
        ''' Assembles the head in render order: meta, title, six links, a resource slice, the
        ''' seventh link, then a second resource slice. For rules of equal specificity, stylesheets
        ''' later in the head win over earlier ones, so reordering these calls can change how the
        ''' page looks.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control2() As HtmlHead
            Dim ctrl As New HtmlHead("head")
            Dim meta As HtmlMeta = Me.__BuildControl__control3()
            Dim title As HtmlTitle
            Dim link1, link2, link3, link4, link5, link6, link7 As HtmlLink
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(meta)
            title = Me.__BuildControl__control4()
            parser.AddParsedSubObject(title)
            link1 = Me.__BuildControl__control5()
            parser.AddParsedSubObject(link1)
            link2 = Me.__BuildControl__control6()
            parser.AddParsedSubObject(link2)
            link3 = Me.__BuildControl__control7()
            parser.AddParsedSubObject(link3)
            link4 = Me.__BuildControl__control8()
            parser.AddParsedSubObject(link4)
            link5 = Me.__BuildControl__control9()
            parser.AddParsedSubObject(link5)
            link6 = Me.__BuildControl__control10()
            parser.AddParsedSubObject(link6)
            ' Characters 0 to 441 of the string resource render between the sixth and seventh
            ' links.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(0, 441, True))
            link7 = Me.__BuildControl__control11()
            parser.AddParsedSubObject(link7)
            ' Starts at 441, directly after the previous slice, and runs 29413 characters to end
            ' at 29854. That end is exactly where __BuildControl__control19 starts reading, so the
            ' three slices cover one unbroken stretch of the resource.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(441, 29413, True))
            Return ctrl
        End Function

        ''' <summary>
        ''' The ScriptManager is stored in script1, and __BuildControlform1 adds it first inside
        ''' form1. ASP.NET allows only one per page, and the UpdateProgress and UpdatePanel added
        ''' after it depend on it.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlscript1() As ScriptManager
            Dim ctrl As New ScriptManager()
            Me.script1 = ctrl
            ctrl.ID = "script1"
            Return ctrl
        End Function

        ''' <summary>
        ''' Body of the progress template: a fixed message div, built each time the UpdateProgress
        ''' instantiates its template.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control12(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            <div style=""width: 61%; margin-top: -3%;"" class=""divNormalMessage"">" & vbCrLf & "                Processing.. Please Wait...</div>" & vbCrLf & "        "))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlUpdateProgress1() As UpdateProgress
            Dim ctrl As New UpdateProgress()
            Me.UpdateProgress1 = ctrl
            ' The template is compiled from __BuildControl__control12. The UpdateProgress
            ' instantiates it; it is not built along with the rest of the tree.
            ctrl.ProgressTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control12))
            ctrl.ID = "UpdateProgress1"
            ' Must equal the ID set in __BuildControlupdMessage. The progress message then appears
            ' only for asynchronous postbacks of that panel. Rename both together.
            ctrl.AssociatedUpdatePanelID = "updMessage"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlDivRightCloseButton() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("div")
            Me.DivRightCloseButton = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "DivRightCloseButton"
            ' Visible = False keeps the div out of the rendered HTML, along with the close image
            ' inside it (id btnDialogClose). Client script finds neither until server code sets
            ' Visible to True.
            ctrl.Visible = False
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "position: absolute;" & vbCrLf & "                    top: 0px; right: 4px; width: 15px; height: 20px; border-bottom-color: white;" & vbCrLf & "                    border-bottom-width: 1px; background-color: rgb(211, 71, 27);")
            Dim parser As IParserAccessor = ctrl
            ' The image is plain literal markup, not a server control, so server code can show or
            ' hide it only through the parent div.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    <img src=""../Img/whiteclose.png"" id=""btnDialogClose"" style=""margin-left: -3px;"" title=""Close"">" & vbCrLf & "                "))
            Return ctrl
        End Function

        ''' <summary>
        ''' Text box assigned to txtSurgery. The Mandatory class and the placeholder are plain
        ''' attributes, so any required-field check comes from stylesheets or script that read that
        ''' class, not from the server control.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtSurgery() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            Me.txtSurgery = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "Mandatory")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 84%; background-color: #FFFFFF;")
            ctrl.ID = "txtSurgery"
            CType(ctrl, IAttributeAccessor).SetAttribute("placeholder", "Surgery")
            CType(ctrl, IAttributeAccessor).SetAttribute("title", "Surgery")
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhidSurgCode() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            Me.hidSurgCode = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidSurgCode"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControllblSurgeryType() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            Me.lblSurgeryType = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "background: transparent; border: none; outline: none;")
            ' The readonly attribute is written with an empty value, and in HTML its presence
            ' alone makes the field read-only. Unlike a disabled field, a read-only field is still
            ' posted back.
            CType(ctrl, IAttributeAccessor).SetAttribute("readonly", "")
            ctrl.ID = "lblSurgeryType"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "bedshift_popup_txt2")
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtAnesthType() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            Me.txtAnesthType = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ctrl.ID = "txtAnesthType"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "Mandatory")
            CType(ctrl, IAttributeAccessor).SetAttribute("placeholder", "Anesthesia Type")
            ' Setting autocomplete to off stops the browser from offering its own remembered
            ' entries for this field.
            CType(ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhidAnesthTypeCode() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            Me.hidAnesthTypeCode = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidAnesthTypeCode"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtSurStartTime() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            Me.txtSurStartTime = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "Mandatory")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 85%; background-color: #FFFFFF;")
            ctrl.ID = "txtSurStartTime"
            CType(ctrl, IAttributeAccessor).SetAttribute("placeholder", "Surgery start time")
            CType(ctrl, IAttributeAccessor).SetAttribute("title", "Surgery start time")
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtSurEndTime() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            Me.txtSurEndTime = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "Mandatory")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 85%; background-color: #FFFFFF;")
            ctrl.ID = "txtSurEndTime"
            CType(ctrl, IAttributeAccessor).SetAttribute("placeholder", "Surgery end time")
            CType(ctrl, IAttributeAccessor).SetAttribute("title", "Surgery end time")
            Return ctrl
        End Function

        ''' <summary>
        ''' This field has a title but no placeholder, and its 7% width fits only a short value.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtSurgeryDuration() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            Me.txtSurgeryDuration = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "Mandatory")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 7%; background-color: #FFFFFF;")
            ctrl.ID = "txtSurgeryDuration"
            CType(ctrl, IAttributeAccessor).SetAttribute("title", "Surgery duration")
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtSurRemarks() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            Me.txtSurRemarks = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "Mandatory")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 135%; background-color: #FFFFFF;")
            ctrl.ID = "txtSurRemarks"
            CType(ctrl, IAttributeAccessor).SetAttribute("placeholder", "Remarks")
            CType(ctrl, IAttributeAccessor).SetAttribute("title", "Remarks")
            Return ctrl
        End Function

        ''' <summary>
        ''' Value L is what gets posted and stored; the text Normal is for display only. The same
        ''' holds for the E, H and R items below, so code that compares priorities must use these
        ''' letters, not the texts.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control15() As ListItem
            Dim item As New ListItem()
            item.Value = "L"
            item.Text = "Normal"
            Return item
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control16() As ListItem
            Dim item As New ListItem()
            item.Value = "E"
            item.Text = "Elective"
            Return item
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control17() As ListItem
            Dim item As New ListItem()
            item.Value = "H"
            item.Text = "Urgent"
            Return item
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control18() As ListItem
            Dim item As New ListItem()
            item.Value = "R"
            item.Text = "Emergency"
            Return item
        End Function

        ''' <summary>
        ''' Fills the priority list in a fixed order: Normal, Elective, Urgent, Emergency. A
        ''' drop-down list with no selection shows its first item, so Normal (L) is the default.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control14(ByVal __ctrl As ListItemCollection)
            Dim item1 As ListItem = Me.__BuildControl__control15()
            __ctrl.Add(item1)
            Dim item2 As ListItem = Me.__BuildControl__control16()
            __ctrl.Add(item2)
            Dim item3 As ListItem = Me.__BuildControl__control17()
            __ctrl.Add(item3)
            Dim item4 As ListItem = Me.__BuildControl__control18()
            __ctrl.Add(item4)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlcmbPriority() As DropDownList
            Dim ctrl As New DropDownList()
            Me.cmbPriority = ctrl
            ' The stylesheet skin is applied before the ID, style and items are set, so those
            ' settings override anything the theme's skin supplies.
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "cmbPriority"
            CType(ctrl, IAttributeAccessor).SetAttribute("Style", "width: 85%; background-color: #FFFFFF;")
            ' Items are added straight to the list's Items collection while the tree is built, so
            ' they exist before view state is loaded.
            Me.__BuildControl__control14(ctrl.Items)
            Return ctrl
        End Function

        ''' <summary>
        ''' Template body taken from one resource slice: 1448 characters starting at offset 29854,
        ''' ending at 31302. The offset must stay in step with the head slice that ends at 29854.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control19(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(29854, 1448, True))
        End Sub

        ''' <summary>
        ''' First control built for each row of the diagnosis repeater. Static and bound strings are
        ''' interleaved when rendered: static 0, bound 0, static 1, bound 1, static 2.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control21() As DataBoundLiteralControl
            ' Three static strings and two data-bound slots. These match the three SetStaticString
            ' calls here and the two SetDataBoundString calls in __DataBind__control21.
            Dim ctrl As New DataBoundLiteralControl(3, 2)
            ctrl.TemplateControl = Me
            ctrl.SetStaticString(0, vbCrLf & "                                                <tr bgcolor=""#F7F7F7"">" & vbCrLf & "                                                    <td>" & vbCrLf & "                                                        ")
            ctrl.SetStaticString(1, vbCrLf & "                                                    </td>" & vbCrLf & "                                                    <td>" & vbCrLf & "                                                        <div>" & vbCrLf & "                                                            ")
            ctrl.SetStaticString(2, vbCrLf & "                                                        </div>" & vbCrLf & "                                                        ")
            ' The bound strings stay empty until DataBind runs on the repeater; this handler then
            ' fills them for each item.
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBind__control21
            Return ctrl
        End Function

        ''' <summary>
        ''' Runs once per repeater item during data binding. The control's BindingContainer must be
        ''' a RepeaterItem; in any other container the cast throws.
        ''' </summary>
        Public Sub __DataBind__control21(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            ' ItemIndex starts at zero, so adding 1 numbers rows from 1: the first item shows "1"
            ' and the third shows "3".
            target.SetDataBoundString(0, System.Convert.ToString(container.ItemIndex + 1, System.Globalization.CultureInfo.CurrentCulture))
            ' DataItem is read by column name, so the bound source must expose DiagnosisName.
            ' Convert.ToString turns Nothing or DBNull into an empty string, so a missing value
            ' renders as blank.
            target.SetDataBoundString(1, System.Convert.ToString(container.DataItem("DiagnosisName"), System.Globalization.CultureInfo.CurrentCulture))
        End Sub

        ''' <summary>
        ''' Hidden field that carries the row's diagnosis name. Each repeater item is a naming
        ''' container, so the repeated ID hiDiagName gives a different client ID on each row.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control22() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hiDiagName"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control22
            Return ctrl
        End Function

        Public Sub __DataBinding__control22(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            ' Reads the same column as the visible text in __DataBind__control21, so the posted
            ' hidden value and the displayed name come from the same data item.
            target.Value = System.Convert.ToString(container.DataItem("DiagnosisName"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control23() As DataBoundLiteralControl
            ' Two static strings around one bound slot: static 0, then the DiagnosisCode value,
            ' then static 1.
            Dim ctrl As New DataBoundLiteralControl(2, 1)
            ctrl.TemplateControl = Me
            ctrl.SetStaticString(0, vbCrLf & "                                                    </td>" & vbCrLf & "                                                    <td>" & vbCrLf & "                                                        ")
            ctrl.SetStaticString(1, vbCrLf & "                                                        ")
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBind__control23
            Return ctrl
        End Function

        Public Sub __DataBind__control23(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.SetDataBoundString(0, System.Convert.ToString(container.DataItem("DiagnosisCode"), System.Globalization.CultureInfo.CurrentCulture))
        End Sub

        ''' <summary>
        ''' Hidden copy of the row's DiagnosisCode. __DataBinding__control24 fills it from the same
        ''' column that __DataBind__control23 displays.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control24() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidDiagCode"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control24
            Return ctrl
        End Function

        Public Sub __DataBinding__control24(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = System.Convert.ToString(container.DataItem("DiagnosisCode"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control25() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidDiagVersion"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control25
            Return ctrl
        End Function

        ''' <summary>
        ''' Reads the DiagnosisVersion column, so the bound items must supply this column as well as
        ''' the name and code columns.
        ''' </summary>
        Public Sub __DataBinding__control25(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = System.Convert.ToString(container.DataItem("DiagnosisVersion"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' Values 1 and 2 are what the level list posts and compares; Principal and Secondary are
        ''' display text only.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control28() As ListItem
            Dim item As New ListItem()
            item.Value = "1"
            item.Text = "Principal"
            Return item
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control29() As ListItem
            Dim item As New ListItem()
            item.Value = "2"
            item.Text = "Secondary"
            Return item
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control27(ByVal __ctrl As ListItemCollection)
            Dim item1 As ListItem = Me.__BuildControl__control28()
            __ctrl.Add(item1)
            Dim item2 As ListItem = Me.__BuildControl__control29()
            __ctrl.Add(item2)
        End Sub

        ''' <summary>
        ''' Level list built for each repeater row with the ID cmbDiagLevel. The item's naming
        ''' container makes the ID unique on each row.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control26() As DropDownList
            Dim ctrl As New DropDownList()
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "cmbDiagLevel"
            CType(ctrl, IAttributeAccessor).SetAttribute("Style", "width: 98%;")
            ' Disabled, so it renders with the disabled attribute and browsers do not post it. On
            ' postback its selected value comes from server state, not from the form.
            ctrl.Enabled = False
            Me.__BuildControl__control27(ctrl.Items)
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control32() As ListItem
            Dim item As New ListItem()
            item.Value = "1"
            item.Text = "Provisional"
            Return item
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control33() As ListItem
            Dim item As New ListItem()
            item.Value = "2"
            item.Text = "Final"
            Return item
        End Function

        ''' <summary>
        ''' Adds Provisional (value 1) and then Final (value 2) to the given collection, so a list
        ''' filled here shows Provisional first and selects it when nothing else is chosen.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control31(ByVal __ctrl As ListItemCollection)
            Dim item1 As ListItem = Me.__BuildControl__control32()
            __ctrl.Add(item1)
            Dim item2 As ListItem = Me.__BuildControl__control33()
            __ctrl.Add(item2)
        End Sub

    End Class
End Namespace
