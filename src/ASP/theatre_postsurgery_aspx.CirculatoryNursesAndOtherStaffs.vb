' Builds the server controls for two staff lists on a post-surgery theatre page: a scrolling
' Repeater of circulatory nurses, and a second set of templates for other staff. In each list the
' header template holds the entry controls (text boxes, hidden inputs for selected codes, an Add
' image button), and the item template renders one table row per bound record. Each row has hidden
' inputs for its key and its Removed and Saved flags, plus a name label and, for nurses, a Delete
' button. The small builder functions each create and configure one control, and the template subs
' place them between literal markup through IParserAccessor.AddParsedSubObject, in render order.
' Row values arrive only during data binding, when each DataBinding handler copies one named
' column of the current RepeaterItem's DataItem. Button clicks bubble up as the Repeater's
' ItemCommand, carrying their CommandName and CommandArgument.
Namespace ASP
Partial Class theatre_postsurgery_aspx
    Inherits Theatre_PostSurgery

#Region "Designer Code"

    '''<summary>
    '''__BuildControl__control110 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control110() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        ' Each call creates a new instance, so every template instantiation gets its own control
        ' rather than sharing one between items.
        Dim ctrl As Global.System.Web.UI.HtmlControls.HtmlInputHidden

        ctrl = New Global.System.Web.UI.HtmlControls.HtmlInputHidden

        ' Pointing TemplateControl at the page makes relative paths and resource lookups resolve
        ' against this page, not against the container the control ends up in.
        ctrl.TemplateControl = Me
        ctrl.Attributes("type") = "hidden"
        ' The ID only has to be unique within the enclosing naming container. Server code reaches
        ' the control through FindControl on that container, and the rendered client id carries
        ' the container's prefix.
        ctrl.ID = "hdnCirNurseSlNo"
        Return ctrl
    End Function

    '''<summary>
    '''__BuildControl__control111 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control111() As Global.System.Web.UI.WebControls.ImageButton
        Dim ctrl As Global.System.Web.UI.WebControls.ImageButton

        ' Applies to every builder here: the control is fully configured before it is returned,
        ' and only then does the template add it to its parent.
        ctrl = New Global.System.Web.UI.WebControls.ImageButton

        ctrl.TemplateControl = Me
        ' The skin is applied before the explicit assignments below, so any value set afterwards
        ' overrides the skin's value. Moving this call to the end would let the skin win.
        ctrl.ApplyStyleSheetSkin(Me)
        ' The relative path is resolved against this page's folder through the TemplateControl set
        ' above, not against the request URL of a nested control.
        ctrl.ImageUrl = "../Img/add.png"
        ctrl.Attributes("Class") = "AddButton"
        ctrl.ID = "imgCirNurse"
        ' An ImageButton inside a Repeater raises its click as the Repeater's ItemCommand. The
        ' CommandName "AddCirNurse" is what a handler compares to tell this button apart from the
        ' rows' "DeleteCirNr" buttons. Because this button sits in the header template, the
        ' event's item is the header item, which has no DataItem.
        ctrl.CommandName = "AddCirNurse"
        ctrl.ToolTip = "Add"
        Return ctrl
    End Function

    '''<summary>
    '''__BuildControl__control108 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Sub __BuildControl__control108(ByVal __ctrl As Global.System.Web.UI.Control)
        ' Header template of the nurse Repeater. The Repeater calls it once, passing in the header
        ' RepeaterItem as __ctrl. Children render in the order they are added here, so reordering
        ' these calls reorders the HTML.
        Dim __parser As Global.System.Web.UI.IParserAccessor = __ctrl

        ' The leading static markup of the header is taken from the page's embedded resource block
        ' rather than from an inline string.
        __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(36523, 559, True))

        Dim ctrl2 As Global.System.Web.UI.WebControls.TextBox
        ' The entry TextBox built by __BuildControl__control109 is placed before the hidden input
        ' and the Add button.
        ctrl2 = Me.__BuildControl__control109

        __parser.AddParsedSubObject(ctrl2)

        ' Whitespace literals only preserve the markup's layout in the rendered HTML and do not
        ' affect behaviour.
        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & _
                    "                                                            "))

        Dim ctrl3 As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        ' This header-level hidden input has no DataBinding handler, so binding the Repeater never
        ' changes it. It holds whatever the browser posts back or page code assigns.
        ctrl3 = Me.__BuildControl__control110

        __parser.AddParsedSubObject(ctrl3)

        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & _
                    "                                                            "))

        Dim ctrl4 As Global.System.Web.UI.WebControls.ImageButton
        ctrl4 = Me.__BuildControl__control111

        __parser.AddParsedSubObject(ctrl4)

        ' The closing literal ends the cell and row begun by the header's leading markup, so the
        ' header contributes one complete table row.
        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & _
                    "                                                        </td>" & vbCrLf & _
                    "                                                    </tr>" & vbCrLf & _
                    "                                            "))

    End Sub

    '''<summary>
    '''__BuildControl__control113 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control113() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As Global.System.Web.UI.HtmlControls.HtmlInputHidden

        ctrl = New Global.System.Web.UI.HtmlControls.HtmlInputHidden

        ctrl.TemplateControl = Me
        ctrl.ID = "hdnCirNr_SlNo"
        ctrl.Attributes("type") = "hidden"
        ' Hooking DataBinding means Value is filled only when DataBind reaches this item. On a
        ' postback without rebinding, the value comes from view state and the posted form instead.
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control113
        Return ctrl
    End Function

    ''' <summary>
    ''' DataBinding handler for the row's hidden serial-number input: it copies the nr_slno column
    ''' of the row being bound.
    ''' </summary>
    Public Sub __DataBinding__control113(ByVal sender As Object, ByVal e As Global.System.EventArgs)
        Dim Container As Global.System.Web.UI.WebControls.RepeaterItem
        Dim target As Global.System.Web.UI.HtmlControls.HtmlInputHidden

        target = CType(sender, Global.System.Web.UI.HtmlControls.HtmlInputHidden)
        ' BindingContainer is the RepeaterItem the item template was instantiated in. The cast
        ' throws if the control is ever placed outside a Repeater item.
        Container = CType(target.BindingContainer, Global.System.Web.UI.WebControls.RepeaterItem)

        ' DataItem is typed Object, so the ("nr_slno") lookup is a late-bound default-indexer call
        ' resolved at run time, and a missing column fails only during binding. Convert.ToString
        ' turns Nothing or DBNull into an empty string, so a null serial renders as value="". A
        ' serial of 12 renders as "12".
        target.Value = Global.System.Convert.ToString(Container.DataItem("nr_slno"), Global.System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    '''<summary>
    '''__BuildControl__control114 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control114() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As Global.System.Web.UI.HtmlControls.HtmlInputHidden

        ctrl = New Global.System.Web.UI.HtmlControls.HtmlInputHidden

        ctrl.TemplateControl = Me
        ctrl.Attributes("type") = "hidden"
        ' Each nurse row gets its own hidden Removed flag, so the flag posts back with the form
        ' alongside that row's other fields.
        ctrl.ID = "hidCirNrRemoved"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control114
        Return ctrl
    End Function

    Public Sub __DataBinding__control114(ByVal sender As Object, ByVal e As Global.System.EventArgs)
        Dim Container As Global.System.Web.UI.WebControls.RepeaterItem
        Dim target As Global.System.Web.UI.HtmlControls.HtmlInputHidden

        target = CType(sender, Global.System.Web.UI.HtmlControls.HtmlInputHidden)
        Container = CType(target.BindingContainer, Global.System.Web.UI.WebControls.RepeaterItem)

        ' Copies the row's Removed column; nulls become an empty string, as for the serial number.
        target.Value = Global.System.Convert.ToString(Container.DataItem("Removed"), Global.System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    '''<summary>
    '''__BuildControl__control115 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control115() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As Global.System.Web.UI.HtmlControls.HtmlInputHidden

        ctrl = New Global.System.Web.UI.HtmlControls.HtmlInputHidden

        ctrl.TemplateControl = Me
        ctrl.Attributes("type") = "hidden"
        ctrl.ID = "hidCirNrSaved"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control115
        Return ctrl
    End Function

    Public Sub __DataBinding__control115(ByVal sender As Object, ByVal e As Global.System.EventArgs)
        Dim Container As Global.System.Web.UI.WebControls.RepeaterItem
        Dim target As Global.System.Web.UI.HtmlControls.HtmlInputHidden

        target = CType(sender, Global.System.Web.UI.HtmlControls.HtmlInputHidden)
        Container = CType(target.BindingContainer, Global.System.Web.UI.WebControls.RepeaterItem)

        ' Copies the row's Saved column. The nurse rows and the other-staff rows both read columns
        ' named Removed and Saved, so both data sources must supply them.
        target.Value = Global.System.Convert.ToString(Container.DataItem("Saved"), Global.System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    '''<summary>
    '''__BuildControl__control116 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control116() As Global.System.Web.UI.WebControls.Label
        Dim ctrl As Global.System.Web.UI.WebControls.Label

        ctrl = New Global.System.Web.UI.WebControls.Label

        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lblCirNurseName"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control116
        Return ctrl
    End Function

    ''' <summary>
    ''' Fills the visible name of the nurse row.
    ''' </summary>
    Public Sub __DataBinding__control116(ByVal sender As Object, ByVal e As Global.System.EventArgs)
        Dim Container As Global.System.Web.UI.WebControls.RepeaterItem
        Dim target As Global.System.Web.UI.WebControls.Label

        target = CType(sender, Global.System.Web.UI.WebControls.Label)
        Container = CType(target.BindingContainer, Global.System.Web.UI.WebControls.RepeaterItem)

        ' The label's Text comes from the nr_name column. A null name leaves the label empty
        ' instead of throwing.
        target.Text = Global.System.Convert.ToString(Container.DataItem("nr_name"), Global.System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    '''<summary>
    '''__BuildControl__control117 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control117() As Global.System.Web.UI.WebControls.HiddenField
        Dim ctrl As Global.System.Web.UI.WebControls.HiddenField

        ' Unlike the HtmlInputHidden fields above, HiddenField is a WebControl that always renders
        ' as a hidden input, so it needs no type attribute.
        ctrl = New Global.System.Web.UI.WebControls.HiddenField

        ctrl.TemplateControl = Me
        ctrl.ID = "hdnCirNrPriority"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control117
        Return ctrl
    End Function

    Public Sub __DataBinding__control117(ByVal sender As Object, ByVal e As Global.System.EventArgs)
        Dim Container As Global.System.Web.UI.WebControls.RepeaterItem
        Dim target As Global.System.Web.UI.WebControls.HiddenField

        target = CType(sender, Global.System.Web.UI.WebControls.HiddenField)
        Container = CType(target.BindingContainer, Global.System.Web.UI.WebControls.RepeaterItem)

        ' Formatting uses the current culture. A whole-number Priority such as 3 renders as "3",
        ' but a decimal such as 2.5 renders as "2,5" under a culture that uses comma decimals.
        ' Code reading this value back must parse it with the same culture.
        target.Value = Global.System.Convert.ToString(Container.DataItem("Priority"), Global.System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    '''<summary>
    '''__BuildControl__control118 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control118() As Global.System.Web.UI.WebControls.ImageButton
        Dim ctrl As Global.System.Web.UI.WebControls.ImageButton

        ctrl = New Global.System.Web.UI.WebControls.ImageButton

        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ' This Delete button appears once per nurse row, unlike the single Add button in the
        ' header.
        ctrl.ImageUrl = "../Img/cross_close.png"
        ctrl.Attributes("Class") = "NewButton"
        ctrl.ID = "imgCloseCirNr"
        ' "DeleteCirNr" is the command name an ItemCommand handler matches to recognise a delete
        ' click from any row.
        ctrl.CommandName = "DeleteCirNr"
        ctrl.ToolTip = "Delete"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control118
        Return ctrl
    End Function

    ''' <summary>
    ''' Binds the row key onto the Delete button so the click carries it.
    ''' </summary>
    Public Sub __DataBinding__control118(ByVal sender As Object, ByVal e As Global.System.EventArgs)
        Dim Container As Global.System.Web.UI.WebControls.RepeaterItem
        Dim target As Global.System.Web.UI.WebControls.ImageButton

        target = CType(sender, Global.System.Web.UI.WebControls.ImageButton)
        Container = CType(target.BindingContainer, Global.System.Web.UI.WebControls.RepeaterItem)

        ' A row whose nr_slno is 42 gets CommandArgument "42", so an ItemCommand handler learns
        ' which record to delete from the event arguments alone, without searching the row's
        ' controls. CommandArgument is kept in view state, so it survives postbacks without
        ' rebinding.
        target.CommandArgument = Global.System.Convert.ToString(Container.DataItem("nr_slno"), Global.System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    '''<summary>
    '''__BuildControl__control112 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Sub __BuildControl__control112(ByVal __ctrl As Global.System.Web.UI.Control)
        ' Item template of the nurse Repeater. It runs once per data row when binding, and once
        ' per saved row when the Repeater rebuilds its items from view state on postback; in that
        ' second case the DataBinding handlers do not run. Control IDs repeat across rows but stay
        ' unique inside each RepeaterItem.
        Dim __parser As Global.System.Web.UI.IParserAccessor = __ctrl

        ' Each row has two cells: a 30%-wide cell holding the hidden fields and the name label,
        ' and a right-aligned 10%-wide cell holding the Delete button.
        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & _
                    "                                                <tr>" & vbCrLf & _
                    "                                                    <td style=""width: 30%"">" & vbCrLf & _
                    "                                                        "))

        Dim ctrl5 As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        ctrl5 = Me.__BuildControl__control113

        __parser.AddParsedSubObject(ctrl5)

        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & _
                    "                                                        "))

        Dim ctrl6 As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        ctrl6 = Me.__BuildControl__control114

        __parser.AddParsedSubObject(ctrl6)

        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & _
                    "                                                        "))

        Dim ctrl7 As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        ctrl7 = Me.__BuildControl__control115

        __parser.AddParsedSubObject(ctrl7)

        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & _
                    "                                                        "))

        Dim ctrl8 As Global.System.Web.UI.WebControls.Label
        ctrl8 = Me.__BuildControl__control116

        __parser.AddParsedSubObject(ctrl8)

        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & _
                    "                                                        "))

        Dim ctrl9 As Global.System.Web.UI.WebControls.HiddenField
        ctrl9 = Me.__BuildControl__control117

        __parser.AddParsedSubObject(ctrl9)

        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & _
                    "                                                    </td>" & vbCrLf & _
                    "                                                    <td style=""width: 10%; text-align: right"">" & vbCrLf & _
                    "                                                        "))

        Dim ctrl10 As Global.System.Web.UI.WebControls.ImageButton
        ctrl10 = Me.__BuildControl__control118

        __parser.AddParsedSubObject(ctrl10)

        ' Closing the cell and the row here keeps each data item exactly one table row.
        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & _
                    "                                                    </td>" & vbCrLf & _
                    "                                                </tr>" & vbCrLf & _
                    "                                            "))

    End Sub

    '''<summary>
    '''__BuildControl__control119 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Sub __BuildControl__control119(ByVal __ctrl As Global.System.Web.UI.Control)
        ' Footer template, called once after all item rows. Its only content closes the table, so
        ' the header's markup and every item row must stay within that one table; a change to one
        ' template's tags has to be matched in the others.
        Dim __parser As Global.System.Web.UI.IParserAccessor = __ctrl

        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & _
                    "                                                </table>" & vbCrLf & _
                    "                                            "))

    End Sub

    '''<summary>
    '''__BuildControlrptCirculatoryNurses control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControlrptCirculatoryNurses() As Global.System.Web.UI.WebControls.Repeater
        Dim ctrl As Global.System.Web.UI.WebControls.Repeater

        ctrl = New Global.System.Web.UI.WebControls.Repeater

        ' The page field is assigned before the templates are set, so rptCirculatoryNurses is
        ' reachable from page code as soon as the control tree is built. The templates are
        ' instantiated later, when the Repeater creates its items.
        Me.rptCirculatoryNurses = ctrl

        ' CompiledTemplateBuilder wraps each sub so the Repeater can invoke it through
        ' ITemplate.InstantiateIn: header and footer once each, and the item template once per
        ' row. No alternating or separator template is set, so every row uses the same item
        ' template.
        ctrl.HeaderTemplate = New Global.System.Web.UI.CompiledTemplateBuilder(AddressOf Me.__BuildControl__control108)
        ctrl.ItemTemplate = New Global.System.Web.UI.CompiledTemplateBuilder(AddressOf Me.__BuildControl__control112)
        ctrl.FooterTemplate = New Global.System.Web.UI.CompiledTemplateBuilder(AddressOf Me.__BuildControl__control119)
        ctrl.ID = "rptCirculatoryNurses"
        Return ctrl
    End Function

    '''<summary>
    '''Div3 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControlDiv3() As Global.System.Web.UI.HtmlControls.HtmlGenericControl
        Dim ctrl As Global.System.Web.UI.HtmlControls.HtmlGenericControl

        ' Creates the div that scrolls the nurse list and registers it as the page's Div3 field.
        ctrl = New Global.System.Web.UI.HtmlControls.HtmlGenericControl("div")

        Me.Div3 = ctrl

        ctrl.ID = "Div3"
        ' max-height 170px with overflow-y: scroll caps the list's height, so a long list scrolls
        ' inside the div instead of stretching the page. The scrollbar track is shown even when
        ' the list is short.
        ctrl.Attributes("style") = "width: 100%; overflow-y: scroll; max-height: 170px"
        Dim __parser As Global.System.Web.UI.IParserAccessor = ctrl

        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & _
                    "                                        "))

        Dim ctrl11 As Global.System.Web.UI.WebControls.Repeater
        ' Building the div also builds the nurse Repeater, so the Repeater is a child of Div3
        ' rather than of the page. Code that walks the control tree must look inside the div.
        ctrl11 = Me.__BuildControlrptCirculatoryNurses

        __parser.AddParsedSubObject(ctrl11)

        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & _
                    "                                    "))

        Return ctrl
    End Function

    '''<summary>
    '''__BuildControl__control121 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control121() As Global.System.Web.UI.WebControls.TextBox
        Dim ctrl As Global.System.Web.UI.WebControls.TextBox

        ctrl = New Global.System.Web.UI.WebControls.TextBox

        ' The other-staff entry controls follow the same pattern: the page is set as
        ' TemplateControl and the skin is applied before the explicit attributes.
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "txtOtherStaffs"
        ' Values set through Attributes are rendered verbatim on the input tag, so the class,
        ' inline width and placeholder reach the browser as plain HTML attributes.
        ctrl.Attributes("class") = "clsDictList"
        ' The 47% width here and the 20% width of the designation box share one line with the
        ' checkbox, hidden inputs and Add button.
        ctrl.Attributes("Style") = "width: 47%;"
        ' The placeholder is only a visual hint shown while the box is empty; it is never
        ' submitted as the box's value.
        ctrl.Attributes("placeholder") = "Other Staffs"
        Return ctrl
    End Function

    '''<summary>
    '''__BuildControl__control122 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control122() As Global.System.Web.UI.WebControls.TextBox
        Dim ctrl As Global.System.Web.UI.WebControls.TextBox

        ctrl = New Global.System.Web.UI.WebControls.TextBox

        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "txtdesig"
        ctrl.Attributes("class") = "clsDictList"
        ctrl.Attributes("Style") = "width: 20%;"
        ' The hint text "Designation" labels this box in place of a separate label element.
        ctrl.Attributes("placeholder") = "Designation"
        Return ctrl
    End Function

    '''<summary>
    '''__BuildControl__control123 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control123() As Global.System.Web.UI.HtmlControls.HtmlInputCheckBox
        Dim ctrl As Global.System.Web.UI.HtmlControls.HtmlInputCheckBox

        ctrl = New Global.System.Web.UI.HtmlControls.HtmlInputCheckBox

        ctrl.TemplateControl = Me
        ' On postback Checked is read from the posted form; an unchecked box posts nothing, so
        ' Checked comes back false.
        ctrl.Attributes("type") = "checkbox"
        ctrl.ID = "chkEmpMast"
        ctrl.Attributes("style") = "top: -4px;"
        Return ctrl
    End Function

    '''<summary>
    '''__BuildControl__control124 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control124() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As Global.System.Web.UI.HtmlControls.HtmlInputHidden

        ctrl = New Global.System.Web.UI.HtmlControls.HtmlInputHidden

        ctrl.TemplateControl = Me
        ctrl.Attributes("type") = "hidden"
        ' Like the other header inputs, these three hidden fields have no DataBinding handler, so
        ' binding never touches them. They keep what the browser posts or what page code sets.
        ctrl.ID = "hdnOtherStaffsSlNo"
        Return ctrl
    End Function

    '''<summary>
    '''__BuildControl__control125 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control125() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As Global.System.Web.UI.HtmlControls.HtmlInputHidden

        ctrl = New Global.System.Web.UI.HtmlControls.HtmlInputHidden

        ctrl.TemplateControl = Me
        ctrl.Attributes("type") = "hidden"
        ctrl.ID = "hdndesgcode"
        Return ctrl
    End Function

    '''<summary>
    '''__BuildControl__control126 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control126() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As Global.System.Web.UI.HtmlControls.HtmlInputHidden

        ctrl = New Global.System.Web.UI.HtmlControls.HtmlInputHidden

        ctrl.TemplateControl = Me
        ctrl.Attributes("type") = "hidden"
        ctrl.ID = "hdnalias"
        Return ctrl
    End Function

    '''<summary>
    '''__BuildControl__control127 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control127() As Global.System.Web.UI.WebControls.ImageButton
        Dim ctrl As Global.System.Web.UI.WebControls.ImageButton

        ctrl = New Global.System.Web.UI.WebControls.ImageButton

        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ImageUrl = "../Img/add.png"
        ctrl.Attributes("Class") = "AddButton"
        ctrl.ID = "imgOtherStaffs"
        ' "AddOtherStaffs" separates this Add button's ItemCommand from the nurse list's
        ' "AddCirNurse".
        ctrl.CommandName = "AddOtherStaffs"
        ctrl.ToolTip = "Add"
        Return ctrl
    End Function

    '''<summary>
    '''__BuildControl__control120 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Sub __BuildControl__control120(ByVal __ctrl As Global.System.Web.UI.Control)
        ' Header template for the other-staff list. Like the nurse header, it receives the header
        ' item as __ctrl and adds children in render order: two text boxes, the checkbox, three
        ' hidden inputs, then the Add button.
        Dim __parser As Global.System.Web.UI.IParserAccessor = __ctrl

        ' The leading static markup comes from the page's embedded resource block.
        __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(37082, 553, True))

        Dim ctrl12 As Global.System.Web.UI.WebControls.TextBox
        ctrl12 = Me.__BuildControl__control121

        __parser.AddParsedSubObject(ctrl12)

        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & _
                    "                                                            "))

        Dim ctrl13 As Global.System.Web.UI.WebControls.TextBox
        ctrl13 = Me.__BuildControl__control122

        __parser.AddParsedSubObject(ctrl13)

        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & _
                    "                                                            "))

        Dim ctrl14 As Global.System.Web.UI.HtmlControls.HtmlInputCheckBox
        ctrl14 = Me.__BuildControl__control123

        __parser.AddParsedSubObject(ctrl14)

        ' The static markup between the checkbox and the hidden inputs also comes from the
        ' resource block, not from an inline literal.
        __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(37635, 282, True))

        Dim ctrl15 As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        ctrl15 = Me.__BuildControl__control124

        __parser.AddParsedSubObject(ctrl15)

        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & _
                    "                                                            "))

        Dim ctrl16 As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        ctrl16 = Me.__BuildControl__control125

        __parser.AddParsedSubObject(ctrl16)

        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & _
                    "                                                            "))

        Dim ctrl17 As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        ctrl17 = Me.__BuildControl__control126

        __parser.AddParsedSubObject(ctrl17)

        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & _
                    "                                                            "))

        Dim ctrl18 As Global.System.Web.UI.WebControls.ImageButton
        ctrl18 = Me.__BuildControl__control127

        __parser.AddParsedSubObject(ctrl18)

        ' The closing literal ends the header row, matching the nurse header.
        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & _
                    "                                                        </td>" & vbCrLf & _
                    "                                                    </tr>" & vbCrLf & _
                    "                                            "))

    End Sub

    '''<summary>
    '''__BuildControl__control129 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control129() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As Global.System.Web.UI.HtmlControls.HtmlInputHidden

        ctrl = New Global.System.Web.UI.HtmlControls.HtmlInputHidden

        ctrl.TemplateControl = Me
        ctrl.ID = "hdnOtherStaffs_SlNo"
        ctrl.Attributes("type") = "hidden"
        ' From here on the controls belong to the other-staff rows. Each one binds a different
        ' column, so the list's data source must provide US_CODE, USERNAME, DS_CODE and DESIG,
        ' plus the shared Removed and Saved columns.
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control129
        Return ctrl
    End Function

    Public Sub __DataBinding__control129(ByVal sender As Object, ByVal e As Global.System.EventArgs)
        Dim Container As Global.System.Web.UI.WebControls.RepeaterItem
        Dim target As Global.System.Web.UI.HtmlControls.HtmlInputHidden

        target = CType(sender, Global.System.Web.UI.HtmlControls.HtmlInputHidden)
        Container = CType(target.BindingContainer, Global.System.Web.UI.WebControls.RepeaterItem)

        ' The row's key comes from US_CODE, with the same late-bound lookup and null-to-empty rule
        ' as the nurse rows.
        target.Value = Global.System.Convert.ToString(Container.DataItem("US_CODE"), Global.System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    '''<summary>
    '''__BuildControl__control130 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control130() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As Global.System.Web.UI.HtmlControls.HtmlInputHidden

        ctrl = New Global.System.Web.UI.HtmlControls.HtmlInputHidden

        ctrl.TemplateControl = Me
        ctrl.Attributes("type") = "hidden"
        ctrl.ID = "hidOtherRemoved"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control130
        Return ctrl
    End Function

    Public Sub __DataBinding__control130(ByVal sender As Object, ByVal e As Global.System.EventArgs)
        Dim Container As Global.System.Web.UI.WebControls.RepeaterItem
        Dim target As Global.System.Web.UI.HtmlControls.HtmlInputHidden

        target = CType(sender, Global.System.Web.UI.HtmlControls.HtmlInputHidden)
        Container = CType(target.BindingContainer, Global.System.Web.UI.WebControls.RepeaterItem)

        ' Same Removed flag as the nurse rows, kept per other-staff row.
        target.Value = Global.System.Convert.ToString(Container.DataItem("Removed"), Global.System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    '''<summary>
    '''__BuildControl__control131 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control131() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As Global.System.Web.UI.HtmlControls.HtmlInputHidden

        ctrl = New Global.System.Web.UI.HtmlControls.HtmlInputHidden

        ctrl.TemplateControl = Me
        ctrl.Attributes("type") = "hidden"
        ctrl.ID = "hidOtherSaved"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control131
        Return ctrl
    End Function

    Public Sub __DataBinding__control131(ByVal sender As Object, ByVal e As Global.System.EventArgs)
        Dim Container As Global.System.Web.UI.WebControls.RepeaterItem
        Dim target As Global.System.Web.UI.HtmlControls.HtmlInputHidden

        target = CType(sender, Global.System.Web.UI.HtmlControls.HtmlInputHidden)
        Container = CType(target.BindingContainer, Global.System.Web.UI.WebControls.RepeaterItem)

        ' Same Saved flag as the nurse rows.
        target.Value = Global.System.Convert.ToString(Container.DataItem("Saved"), Global.System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    '''<summary>
    '''__BuildControl__control132 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control132() As Global.System.Web.UI.WebControls.Label
        Dim ctrl As Global.System.Web.UI.WebControls.Label

        ctrl = New Global.System.Web.UI.WebControls.Label

        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lblOtherStaffs"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control132
        Return ctrl
    End Function

    Public Sub __DataBinding__control132(ByVal sender As Object, ByVal e As Global.System.EventArgs)
        Dim Container As Global.System.Web.UI.WebControls.RepeaterItem
        Dim target As Global.System.Web.UI.WebControls.Label

        target = CType(sender, Global.System.Web.UI.WebControls.Label)
        Container = CType(target.BindingContainer, Global.System.Web.UI.WebControls.RepeaterItem)

        ' The displayed name comes from the USERNAME column.
        target.Text = Global.System.Convert.ToString(Container.DataItem("USERNAME"), Global.System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    '''<summary>
    '''__BuildControl__control133 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control133() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As Global.System.Web.UI.HtmlControls.HtmlInputHidden

        ctrl = New Global.System.Web.UI.HtmlControls.HtmlInputHidden

        ctrl.TemplateControl = Me
        ctrl.ID = "hdndesig_slno"
        ctrl.Attributes("type") = "hidden"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control133
        Return ctrl
    End Function

    Public Sub __DataBinding__control133(ByVal sender As Object, ByVal e As Global.System.EventArgs)
        Dim Container As Global.System.Web.UI.WebControls.RepeaterItem
        Dim target As Global.System.Web.UI.HtmlControls.HtmlInputHidden

        target = CType(sender, Global.System.Web.UI.HtmlControls.HtmlInputHidden)
        Container = CType(target.BindingContainer, Global.System.Web.UI.WebControls.RepeaterItem)

        ' The designation code is copied from DS_CODE into the row so it posts back with the form.
        target.Value = Global.System.Convert.ToString(Container.DataItem("DS_CODE"), Global.System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    '''<summary>
    '''__BuildControl__control134 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control134() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As Global.System.Web.UI.HtmlControls.HtmlInputHidden

        ctrl = New Global.System.Web.UI.HtmlControls.HtmlInputHidden

        ctrl.TemplateControl = Me
        ctrl.ID = "hdndsname"
        ctrl.Attributes("type") = "hidden"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control134
        Return ctrl
    End Function

    Public Sub __DataBinding__control134(ByVal sender As Object, ByVal e As Global.System.EventArgs)
        Dim Container As Global.System.Web.UI.WebControls.RepeaterItem
        Dim target As Global.System.Web.UI.HtmlControls.HtmlInputHidden

        target = CType(sender, Global.System.Web.UI.HtmlControls.HtmlInputHidden)
        Container = CType(target.BindingContainer, Global.System.Web.UI.WebControls.RepeaterItem)

        ' Holds the designation text from DESIG next to its code, so both reach the server without
        ' another lookup.
        target.Value = Global.System.Convert.ToString(Container.DataItem("DESIG"), Global.System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    '''<summary>
    '''__BuildControl__control135 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control135() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As Global.System.Web.UI.HtmlControls.HtmlInputHidden

        ctrl = New Global.System.Web.UI.HtmlControls.HtmlInputHidden

        ctrl.TemplateControl = Me
        ctrl.ID = "hdnaliasname"
        ctrl.Attributes("type") = "hidden"
        ' Value is filled by __DataBinding__control135 each time the row is bound, just like the
        ' other row inputs.
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control135
        Return ctrl
    End Function

#End Region

End Class
End Namespace
