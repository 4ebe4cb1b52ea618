Option Explicit On


Namespace ASP
Partial Public Class theatre_postsurgery_aspx
    Inherits Global.Theatre_PostSurgery

    ''' <summary>
    ''' Builds part of a post-surgery theatre page's control tree: an "other staffs" list and an
    ''' equipment list, each a Repeater inside a scrolling div, and the divDoctorDetails and
    ''' tabs_container sections that hold them. Each Repeater gets header, item and footer
    ''' templates. Each item template creates fresh controls per row, and their DataBinding handlers
    ''' copy columns from the row's DataItem into hidden inputs, labels and delete-button
    ''' CommandArguments. The order of AddParsedSubObject calls sets the render order, so the
    ''' interleaved literal markup must stay in step with the controls it wraps. Builders for
    ''' top-level controls also store them in page fields such as rptEquipments and
    ''' divDoctorDetails, which is how other page code reaches them.
    ''' </summary>
    Public Sub __DataBinding__control135(ByVal sender As Object, ByVal e As Global.System.EventArgs)
        Dim container As Global.System.Web.UI.WebControls.RepeaterItem
        Dim target As Global.System.Web.UI.HtmlControls.HtmlInputHidden = CType(sender, Global.System.Web.UI.HtmlControls.HtmlInputHidden)
        ' BindingContainer must be a RepeaterItem, so this handler only works on controls created
        ' by an item template. Anywhere else the CType throws InvalidCastException.
        container = CType(target.BindingContainer, Global.System.Web.UI.WebControls.RepeaterItem)
        ' DataItem is typed Object, so the ("ALIAS") lookup is late-bound at run time and needs a
        ' row object with a string-keyed default indexer. Convert.ToString turns Nothing or DBNull
        ' into an empty string rather than throwing.
        target.Value = Global.System.Convert.ToString(container.DataItem("ALIAS"), Global.System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Called once per repeater row, so each row gets its own designation label. The RepeaterItem
    ''' is the naming container, so the repeated ID "lbldesig" stays unique per row.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control136() As Global.System.Web.UI.WebControls.Label
        Dim ctrl As Global.System.Web.UI.WebControls.Label = New Global.System.Web.UI.WebControls.Label()
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lbldesig"
        ' The label has no text until DataBind reaches its row and raises DataBinding. On a
        ' postback that does not rebind, its text comes only from view state.
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control136
        Return ctrl
    End Function

    Public Sub __DataBinding__control136(ByVal sender As Object, ByVal e As Global.System.EventArgs)
        Dim container As Global.System.Web.UI.WebControls.RepeaterItem
        Dim target As Global.System.Web.UI.WebControls.Label = CType(sender, Global.System.Web.UI.WebControls.Label)
        container = CType(target.BindingContainer, Global.System.Web.UI.WebControls.RepeaterItem)
        ' Shows the row's DESIG value, in bold, from the literal tags that wrap this label in the
        ' item template.
        target.Text = Global.System.Convert.ToString(container.DataItem("DESIG"), Global.System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Per-row delete button for the other-staffs list. Clicking it bubbles a command to
    ''' rptOtherStaffs' ItemCommand event, carrying CommandName "DeleteOtherStaffs" and the row key
    ''' set during binding.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control137() As Global.System.Web.UI.WebControls.ImageButton
        Dim ctrl As Global.System.Web.UI.WebControls.ImageButton = New Global.System.Web.UI.WebControls.ImageButton()
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ImageUrl = "../Img/cross_close.png"
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("Class", "NewButton")
        ctrl.ID = "imgCloseOtherStaffs"
        ' The command name is how an ItemCommand handler tells this button apart from other
        ' commands raised inside the same repeater.
        ctrl.CommandName = "DeleteOtherStaffs"
        ctrl.ToolTip = "Delete"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control137
        Return ctrl
    End Function

    Public Sub __DataBinding__control137(ByVal sender As Object, ByVal e As Global.System.EventArgs)
        Dim container As Global.System.Web.UI.WebControls.RepeaterItem
        Dim target As Global.System.Web.UI.WebControls.ImageButton = CType(sender, Global.System.Web.UI.WebControls.ImageButton)
        container = CType(target.BindingContainer, Global.System.Web.UI.WebControls.RepeaterItem)
        ' The row key travels as a string. For a row whose US_CODE is 42, the click posts
        ' CommandName "DeleteOtherStaffs" with CommandArgument "42". A null US_CODE gives an empty
        ' argument.
        target.CommandArgument = Global.System.Convert.ToString(container.DataItem("US_CODE"), Global.System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Item template for rptOtherStaffs, run once per data row with that row's RepeaterItem as
    ''' __ctrl. It emits one table row of three cells. The first is 40% wide, with three hidden
    ''' inputs and a label. The second is 30% wide, with three hidden inputs (the last holding
    ''' ALIAS) and the bold DESIG label. The third is right-aligned and holds the delete button.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCode()> _
    Private Sub __BuildControl__control128(ByVal __ctrl As Global.System.Web.UI.Control)
        Dim hidden1, hidden2, hidden3 As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim label1 As Global.System.Web.UI.WebControls.Label
        Dim hidden4, hidden5, hidden6 As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim label2 As Global.System.Web.UI.WebControls.Label
        Dim deleteButton As Global.System.Web.UI.WebControls.ImageButton
        ' Adding children through IParserAccessor places them in the RepeaterItem's Controls
        ' collection in call order. That order is the exact order they render in.
        Dim parser As Global.System.Web.UI.IParserAccessor = __ctrl
        ' The literal opens a bare <tr>, so this markup is valid only between the table opened by
        ' the header template and the </table> written by the footer template.
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                                                <tr>" & vbCrLf & "                                                    <td style=""width: 40%"">" & vbCrLf & "                                                        "))
        hidden1 = Me.__BuildControl__control129()
        parser.AddParsedSubObject(hidden1)
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                                                        "))
        hidden2 = Me.__BuildControl__control130()
        parser.AddParsedSubObject(hidden2)
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                                                        "))
        hidden3 = Me.__BuildControl__control131()
        parser.AddParsedSubObject(hidden3)
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                                                        "))
        label1 = Me.__BuildControl__control132()
        parser.AddParsedSubObject(label1)
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                                                        " & vbCrLf & "                                                    </td>" & vbCrLf & "                                                    <td style=""width: 30%"">" & vbCrLf & "                                                        "))
        hidden4 = Me.__BuildControl__control133()
        parser.AddParsedSubObject(hidden4)
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                                                        "))
        hidden5 = Me.__BuildControl__control134()
        parser.AddParsedSubObject(hidden5)
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                                                        "))
        hidden6 = Me.__BuildControl__control135()
        parser.AddParsedSubObject(hidden6)
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                                                        <b>" & vbCrLf & "                                                            "))
        label2 = Me.__BuildControl__control136()
        parser.AddParsedSubObject(label2)
        ' Closes the bold tag opened by the previous literal. Each literal's open tags must
        ' balance across its neighbours, since the controls between them render no table markup.
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl("</b>" & vbCrLf & "                                                    </td>" & vbCrLf & "                                                    <td style=""width: 10%; text-align: right"">" & vbCrLf & "                                                        "))
        deleteButton = Me.__BuildControl__control137()
        parser.AddParsedSubObject(deleteButton)
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                                                    </td>" & vbCrLf & "                                                </tr>" & vbCrLf & "                                            "))
    End Sub

    ''' <summary>
    ''' Footer for rptOtherStaffs. It holds only the closing &lt;/table&gt; that matches the
    ''' header's opening tag, so changing either template alone breaks the table.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCode()> _
    Private Sub __BuildControl__control138(ByVal __ctrl As Global.System.Web.UI.Control)
        Dim parser As Global.System.Web.UI.IParserAccessor = __ctrl
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                                                </table>" & vbCrLf & "                                            "))
    End Sub

    ''' <summary>
    ''' Stores the new Repeater in rptOtherStaffs before configuring it, so page code can bind it
    ''' later. No data source is set here, so rows appear only after a data source is assigned and
    ''' DataBind runs.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlrptOtherStaffs() As Global.System.Web.UI.WebControls.Repeater
        Dim ctrl As Global.System.Web.UI.WebControls.Repeater = New Global.System.Web.UI.WebControls.Repeater()
        rptOtherStaffs = ctrl
        ' Each template is a delegate wrapper. The builder method runs later, each time the
        ' repeater instantiates a header, item or footer, not now.
        ctrl.HeaderTemplate = New Global.System.Web.UI.CompiledTemplateBuilder(New Global.System.Web.UI.BuildTemplateMethod(AddressOf Me.__BuildControl__control120))
        ctrl.ItemTemplate = New Global.System.Web.UI.CompiledTemplateBuilder(New Global.System.Web.UI.BuildTemplateMethod(AddressOf Me.__BuildControl__control128))
        ctrl.FooterTemplate = New Global.System.Web.UI.CompiledTemplateBuilder(New Global.System.Web.UI.BuildTemplateMethod(AddressOf Me.__BuildControl__control138))
        ctrl.ID = "rptOtherStaffs"
        Return ctrl
    End Function

    ''' <summary>
    ''' Wraps the other-staffs repeater in a div stored in divRptOtherStaffs. The div scrolls
    ''' vertically once its content passes 170px.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControldivRptOtherStaffs() As Global.System.Web.UI.HtmlControls.HtmlGenericControl
        Dim ctrl As Global.System.Web.UI.HtmlControls.HtmlGenericControl = New Global.System.Web.UI.HtmlControls.HtmlGenericControl("div")
        divRptOtherStaffs = ctrl
        ctrl.ID = "divRptOtherStaffs"
        ' The CRLF and spaces inside the style value are only whitespace between CSS declarations,
        ' so the browser reads it as a single style rule.
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("style", "width: 100%; overflow-y: scroll;" & vbCrLf & "                                        max-height: 170px")
        Dim repeater As Global.System.Web.UI.WebControls.Repeater
        Dim parser As Global.System.Web.UI.IParserAccessor = ctrl
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                                        "))
        repeater = Me.__BuildControlrptOtherStaffs()
        parser.AddParsedSubObject(repeater)
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                                    "))
        Return ctrl
    End Function

    ''' <summary>
    ''' Builds the template drop-down, stored in ddlTemplate, with no items added here. AutoPostBack
    ''' is set, so every change of selection submits the form and raises SelectedIndexChanged on the
    ''' server.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlddlTemplate() As Global.System.Web.UI.WebControls.DropDownList
        Dim ctrl As Global.System.Web.UI.WebControls.DropDownList = New Global.System.Web.UI.WebControls.DropDownList()
        ddlTemplate = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "ddlTemplate"
        ' 30.0 with UnitType.Percentage renders as a width of 30%.
        Dim listWidth As Global.System.Web.UI.WebControls.Unit = New Global.System.Web.UI.WebControls.Unit(30.0R, Global.System.Web.UI.WebControls.UnitType.Percentage)
        ctrl.Width = listWidth
        ctrl.AutoPostBack = True
        Return ctrl
    End Function

    ''' <summary>
    ''' Free-text equipment entry box in the equipment repeater's header. Class, style and
    ''' placeholder are written as raw attributes, so they render exactly as given.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control140() As Global.System.Web.UI.WebControls.TextBox
        Dim ctrl As Global.System.Web.UI.WebControls.TextBox = New Global.System.Web.UI.WebControls.TextBox()
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "txtEquipments"
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("class", "clsDictList")
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("Style", "width: 89%;")
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("placeholder", "Equipments")
        Return ctrl
    End Function

    ''' <summary>
    ''' Hidden input in the equipment header. Like the other header controls, it is not stored in a
    ''' page field, so code must locate it through the header RepeaterItem.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control141() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As Global.System.Web.UI.HtmlControls.HtmlInputHidden = New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        ctrl.TemplateControl = Me
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnEquiCode"
        Return ctrl
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control142() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As Global.System.Web.UI.HtmlControls.HtmlInputHidden = New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        ctrl.TemplateControl = Me
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnEqType"
        Return ctrl
    End Function

    ''' <summary>
    ''' Add button in the equipment header. It has no CommandArgument, so an ItemCommand handler
    ''' that sees CommandName "Add" must read its inputs from the header's text box and hidden
    ''' fields.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control143() As Global.System.Web.UI.WebControls.ImageButton
        Dim ctrl As Global.System.Web.UI.WebControls.ImageButton = New Global.System.Web.UI.WebControls.ImageButton()
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ImageUrl = "../Img/add.png"
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("Class", "AddButton")
        ctrl.ID = "imgAdd"
        ctrl.CommandName = "Add"
        ctrl.ToolTip = "Add"
        Return ctrl
    End Function

    ''' <summary>
    ''' Header template for rptEquipments, built once each time the repeater creates its header. It
    ''' emits static markup, the equipment text box, two hidden inputs and the Add button, then
    ''' closes the cell and row that the static markup opened.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCode()> _
    Private Sub __BuildControl__control139(ByVal __ctrl As Global.System.Web.UI.Control)
        Dim equipmentBox As Global.System.Web.UI.WebControls.TextBox
        Dim hidden1, hidden2 As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim addButton As Global.System.Web.UI.WebControls.ImageButton
        Dim parser As Global.System.Web.UI.IParserAccessor = __ctrl
        ' The markup before the text box, including the table start that the footer later closes,
        ' comes from the page's resources rather than an inline string.
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(37917, 552, True))
        equipmentBox = Me.__BuildControl__control140()
        parser.AddParsedSubObject(equipmentBox)
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                                                            "))
        hidden1 = Me.__BuildControl__control141()
        parser.AddParsedSubObject(hidden1)
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                                                            "))
        hidden2 = Me.__BuildControl__control142()
        parser.AddParsedSubObject(hidden2)
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                                                            "))
        addButton = Me.__BuildControl__control143()
        parser.AddParsedSubObject(addButton)
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                                                        </td>" & vbCrLf & "                                                    </tr>" & vbCrLf & "                                            "))
    End Sub

    ''' <summary>
    ''' Hidden input holding the row's EQ_CODE. The delete button in the same row receives the same
    ''' column as its CommandArgument, so both always carry the same key for a given row.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control145() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As Global.System.Web.UI.HtmlControls.HtmlInputHidden = New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnEquipmentCode"
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control145
        Return ctrl
    End Function

    ''' <summary>
    ''' Fills the hidden input's value from EQ_CODE. A null column becomes an empty string.
    ''' </summary>
    Public Sub __DataBinding__control145(ByVal sender As Object, ByVal e As Global.System.EventArgs)
        Dim container As Global.System.Web.UI.WebControls.RepeaterItem
        Dim target As Global.System.Web.UI.HtmlControls.HtmlInputHidden = CType(sender, Global.System.Web.UI.HtmlControls.HtmlInputHidden)
        container = CType(target.BindingContainer, Global.System.Web.UI.WebControls.RepeaterItem)
        target.Value = Global.System.Convert.ToString(container.DataItem("EQ_CODE"), Global.System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Hidden input carrying the row's Removed value, posted back with the form along with the rest
    ''' of the row's hidden state.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control146() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As Global.System.Web.UI.HtmlControls.HtmlInputHidden = New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        ctrl.TemplateControl = Me
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidRemoved"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control146
        Return ctrl
    End Function

    Public Sub __DataBinding__control146(ByVal sender As Object, ByVal e As Global.System.EventArgs)
        Dim container As Global.System.Web.UI.WebControls.RepeaterItem
        Dim target As Global.System.Web.UI.HtmlControls.HtmlInputHidden = CType(sender, Global.System.Web.UI.HtmlControls.HtmlInputHidden)
        container = CType(target.BindingContainer, Global.System.Web.UI.WebControls.RepeaterItem)
        ' The column is copied as text. A Boolean True, for example, becomes "True" when the
        ' current culture formats it, and a null becomes an empty string.
        target.Value = Global.System.Convert.ToString(container.DataItem("Removed"), Global.System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Hidden input carrying the row's Saved value, bound the same way as the Removed field.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control147() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As Global.System.Web.UI.HtmlControls.HtmlInputHidden = New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        ctrl.TemplateControl = Me
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidSaved"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control147
        Return ctrl
    End Function

    Public Sub __DataBinding__control147(ByVal sender As Object, ByVal e As Global.System.EventArgs)
        Dim container As Global.System.Web.UI.WebControls.RepeaterItem
        Dim target As Global.System.Web.UI.HtmlControls.HtmlInputHidden = CType(sender, Global.System.Web.UI.HtmlControls.HtmlInputHidden)
        container = CType(target.BindingContainer, Global.System.Web.UI.WebControls.RepeaterItem)
        target.Value = Global.System.Convert.ToString(container.DataItem("Saved"), Global.System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Label that shows the equipment name. It is created per row, so its ID repeats in each
    ''' RepeaterItem.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control148() As Global.System.Web.UI.WebControls.Label
        Dim ctrl As Global.System.Web.UI.WebControls.Label = New Global.System.Web.UI.WebControls.Label()
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lblEquipmentName"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control148
        Return ctrl
    End Function

    Public Sub __DataBinding__control148(ByVal sender As Object, ByVal e As Global.System.EventArgs)
        Dim container As Global.System.Web.UI.WebControls.RepeaterItem
        Dim target As Global.System.Web.UI.WebControls.Label = CType(sender, Global.System.Web.UI.WebControls.Label)
        container = CType(target.BindingContainer, Global.System.Web.UI.WebControls.RepeaterItem)
        target.Text = Global.System.Convert.ToString(container.DataItem("EQ_NAME"), Global.System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Label that shows the equipment type, in the second cell next to the priority field.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control149() As Global.System.Web.UI.WebControls.Label
        Dim ctrl As Global.System.Web.UI.WebControls.Label = New Global.System.Web.UI.WebControls.Label()
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lblEqType"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control149
        Return ctrl
    End Function

    Public Sub __DataBinding__control149(ByVal sender As Object, ByVal e As Global.System.EventArgs)
        Dim container As Global.System.Web.UI.WebControls.RepeaterItem
        Dim target As Global.System.Web.UI.WebControls.Label = CType(sender, Global.System.Web.UI.WebControls.Label)
        container = CType(target.BindingContainer, Global.System.Web.UI.WebControls.RepeaterItem)
        target.Text = Global.System.Convert.ToString(container.DataItem("EQ_TYPE"), Global.System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Priority is held in a WebControls HiddenField rather than an HtmlInputHidden, so it exposes
    ''' Value and ValueChanged through the WebControls API. Both kinds render as a hidden input.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control150() As Global.System.Web.UI.WebControls.HiddenField
        Dim ctrl As Global.System.Web.UI.WebControls.HiddenField = New Global.System.Web.UI.WebControls.HiddenField()
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnPriority"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control150
        Return ctrl
    End Function

    Public Sub __DataBinding__control150(ByVal sender As Object, ByVal e As Global.System.EventArgs)
        Dim container As Global.System.Web.UI.WebControls.RepeaterItem
        Dim target As Global.System.Web.UI.WebControls.HiddenField = CType(sender, Global.System.Web.UI.WebControls.HiddenField)
        container = CType(target.BindingContainer, Global.System.Web.UI.WebControls.RepeaterItem)
        ' Priority is stored as text. A row with Priority 2 yields Value "2", and a null yields an
        ' empty string.
        target.Value = Global.System.Convert.ToString(container.DataItem("Priority"), Global.System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Per-row delete button for equipment. CommandName "Delete" bubbles to rptEquipments'
    ''' ItemCommand, not to the other-staffs repeater, whose button uses "DeleteOtherStaffs".
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control151() As Global.System.Web.UI.WebControls.ImageButton
        Dim ctrl As Global.System.Web.UI.WebControls.ImageButton = New Global.System.Web.UI.WebControls.ImageButton()
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ImageUrl = "../Img/cross_close.png"
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("Class", "NewButton")
        ctrl.ID = "imgClose"
        ctrl.CommandName = "Delete"
        ctrl.ToolTip = "Delete"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control151
        Return ctrl
    End Function

    Public Sub __DataBinding__control151(ByVal sender As Object, ByVal e As Global.System.EventArgs)
        Dim container As Global.System.Web.UI.WebControls.RepeaterItem
        Dim target As Global.System.Web.UI.WebControls.ImageButton = CType(sender, Global.System.Web.UI.WebControls.ImageButton)
        container = CType(target.BindingContainer, Global.System.Web.UI.WebControls.RepeaterItem)
        ' A row with EQ_CODE "E7" gives this button CommandArgument "E7", matching the
        ' hdnEquipmentCode value bound in the same row.
        target.CommandArgument = Global.System.Convert.ToString(container.DataItem("EQ_CODE"), Global.System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Item template for rptEquipments, run once per bound row. For a row with EQ_CODE "E7",
    ''' EQ_NAME "Suction", EQ_TYPE "Portable" and Priority 1, hdnEquipmentCode gets "E7" and
    ''' lblEquipmentName "Suction". lblEqType gets "Portable", hdnPriority "1", and the delete
    ''' button's argument "E7".
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCode()> _
    Private Sub __BuildControl__control144(ByVal __ctrl As Global.System.Web.UI.Control)
        Dim hidden1, hidden2, hidden3 As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim label1, label2 As Global.System.Web.UI.WebControls.Label
        Dim priorityField As Global.System.Web.UI.WebControls.HiddenField
        Dim deleteButton As Global.System.Web.UI.WebControls.ImageButton
        Dim parser As Global.System.Web.UI.IParserAccessor = __ctrl
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                                                <tr>" & vbCrLf & "                                                    <td style=""width: 30%"">" & vbCrLf & "                                                        "))
        hidden1 = Me.__BuildControl__control145()
        parser.AddParsedSubObject(hidden1)
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                                                        "))
        hidden2 = Me.__BuildControl__control146()
        parser.AddParsedSubObject(hidden2)
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                                                        "))
        hidden3 = Me.__BuildControl__control147()
        parser.AddParsedSubObject(hidden3)
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                                                        "))
        label1 = Me.__BuildControl__control148()
        parser.AddParsedSubObject(label1)
        ' The second cell has no width style, so it takes whatever width the 30% first cell and
        ' the 10% last cell leave.
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                                                    </td>" & vbCrLf & "                                                    <td>" & vbCrLf & "                                                        "))
        label2 = Me.__BuildControl__control149()
        parser.AddParsedSubObject(label2)
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                                                        "))
        priorityField = Me.__BuildControl__control150()
        parser.AddParsedSubObject(priorityField)
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                                                    </td>" & vbCrLf & "                                                    <td style=""width: 10%; text-align: right"">" & vbCrLf & "                                                        "))
        deleteButton = Me.__BuildControl__control151()
        parser.AddParsedSubObject(deleteButton)
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                                                    </td>" & vbCrLf & "                                                </tr>" & vbCrLf & "                                            "))
    End Sub

    ''' <summary>
    ''' Footer for rptEquipments, holding only the &lt;/table&gt; that matches the table start in
    ''' the header's static markup.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCode()> _
    Private Sub __BuildControl__control152(ByVal __ctrl As Global.System.Web.UI.Control)
        Dim parser As Global.System.Web.UI.IParserAccessor = __ctrl
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                                                </table>" & vbCrLf & "                                            "))
    End Sub

    ''' <summary>
    ''' Stores the equipment Repeater in rptEquipments and attaches its three templates. The
    ''' templates run only when the repeater builds its items, so a repeater that is never bound
    ''' shows no header, rows or footer.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlrptEquipments() As Global.System.Web.UI.WebControls.Repeater
        Dim ctrl As Global.System.Web.UI.WebControls.Repeater = New Global.System.Web.UI.WebControls.Repeater()
        rptEquipments = ctrl
        ctrl.HeaderTemplate = New Global.System.Web.UI.CompiledTemplateBuilder(New Global.System.Web.UI.BuildTemplateMethod(AddressOf Me.__BuildControl__control139))
        ctrl.ItemTemplate = New Global.System.Web.UI.CompiledTemplateBuilder(New Global.System.Web.UI.BuildTemplateMethod(AddressOf Me.__BuildControl__control144))
        ctrl.FooterTemplate = New Global.System.Web.UI.CompiledTemplateBuilder(New Global.System.Web.UI.BuildTemplateMethod(AddressOf Me.__BuildControl__control152))
        ctrl.ID = "rptEquipments"
        Return ctrl
    End Function

    ''' <summary>
    ''' Scrolling wrapper for the equipment list, stored in divRptrEquipments. It has the same 170px
    ''' maximum height as the other-staffs wrapper.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControldivRptrEquipments() As Global.System.Web.UI.HtmlControls.HtmlGenericControl
        Dim ctrl As Global.System.Web.UI.HtmlControls.HtmlGenericControl = New Global.System.Web.UI.HtmlControls.HtmlGenericControl("div")
        divRptrEquipments = ctrl
        ctrl.ID = "divRptrEquipments"
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("style", "width: 100%; overflow-y: scroll;" & vbCrLf & "                                        max-height: 170px")
        Dim repeater As Global.System.Web.UI.WebControls.Repeater
        Dim parser As Global.System.Web.UI.IParserAccessor = ctrl
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                                        "))
        repeater = Me.__BuildControlrptEquipments()
        parser.AddParsedSubObject(repeater)
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                                    "))
        Return ctrl
    End Function

    ''' <summary>
    ''' Builds divDoctorDetails with Visible set to False. Neither it nor any child renders until
    ''' page code sets Visible to True, although all children are still created and kept in the
    ''' control tree.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControldivDoctorDetails() As Global.System.Web.UI.HtmlControls.HtmlGenericControl
        Dim ctrl As Global.System.Web.UI.HtmlControls.HtmlGenericControl = New Global.System.Web.UI.HtmlControls.HtmlGenericControl("div")
        divDoctorDetails = ctrl
        ctrl.ID = "divDoctorDetails"
        ctrl.Visible = False
        Dim surgeonsDiv, anesthesiologistsDiv, repeaterDiv, div3, otherStaffsDiv As Global.System.Web.UI.HtmlControls.HtmlGenericControl
        Dim templateList As Global.System.Web.UI.WebControls.DropDownList
        Dim equipmentsDiv As Global.System.Web.UI.HtmlControls.HtmlGenericControl
        Dim parser As Global.System.Web.UI.IParserAccessor = ctrl
        ' Static resource markup sits before each section. The sections are added in order:
        ' surgeons, anesthesiologists, DivRepeater, Div3, other staffs, then the template list and
        ' equipment.
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(38469, 316, True))
        surgeonsDiv = Me.__BuildControldivSurgeons()
        parser.AddParsedSubObject(surgeonsDiv)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(38785, 365, True))
        anesthesiologistsDiv = Me.__BuildControldivAnesthesiologists()
        parser.AddParsedSubObject(anesthesiologistsDiv)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(39150, 360, True))
        repeaterDiv = Me.__BuildControlDivRepeater()
        parser.AddParsedSubObject(repeaterDiv)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(39510, 366, True))
        div3 = Me.__BuildControlDiv3()
        parser.AddParsedSubObject(div3)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(39876, 360, True))
        otherStaffsDiv = Me.__BuildControldivRptOtherStaffs()
        parser.AddParsedSubObject(otherStaffsDiv)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(40236, 319, True))
        ' The drop-down sits inside a heading, which the next literal closes with </h1>.
        templateList = Me.__BuildControlddlTemplate()
        parser.AddParsedSubObject(templateList)
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                                    </h1>" & vbCrLf & "                                    "))
        equipmentsDiv = Me.__BuildControldivRptrEquipments()
        parser.AddParsedSubObject(equipmentsDiv)
        ' divDoctorDetails renders its own outer div tags, so this </div> closes an inner div
        ' opened in the earlier static markup.
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                                </div>" & vbCrLf & "                            "))
        Return ctrl
    End Function

    ''' <summary>
    ''' Builds tabs_container, stored in that field, at full width and height with border-box
    ''' sizing. It holds the surgery details, surgery confirmation, doct-confirm and doctor details
    ''' sections in that order, after a large block of static resource markup.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControltabs_container() As Global.System.Web.UI.HtmlControls.HtmlGenericControl
        Dim ctrl As Global.System.Web.UI.HtmlControls.HtmlGenericControl = New Global.System.Web.UI.HtmlControls.HtmlGenericControl("div")
        tabs_container = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "tabs_container"
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("style", "width: 100%; height: 100%; box-sizing: border-box;")
        Dim surgeryDetailsDiv, surgeryConfirmationDiv, doctConfirmDiv, doctorDetailsDiv As Global.System.Web.UI.HtmlControls.HtmlGenericControl
        Dim parser As Global.System.Web.UI.IParserAccessor = ctrl
        ' The leading resource markup opens elements that this method's final literal closes, so
        ' it must change together with that literal.
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(40555, 1138, True))
        surgeryDetailsDiv = Me.__BuildControldivSurgeryDetails()
        parser.AddParsedSubObject(surgeryDetailsDiv)
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                            "))
        surgeryConfirmationDiv = Me.__BuildControldivSurgeryConfirmation()
        parser.AddParsedSubObject(surgeryConfirmationDiv)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(41693, 315, True))
        doctConfirmDiv = Me.__BuildControldivDoctConfirm()
        parser.AddParsedSubObject(doctConfirmDiv)
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                            "))
        ' divDoctorDetails is built last and starts hidden, so only the earlier sections can show
        ' until page code reveals it.
        doctorDetailsDiv = Me.__BuildControldivDoctorDetails()
        parser.AddParsedSubObject(doctorDetailsDiv)
        ' The two </div> tags close divs opened in the static markup. The outer tabs_container div
        ' is rendered by the control itself.
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                        </div>" & vbCrLf & "                    </div>" & vbCrLf & "                "))
        Return ctrl
    End Function
End Class
End Namespace
