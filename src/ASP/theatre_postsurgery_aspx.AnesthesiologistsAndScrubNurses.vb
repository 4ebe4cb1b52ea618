Option Explicit On

Namespace ASP
Partial Public Class theatre_postsurgery_aspx
    Inherits Global.Theatre_PostSurgery

    '''<summary>
    '''__BuildControl__control85 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control85() As System.Web.UI.HtmlControls.HtmlInputHidden
        ' Builds the hidden input that carries one row's "Saved" value. The input sits inside a
        ' repeater item, and the item is its naming container, so each row renders a distinct
        ' client name. Code has to reach it through that item's FindControl, because no page field
        ' refers to it.
        Dim ctrl As System.Web.UI.HtmlControls.HtmlInputHidden
        ctrl = New System.Web.UI.HtmlControls.HtmlInputHidden
        ' Setting TemplateControl ties the control to this page, so relative paths and resources
        ' resolve against the page's own location.
        ctrl.TemplateControl = Me

        ctrl.Attributes.Add("type", "hidden")

        ctrl.ID = "hidAnsSaved"

        ' The handler runs when the repeater binds its items, not at build time, so until then the
        ' value stays empty.
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control85

        Return ctrl
    End Function

    ''' <summary>
    ''' Fills the hidden input from the current row. Target.BindingContainer is the RepeaterItem the
    ''' template was instantiated into, and DataItem is that row's source object. The late-bound
    ''' DataItem("Saved") lookup needs a source indexable by column name, such as a DataRowView, and
    ''' a missing column fails at run time.
    ''' </summary>
    Public Sub __DataBinding__control85(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Target As System.Web.UI.HtmlControls.HtmlInputHidden
        Target = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)

        Dim Container As System.Web.UI.WebControls.RepeaterItem
        ' CType throws InvalidCastException if this control is ever placed outside a Repeater item
        ' template, since its binding container would then be of another type.
        Container = CType(Target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)

        ' Convert.ToString with a culture returns an empty string for Nothing or DBNull, so a row
        ' with no saved value renders an empty input rather than failing. Numbers are formatted in
        ' the current culture, so for example 1 becomes "1".
        Target.Value = Convert.ToString(Container.DataItem("Saved"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    '''<summary>
    '''__BuildControl__control86 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control86() As System.Web.UI.WebControls.Label
        ' Builds the label that shows the anaesthesiologist's name for one row.
        Dim ctrl As System.Web.UI.WebControls.Label
        ctrl = New System.Web.UI.WebControls.Label
        ctrl.TemplateControl = Me
        ' The stylesheet skin is applied before the ID and other properties are set, so the values
        ' set afterwards in this method take precedence over the theme's defaults.
        ctrl.ApplyStyleSheetSkin(Me)

        ctrl.ID = "lblAnsName"

        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control86

        Return ctrl
    End Function

    ''' <summary>
    ''' Same binding pattern as the hidden input above, writing into Text instead of Value.
    ''' </summary>
    Public Sub __DataBinding__control86(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Target As System.Web.UI.WebControls.Label
        Target = CType(sender, System.Web.UI.WebControls.Label)

        Dim Container As System.Web.UI.WebControls.RepeaterItem
        Container = CType(Target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)

        ' A null or DBNull DOC_NAME shows as an empty label rather than raising an error.
        Target.Text = Convert.ToString(Container.DataItem("DOC_NAME"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    '''<summary>
    '''__BuildControl__control87 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control87() As System.Web.UI.WebControls.Label
        ' Builds the speciality label for the row, bound from the SPECIALITY column in the same
        ' way as the name label.
        Dim ctrl As System.Web.UI.WebControls.Label
        ctrl = New System.Web.UI.WebControls.Label
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)

        ctrl.ID = "lblAnsSpeciality"

        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control87

        Return ctrl
    End Function

    ''' <summary>
    ''' Reads SPECIALITY from the row the label was instantiated for, so each repeater item shows
    ''' its own row's speciality.
    ''' </summary>
    Public Sub __DataBinding__control87(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Target As System.Web.UI.WebControls.Label
        Target = CType(sender, System.Web.UI.WebControls.Label)

        Dim Container As System.Web.UI.WebControls.RepeaterItem
        Container = CType(Target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)

        Target.Text = Convert.ToString(Container.DataItem("SPECIALITY"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    '''<summary>
    '''__BuildControl__control90 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control90() As System.Web.UI.WebControls.ListItem
        ' First of the three fixed priority choices. Its Value is what binding and server code
        ' compare against, while Text is only what the user sees.
        Dim ctrl As System.Web.UI.WebControls.ListItem
        ctrl = New System.Web.UI.WebControls.ListItem

        ctrl.Text = "None"

        ctrl.Value = "NONE"

        Return ctrl
    End Function

    '''<summary>
    '''__BuildControl__control91 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control91() As System.Web.UI.WebControls.ListItem
        ' "FIRSTANAS" is the key a bound ResourcePriority must equal to select this entry.
        Dim ctrl As System.Web.UI.WebControls.ListItem
        ctrl = New System.Web.UI.WebControls.ListItem

        ctrl.Text = "First Anaesthesiologist"

        ctrl.Value = "FIRSTANAS"

        Return ctrl
    End Function

    '''<summary>
    '''__BuildControl__control92 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control92() As System.Web.UI.WebControls.ListItem
        ' "SECONDANAS" completes the set of three keys the priority list accepts.
        Dim ctrl As System.Web.UI.WebControls.ListItem
        ctrl = New System.Web.UI.WebControls.ListItem

        ctrl.Text = "Second Anaesthesiologist"

        ctrl.Value = "SECONDANAS"

        Return ctrl
    End Function

    '''<summary>
    '''__BuildControl__control89 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Sub __BuildControl__control89(ByVal __ctrl As System.Web.UI.WebControls.ListItemCollection)

        ' Adds the items in display order. Until binding sets a value the list shows the first
        ' one, "None", because nothing else is selected.
        Dim listItem1 As System.Web.UI.WebControls.ListItem
        listItem1 = __BuildControl__control90()
        __ctrl.Add(listItem1)

        Dim listItem2 As System.Web.UI.WebControls.ListItem
        listItem2 = __BuildControl__control91()
        __ctrl.Add(listItem2)

        Dim listItem3 As System.Web.UI.WebControls.ListItem
        listItem3 = __BuildControl__control92()
        __ctrl.Add(listItem3)

    End Sub

    '''<summary>
    '''__BuildControl__control88 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control88() As System.Web.UI.WebControls.DropDownList
        ' Builds the per-row priority drop-down. Its choices are fixed in this method and its
        ' selection comes from the row's data.
        Dim ctrl As System.Web.UI.WebControls.DropDownList
        ctrl = New System.Web.UI.WebControls.DropDownList
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)

        ctrl.ID = "DdlAnsPriority"

        ' The style is passed as a raw attribute, so it reaches the rendered select element
        ' exactly as written.
        ctrl.Attributes.Add("Style", "width: 100%; font-size: 11px")

        ' The three items have to exist before the DataBinding handler selects by value. Adding
        ' them here, at build time, puts them in place before any binding happens.
        __BuildControl__control89(ctrl.Items)
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control88

        Return ctrl
    End Function

    ''' <summary>
    ''' Selects the row's priority. Setting Text on a DropDownList selects the item whose Value
    ''' matches, so ResourcePriority has to match one of "NONE", "FIRSTANAS" or "SECONDANAS". For
    ''' example, "SECONDANAS" selects "Second Anaesthesiologist". Any value outside the three,
    ''' including the empty string that a null converts to, has no item to select.
    ''' </summary>
    Public Sub __DataBinding__control88(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Target As System.Web.UI.WebControls.DropDownList
        Target = CType(sender, System.Web.UI.WebControls.DropDownList)

        Dim Container As System.Web.UI.WebControls.RepeaterItem
        Container = CType(Target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)

        Target.Text = Convert.ToString(Container.DataItem("ResourcePriority"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    '''<summary>
    '''__BuildControl__control93 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control93() As System.Web.UI.WebControls.HiddenField
        ' Builds a server HiddenField bound from the Priority column. This column is separate from
        ' the drop-down's ResourcePriority, so a row posts back both its displayed choice and this
        ' stored value.
        Dim ctrl As System.Web.UI.WebControls.HiddenField
        ctrl = New System.Web.UI.WebControls.HiddenField
        ctrl.TemplateControl = Me

        ctrl.ID = "hdnAnsPriority"

        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control93

        Return ctrl
    End Function

    ''' <summary>
    ''' Follows the same row lookup as the other handlers. A null or DBNull Priority leaves the
    ''' field empty.
    ''' </summary>
    Public Sub __DataBinding__control93(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Target As System.Web.UI.WebControls.HiddenField
        Target = CType(sender, System.Web.UI.WebControls.HiddenField)

        Dim Container As System.Web.UI.WebControls.RepeaterItem
        Container = CType(Target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)

        Target.Value = Convert.ToString(Container.DataItem("Priority"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    '''<summary>
    '''__BuildControl__control94 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control94() As System.Web.UI.WebControls.ImageButton
        ' Builds the per-row delete button. Because it has a CommandName, a click posts back and
        ' bubbles up as the repeater's ItemCommand, carrying "DeleteAns" and this row's
        ' CommandArgument.
        Dim ctrl As System.Web.UI.WebControls.ImageButton
        ctrl = New System.Web.UI.WebControls.ImageButton
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)

        ' The relative image path resolves against this page's folder through the TemplateControl
        ' set above.
        ctrl.ImageUrl = "../Img/cross_close.png"

        ctrl.Attributes.Add("Class", "NewButton")

        ctrl.ID = "imgCloseAns"

        ' An ItemCommand handler tells this button apart from the other buttons of the repeater by
        ' this exact string.
        ctrl.CommandName = "DeleteAns"

        ctrl.ToolTip = "Delete"

        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control94

        Return ctrl
    End Function

    ''' <summary>
    ''' Sets CommandArgument from the row's DO_CODE, so the command identifies which
    ''' anaesthesiologist row was clicked. A null DO_CODE gives an empty argument.
    ''' </summary>
    Public Sub __DataBinding__control94(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Target As System.Web.UI.WebControls.ImageButton
        Target = CType(sender, System.Web.UI.WebControls.ImageButton)

        Dim Container As System.Web.UI.WebControls.RepeaterItem
        Container = CType(Target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)

        Target.CommandArgument = Convert.ToString(Container.DataItem("DO_CODE"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    '''<summary>
    '''__BuildControl__control82 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Sub __BuildControl__control82(ByVal __ctrl As System.Web.UI.Control)

        ' Item template body, called once for each bound row. Each AddParsedSubObject appends to
        ' the item's Controls in order, so the literals and server controls below render as one
        ' table row, in exactly this sequence.
        Dim parser As System.Web.UI.IParserAccessor = __ctrl

        ' Opens the row and its first cell. The footer supplies the closing table tag that ends
        ' the table these rows belong to.
        parser.AddParsedSubObject(New System.Web.UI.LiteralControl(Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                <tr>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                    <td style=""width: 30%"">" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                        "))

        ' The first cell holds three hidden inputs followed by the visible name label, so per-row
        ' state travels with the row without taking up space on screen.
        Dim hiddenInput1 As System.Web.UI.HtmlControls.HtmlInputHidden
        hiddenInput1 = __BuildControl__control83()
        parser.AddParsedSubObject(hiddenInput1)

        parser.AddParsedSubObject(New System.Web.UI.LiteralControl(Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                        "))

        Dim hiddenInput2 As System.Web.UI.HtmlControls.HtmlInputHidden
        hiddenInput2 = __BuildControl__control84()
        parser.AddParsedSubObject(hiddenInput2)

        parser.AddParsedSubObject(New System.Web.UI.LiteralControl(Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                        "))

        ' hidAnsSaved comes third among the hidden inputs. Its value is filled at binding time
        ' from the Saved column.
        Dim hidAnsSaved As System.Web.UI.HtmlControls.HtmlInputHidden
        hidAnsSaved = __BuildControl__control85()
        parser.AddParsedSubObject(hidAnsSaved)

        parser.AddParsedSubObject(New System.Web.UI.LiteralControl(Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                        "))

        Dim lblAnsName As System.Web.UI.WebControls.Label
        lblAnsName = __BuildControl__control86()
        parser.AddParsedSubObject(lblAnsName)

        ' The cell widths across one row are 30%, 30%, 20% and 10%, which is 90% in total.
        parser.AddParsedSubObject(New System.Web.UI.LiteralControl(Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                    </td>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                    <td style=""width: 30%"">" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                        "))

        Dim lblAnsSpeciality As System.Web.UI.WebControls.Label
        lblAnsSpeciality = __BuildControl__control87()
        parser.AddParsedSubObject(lblAnsSpeciality)

        parser.AddParsedSubObject(New System.Web.UI.LiteralControl(Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                    </td>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                    <td style=""width: 20%"">" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                        "))

        ' The priority drop-down and the hdnAnsPriority field share the third cell.
        Dim DdlAnsPriority As System.Web.UI.WebControls.DropDownList
        DdlAnsPriority = __BuildControl__control88()
        parser.AddParsedSubObject(DdlAnsPriority)

        parser.AddParsedSubObject(New System.Web.UI.LiteralControl(Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                        "))

        Dim hdnAnsPriority As System.Web.UI.WebControls.HiddenField
        hdnAnsPriority = __BuildControl__control93()
        parser.AddParsedSubObject(hdnAnsPriority)

        ' The last cell is right-aligned, which puts the delete button at the row's right edge.
        parser.AddParsedSubObject(New System.Web.UI.LiteralControl(Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                    </td>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                    <td style=""width: 10%; text-align: right"">" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                        "))

        Dim imgCloseAns As System.Web.UI.WebControls.ImageButton
        imgCloseAns = __BuildControl__control94()
        parser.AddParsedSubObject(imgCloseAns)

        ' Closes the last cell and the row. The trailing whitespace only indents the markup of the
        ' next row.
        parser.AddParsedSubObject(New System.Web.UI.LiteralControl(Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                    </td>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                </tr>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                            "))

    End Sub

    '''<summary>
    '''__BuildControl__control95 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Sub __BuildControl__control95(ByVal __ctrl As System.Web.UI.Control)

        ' Footer template, called once after all items, and it closes the table. The repeater
        ' renders its header and footer even when the data source has no rows, so the table markup
        ' is still complete in that case.
        Dim parser As System.Web.UI.IParserAccessor = __ctrl

        parser.AddParsedSubObject(New System.Web.UI.LiteralControl(Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                </table>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                            "))

    End Sub

    '''<summary>
    '''__BuildControlRptAnesthesiologists control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControlRptAnesthesiologists() As System.Web.UI.WebControls.Repeater
        ' Builds the anaesthesiologist repeater. Only the repeater itself is stored in a page
        ' field; the controls inside its templates exist once per item and are reached through
        ' each RepeaterItem.
        Dim ctrl As System.Web.UI.WebControls.Repeater
        ctrl = New System.Web.UI.WebControls.Repeater

        ' The field is assigned before the templates are attached, so page code using
        ' RptAnesthesiologists works on the same instance that is placed in the div.
        Me.RptAnesthesiologists = ctrl

        ' Each CompiledTemplateBuilder wraps a build method that the repeater calls to fill a
        ' fresh container. The header is built once, the item once per data row, and the footer
        ' once.
        ctrl.HeaderTemplate = New System.Web.UI.CompiledTemplateBuilder(AddressOf Me.__BuildControl__control77)

        ctrl.ItemTemplate = New System.Web.UI.CompiledTemplateBuilder(AddressOf Me.__BuildControl__control82)

        ctrl.FooterTemplate = New System.Web.UI.CompiledTemplateBuilder(AddressOf Me.__BuildControl__control95)

        ctrl.ID = "RptAnesthesiologists"

        Return ctrl
    End Function

    '''<summary>
    '''__BuildControldivAnesthesiologists control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControldivAnesthesiologists() As System.Web.UI.HtmlControls.HtmlGenericControl
        ' Builds the scrolling container for the anaesthesiologist table and stores it in
        ' divAnesthesiologists.
        Dim ctrl As System.Web.UI.HtmlControls.HtmlGenericControl
        ctrl = New System.Web.UI.HtmlControls.HtmlGenericControl("div")
        Me.divAnesthesiologists = ctrl

        ctrl.ID = "divAnesthesiologists"

        ' The CR/LF and spaces inside the style value count as whitespace in CSS. The rule
        ' therefore reads as width 100%, a vertical scrollbar, and a 170px height limit beyond
        ' which rows scroll.
        ctrl.Attributes.Add("style", "width: 100%; overflow-y: scroll;" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                        max-height: 170px")

        ' Children are added through IParserAccessor, the same path the page parser uses, so they
        ' land in this div's Controls in the order given.
        Dim parser As System.Web.UI.IParserAccessor = ctrl

        parser.AddParsedSubObject(New System.Web.UI.LiteralControl(Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                        "))

        Dim RptAnesthesiologists As System.Web.UI.WebControls.Repeater
        ' Building the repeater here also assigns the RptAnesthesiologists field, as a side effect
        ' of that call.
        RptAnesthesiologists = __BuildControlRptAnesthesiologists()
        parser.AddParsedSubObject(RptAnesthesiologists)

        parser.AddParsedSubObject(New System.Web.UI.LiteralControl(Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                    "))

        Return ctrl
    End Function

    '''<summary>
    '''__BuildControl__control97 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control97() As System.Web.UI.WebControls.TextBox
        ' Builds the text box in the scrub nurse header. Because it lives inside a header
        ' template, it belongs to the header RepeaterItem and is reached through that item rather
        ' than through a page field.
        Dim ctrl As System.Web.UI.WebControls.TextBox
        ctrl = New System.Web.UI.WebControls.TextBox
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)

        ctrl.ID = "txtScrubNurses"

        ' The class, inline style and placeholder are written into the rendered input as given.
        ctrl.Attributes.Add("class", "clsDictList")

        ctrl.Attributes.Add("Style", "width: 89%;")

        ctrl.Attributes.Add("placeholder", "Scrub Nurses")

        Return ctrl
    End Function

    '''<summary>
    '''__BuildControl__control98 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control98() As System.Web.UI.HtmlControls.HtmlInputHidden
        ' Builds a hidden input in the header. It has no DataBinding handler, and nothing in this
        ' method sets its value.
        Dim ctrl As System.Web.UI.HtmlControls.HtmlInputHidden
        ctrl = New System.Web.UI.HtmlControls.HtmlInputHidden
        ctrl.TemplateControl = Me

        ctrl.Attributes.Add("type", "hidden")

        ctrl.ID = "hdnScrubNurseSlNo"

        Return ctrl
    End Function

    '''<summary>
    '''__BuildControl__control99 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control99() As System.Web.UI.WebControls.ImageButton
        ' Builds the add button of the scrub nurse header. A click bubbles to rptScrubNurses'
        ' ItemCommand with CommandName "AddScrubNurse" and an empty CommandArgument, since nothing
        ' sets one.
        Dim ctrl As System.Web.UI.WebControls.ImageButton
        ctrl = New System.Web.UI.WebControls.ImageButton
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)

        ctrl.ImageUrl = "../Img/add.png"

        ctrl.Attributes.Add("Class", "AddButton")

        ctrl.ID = "imgScrubNurse"

        ctrl.CommandName = "AddScrubNurse"

        ctrl.ToolTip = "Add"

        Return ctrl
    End Function

    '''<summary>
    '''__BuildControl__control96 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Sub __BuildControl__control96(ByVal __ctrl As System.Web.UI.Control)

        ' Header template of the scrub nurse repeater, called once each time the repeater builds
        ' its items.
        Dim parser As System.Web.UI.IParserAccessor = __ctrl

        ' The leading markup comes from CreateResourceBasedLiteralControl instead of an inline
        ' string. The cell and row closing tags appended at the end of this method, and the
        ' footer's closing table tag, all depend on matching opening tags in that text.
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(35970, 553, True))

        Dim txtScrubNurses As System.Web.UI.WebControls.TextBox
        txtScrubNurses = __BuildControl__control97()
        parser.AddParsedSubObject(txtScrubNurses)

        parser.AddParsedSubObject(New System.Web.UI.LiteralControl(Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                            "))

        Dim hdnScrubNurseSlNo As System.Web.UI.HtmlControls.HtmlInputHidden
        hdnScrubNurseSlNo = __BuildControl__control98()
        parser.AddParsedSubObject(hdnScrubNurseSlNo)

        parser.AddParsedSubObject(New System.Web.UI.LiteralControl(Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                            "))

        Dim imgScrubNurse As System.Web.UI.WebControls.ImageButton
        imgScrubNurse = __BuildControl__control99()
        parser.AddParsedSubObject(imgScrubNurse)

        ' Closes the header's cell and row after the text box, the hidden input and the add
        ' button.
        parser.AddParsedSubObject(New System.Web.UI.LiteralControl(Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                        </td>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                    </tr>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                            "))

    End Sub

    '''<summary>
    '''__BuildControl__control101 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control101() As System.Web.UI.HtmlControls.HtmlInputHidden
        ' Builds the per-row hidden input for nr_slno. This is the same value the row's delete
        ' button carries as its CommandArgument.
        Dim ctrl As System.Web.UI.HtmlControls.HtmlInputHidden
        ctrl = New System.Web.UI.HtmlControls.HtmlInputHidden
        ctrl.TemplateControl = Me

        ctrl.ID = "hdnScrubNr_SlNo"

        ctrl.Attributes.Add("type", "hidden")

        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control101

        Return ctrl
    End Function

    ''' <summary>
    ''' Reads nr_slno from the row the input was instantiated for; a null value yields an empty
    ''' input.
    ''' </summary>
    Public Sub __DataBinding__control101(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Target As System.Web.UI.HtmlControls.HtmlInputHidden
        Target = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)

        Dim Container As System.Web.UI.WebControls.RepeaterItem
        Container = CType(Target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)

        Target.Value = Convert.ToString(Container.DataItem("nr_slno"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    '''<summary>
    '''__BuildControl__control102 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control102() As System.Web.UI.HtmlControls.HtmlInputHidden
        ' Builds a per-row hidden input bound from the Removed column.
        Dim ctrl As System.Web.UI.HtmlControls.HtmlInputHidden
        ctrl = New System.Web.UI.HtmlControls.HtmlInputHidden
        ctrl.TemplateControl = Me

        ctrl.Attributes.Add("type", "hidden")

        ctrl.ID = "hidScrubNrRemoved"

        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control102

        Return ctrl
    End Function

    ''' <summary>
    ''' A null or DBNull Removed value leaves this input empty.
    ''' </summary>
    Public Sub __DataBinding__control102(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Target As System.Web.UI.HtmlControls.HtmlInputHidden
        Target = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)

        Dim Container As System.Web.UI.WebControls.RepeaterItem
        Container = CType(Target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)

        Target.Value = Convert.ToString(Container.DataItem("Removed"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    '''<summary>
    '''__BuildControl__control103 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control103() As System.Web.UI.HtmlControls.HtmlInputHidden
        ' Builds a per-row hidden input bound from the Saved column, matching hidAnsSaved in the
        ' anaesthesiologist rows.
        Dim ctrl As System.Web.UI.HtmlControls.HtmlInputHidden
        ctrl = New System.Web.UI.HtmlControls.HtmlInputHidden
        ctrl.TemplateControl = Me

        ctrl.Attributes.Add("type", "hidden")

        ctrl.ID = "hidScrubNrSaved"

        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control103

        Return ctrl
    End Function

    Public Sub __DataBinding__control103(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Target As System.Web.UI.HtmlControls.HtmlInputHidden
        Target = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)

        Dim Container As System.Web.UI.WebControls.RepeaterItem
        Container = CType(Target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)

        Target.Value = Convert.ToString(Container.DataItem("Saved"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    '''<summary>
    '''__BuildControl__control104 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control104() As System.Web.UI.WebControls.Label
        ' Builds the nurse name label, filled from nr_name. Its ID is spelled lblSrubNurseName,
        ' and any lookup by ID has to use that exact spelling.
        Dim ctrl As System.Web.UI.WebControls.Label
        ctrl = New System.Web.UI.WebControls.Label
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)

        ctrl.ID = "lblSrubNurseName"

        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control104

        Return ctrl
    End Function

    ''' <summary>
    ''' A null nr_name shows as an empty label.
    ''' </summary>
    Public Sub __DataBinding__control104(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Target As System.Web.UI.WebControls.Label
        Target = CType(sender, System.Web.UI.WebControls.Label)

        Dim Container As System.Web.UI.WebControls.RepeaterItem
        Container = CType(Target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)

        Target.Text = Convert.ToString(Container.DataItem("nr_name"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    '''<summary>
    '''__BuildControl__control105 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control105() As System.Web.UI.WebControls.HiddenField
        ' Builds a per-row HiddenField for the nurse's Priority. Nurse rows have no priority
        ' drop-down, so this value is not shown and only posts back.
        Dim ctrl As System.Web.UI.WebControls.HiddenField
        ctrl = New System.Web.UI.WebControls.HiddenField
        ctrl.TemplateControl = Me

        ctrl.ID = "hdnScrubPriority"

        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control105

        Return ctrl
    End Function

    Public Sub __DataBinding__control105(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Target As System.Web.UI.WebControls.HiddenField
        Target = CType(sender, System.Web.UI.WebControls.HiddenField)

        Dim Container As System.Web.UI.WebControls.RepeaterItem
        Container = CType(Target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)

        Target.Value = Convert.ToString(Container.DataItem("Priority"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    '''<summary>
    '''__BuildControl__control106 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control106() As System.Web.UI.WebControls.ImageButton
        ' Builds the per-row delete button for a scrub nurse. A click reaches rptScrubNurses'
        ' ItemCommand as "DeleteScrubNr".
        Dim ctrl As System.Web.UI.WebControls.ImageButton
        ctrl = New System.Web.UI.WebControls.ImageButton
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)

        ctrl.ImageUrl = "../Img/cross_close.png"

        ctrl.Attributes.Add("Class", "NewButton")

        ctrl.ID = "imgCloseScrubNr"

        ctrl.CommandName = "DeleteScrubNr"

        ctrl.ToolTip = "Delete"

        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control106

        Return ctrl
    End Function

    ''' <summary>
    ''' Sets the command argument when the row binds, so the command knows which nurse row was
    ''' clicked.
    ''' </summary>
    Public Sub __DataBinding__control106(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Target As System.Web.UI.WebControls.ImageButton
        Target = CType(sender, System.Web.UI.WebControls.ImageButton)

        Dim Container As System.Web.UI.WebControls.RepeaterItem
        Container = CType(Target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)

        ' nr_slno identifies the row to delete, and it is the same value bound into
        ' hdnScrubNr_SlNo.
        Target.CommandArgument = Convert.ToString(Container.DataItem("nr_slno"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    '''<summary>
    '''__BuildControl__control100 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Sub __BuildControl__control100(ByVal __ctrl As System.Web.UI.Control)

        ' Item template for one scrub nurse row, called once per bound row. The first cell (30%)
        ' holds three hidden inputs, the name label and the priority field. The second cell (10%,
        ' right-aligned) holds the delete button, so the row uses 40% of the width in total.
        Dim parser As System.Web.UI.IParserAccessor = __ctrl

        parser.AddParsedSubObject(New System.Web.UI.LiteralControl(Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                <tr>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                    <td style=""width: 30%"">" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                        "))

        Dim hdnScrubNr_SlNo As System.Web.UI.HtmlControls.HtmlInputHidden
        hdnScrubNr_SlNo = __BuildControl__control101()
        parser.AddParsedSubObject(hdnScrubNr_SlNo)

        parser.AddParsedSubObject(New System.Web.UI.LiteralControl(Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                        "))

        Dim hidScrubNrRemoved As System.Web.UI.HtmlControls.HtmlInputHidden
        hidScrubNrRemoved = __BuildControl__control102()
        parser.AddParsedSubObject(hidScrubNrRemoved)

        parser.AddParsedSubObject(New System.Web.UI.LiteralControl(Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                        "))

        Dim hidScrubNrSaved As System.Web.UI.HtmlControls.HtmlInputHidden
        hidScrubNrSaved = __BuildControl__control103()
        parser.AddParsedSubObject(hidScrubNrSaved)

        parser.AddParsedSubObject(New System.Web.UI.LiteralControl(Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                        "))

        Dim lblSrubNurseName As System.Web.UI.WebControls.Label
        lblSrubNurseName = __BuildControl__control104()
        parser.AddParsedSubObject(lblSrubNurseName)

        parser.AddParsedSubObject(New System.Web.UI.LiteralControl(Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                        "))

        Dim hdnScrubPriority As System.Web.UI.WebControls.HiddenField
        hdnScrubPriority = __BuildControl__control105()
        parser.AddParsedSubObject(hdnScrubPriority)

        parser.AddParsedSubObject(New System.Web.UI.LiteralControl(Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                    </td>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                    <td style=""width: 10%; text-align: right"">" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                        "))

        Dim imgCloseScrubNr As System.Web.UI.WebControls.ImageButton
        imgCloseScrubNr = __BuildControl__control106()
        parser.AddParsedSubObject(imgCloseScrubNr)

        parser.AddParsedSubObject(New System.Web.UI.LiteralControl(Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                    </td>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                </tr>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                            "))

    End Sub

    '''<summary>
    '''__BuildControl__control107 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Sub __BuildControl__control107(ByVal __ctrl As System.Web.UI.Control)

        ' The footer closes the nurse table whose opening tag is in the header's leading markup.
        Dim parser As System.Web.UI.IParserAccessor = __ctrl

        parser.AddParsedSubObject(New System.Web.UI.LiteralControl(Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                </table>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                            "))

    End Sub

    '''<summary>
    '''__BuildControlrptScrubNurses control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControlrptScrubNurses() As System.Web.UI.WebControls.Repeater
        ' Builds the scrub nurse repeater and stores it in rptScrubNurses, following the same
        ' pattern as RptAnesthesiologists with its own header, item and footer builders.
        Dim ctrl As System.Web.UI.WebControls.Repeater
        ctrl = New System.Web.UI.WebControls.Repeater

        Me.rptScrubNurses = ctrl

        ' Unlike the anaesthesiologist header, this header holds input controls. They are created
        ' again as new instances each time the repeater builds its items.
        ctrl.HeaderTemplate = New System.Web.UI.CompiledTemplateBuilder(AddressOf Me.__BuildControl__control96)

        ctrl.ItemTemplate = New System.Web.UI.CompiledTemplateBuilder(AddressOf Me.__BuildControl__control100)

        ctrl.FooterTemplate = New System.Web.UI.CompiledTemplateBuilder(AddressOf Me.__BuildControl__control107)

        ctrl.ID = "rptScrubNurses"

        Return ctrl
    End Function

    '''<summary>
    '''__BuildControlDivRepeater control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControlDivRepeater() As System.Web.UI.HtmlControls.HtmlGenericControl
        ' Builds the scrolling div for the scrub nurse table and stores it in DivRepeater.
        Dim ctrl As System.Web.UI.HtmlControls.HtmlGenericControl
        ctrl = New System.Web.UI.HtmlControls.HtmlGenericControl("div")
        Me.DivRepeater = ctrl

        ctrl.ID = "DivRepeater"

        ' Uses the same 100% width, vertical scrollbar and 170px height limit as
        ' divAnesthesiologists.
        ctrl.Attributes.Add("style", "width: 100%; overflow-y: scroll; max-height: 170px")

        Dim parser As System.Web.UI.IParserAccessor = ctrl

        parser.AddParsedSubObject(New System.Web.UI.LiteralControl(Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                        "))

        Dim rptScrubNurses As System.Web.UI.WebControls.Repeater
        ' Assigns rptScrubNurses as a side effect, before the repeater is placed in the div.
        rptScrubNurses = __BuildControlrptScrubNurses()
        parser.AddParsedSubObject(rptScrubNurses)

        parser.AddParsedSubObject(New System.Web.UI.LiteralControl(Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                    "))

        Return ctrl
    End Function

    '''<summary>
    '''__BuildControl__control109 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control109() As System.Web.UI.WebControls.TextBox
        ' Builds the circulatory nurse text box, set up like txtScrubNurses with the same class
        ' and 89% width but its own ID and placeholder.
        Dim ctrl As System.Web.UI.WebControls.TextBox
        ctrl = New System.Web.UI.WebControls.TextBox
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)

        ctrl.ID = "txtCirculatoryNurses"

        ctrl.Attributes.Add("class", "clsDictList")

        ctrl.Attributes.Add("Style", "width: 89%;")

        ctrl.Attributes.Add("placeholder", "Circulatory Nurses")

        Return ctrl
    End Function
End Class
End Namespace
