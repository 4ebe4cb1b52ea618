Option Explicit On

Imports System.Web.UI

Namespace ASP
Partial Public Class theatre_postsurgery_aspx
    Inherits Global.Theatre_PostSurgery

   ''' <summary>
   ''' Builds the type selector for each saved diagnosis row. It is disabled, so the browser shows
   ''' the value but does not send it back with the form. Its items come from
   ''' __BuildControl__control31, not from the fixed Provisional/Final pair that the footer's list
   ''' uses.
   ''' </summary>
   <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control30() As System.Web.UI.WebControls.DropDownList
        Dim ctrl As New System.Web.UI.WebControls.DropDownList
        ' TemplateControl is set before anything else. This ties the new control to this page,
        ' which data-binding and relative-path handling both use.
        ctrl.TemplateControl = Me
        ' The skin is applied before the ID, style and items are set. Values set after this line
        ' override the theme's values.
        ctrl.ApplyStyleSheetSkin(Me)
        ' The footer's list uses the same ID "cmbDiagType". The two do not clash because each
        ' RepeaterItem is its own naming container, so the rendered client IDs get the row's
        ' prefix.
        ctrl.ID = "cmbDiagType"
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("Style", "width: 98%;")
        ' Being disabled also keeps users from changing a row's type in place. Changes have to go
        ' through the edit command instead.
        ctrl.Enabled = False
        ' The ListItemCollection is handed to the helper, which appends items in call order. That
        ' order is the order the user sees.
        Me.__BuildControl__control31(ctrl.Items)
        Return ctrl
    End Function

    ''' <summary>
    ''' This hidden field gets the row's 1-based position. The value is only filled when the
    ''' repeater is data-bound; until then the field renders empty.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control34() As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As New System.Web.UI.HtmlControls.HtmlInputHidden
        ctrl.TemplateControl = Me
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidItemSlno"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control34
        Return ctrl
    End Function

    ''' <summary>
    ''' Runs once per row during DataBind. BindingContainer must be a RepeaterItem, so the cast
    ''' throws InvalidCastException if this control is ever placed outside RptDiagnosis's item
    ''' template.
    ''' </summary>
    Public Sub __DataBinding__control34(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim target As System.Web.UI.HtmlControls.HtmlInputHidden = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)
        Dim Container As System.Web.UI.WebControls.RepeaterItem = CType(target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
        ' ItemIndex counts from zero, so the third data row (ItemIndex 2) gets "3". The edit and
        ' delete buttons get the same number, so a command can be matched to the row's hidden
        ' field.
        target.Value = System.Convert.ToString(Container.ItemIndex + 1, System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' This hidden field is built like hidItemSlno, but its value comes from a column of the bound
    ''' data rather than from the row position.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control35() As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As New System.Web.UI.HtmlControls.HtmlInputHidden
        ctrl.TemplateControl = Me
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidSrcode"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control35
        Return ctrl
    End Function

    ''' <summary>
    ''' DataItem is an Object. Container.DataItem("SrCode") is a late-bound call on its default
    ''' indexer, so each bound item must expose a member named SrCode by name (for example a
    ''' DataRowView). A missing column fails during DataBind.
    ''' </summary>
    Public Sub __DataBinding__control35(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim target As System.Web.UI.HtmlControls.HtmlInputHidden = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)
        Dim Container As System.Web.UI.WebControls.RepeaterItem = CType(target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
        ' Convert.ToString with a format provider turns Nothing or DBNull into an empty string. A
        ' row with no SrCode therefore posts back "" instead of failing.
        target.Value = System.Convert.ToString(Container.DataItem("SrCode"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' This hidden field carries the row's Removed value to the browser. The browser returns it
    ''' with the form on postback.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control36() As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As New System.Web.UI.HtmlControls.HtmlInputHidden
        ctrl.TemplateControl = Me
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidDiagRemoved"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control36
        Return ctrl
    End Function

    Public Sub __DataBinding__control36(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim target As System.Web.UI.HtmlControls.HtmlInputHidden = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)
        Dim Container As System.Web.UI.WebControls.RepeaterItem = CType(target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
        ' The flag is stored as text. A Boolean True becomes "True", and DBNull becomes "". Code
        ' that reads it back must compare strings of that form.
        target.Value = System.Convert.ToString(Container.DataItem("Removed"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' The ID starts with a capital H, unlike the other hidden fields in this row. Server code that
    ''' looks the field up by name must use "HidSur_slno" exactly.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control37() As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As New System.Web.UI.HtmlControls.HtmlInputHidden
        ctrl.TemplateControl = Me
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "HidSur_slno"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control37
        Return ctrl
    End Function

    Public Sub __DataBinding__control37(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim target As System.Web.UI.HtmlControls.HtmlInputHidden = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)
        Dim Container As System.Web.UI.WebControls.RepeaterItem = CType(target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
        ' Copies the Sur_slno column the same way as SrCode. The data source must therefore supply
        ' SrCode, Removed and Sur_slno for every row.
        target.Value = System.Convert.ToString(Container.DataItem("Sur_slno"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' This edit image button posts the form. Its CommandName "EditDiagnosis" bubbles up as the
    ''' repeater's ItemCommand, with CommandArgument telling the handler which row was clicked.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control38() As System.Web.UI.WebControls.ImageButton
        Dim ctrl As New System.Web.UI.WebControls.ImageButton
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ImageUrl = "../Img/Edit.png"
        ' The style string has a line break and indentation inside it. CSS ignores that
        ' whitespace, so it renders the same as the single-line style on the footer's add button.
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("Style", "padding: 2px; cursor: pointer;" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                            margin-top: 0px;")
        ctrl.CommandName = "EditDiagnosis"
        ctrl.CssClass = "NewButton"
        ctrl.ID = "imgbtnedit"
        ctrl.ToolTip = "Edit Item"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control38
        Return ctrl
    End Function

    ''' <summary>
    ''' The CommandArgument is written at bind time and kept in the button's view state. After a
    ''' postback, ItemCommand sees the row number from the last DataBind, not one worked out again.
    ''' </summary>
    Public Sub __DataBinding__control38(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim target As System.Web.UI.WebControls.ImageButton = CType(sender, System.Web.UI.WebControls.ImageButton)
        Dim Container As System.Web.UI.WebControls.RepeaterItem = CType(target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
        ' This is the same ItemIndex + 1 rule as hidItemSlno. The first row's edit button carries
        ' "1", and so on.
        target.CommandArgument = System.Convert.ToString(Container.ItemIndex + 1, System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' The delete button mirrors the edit button. Only the image, the ID, the tooltip and the
    ''' command name "DeleteDiagnosis" differ, so one ItemCommand handler can branch on CommandName.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control39() As System.Web.UI.WebControls.ImageButton
        Dim ctrl As New System.Web.UI.WebControls.ImageButton
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ImageUrl = "../Img/cross_close.png"
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("Style", "padding: 2px; cursor: pointer;" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                            margin-top: 0px;")
        ctrl.CommandName = "DeleteDiagnosis"
        ctrl.CssClass = "NewButton"
        ctrl.ID = "imgDiagDelete"
        ctrl.ToolTip = "Delete Item"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control39
        Return ctrl
    End Function

    Public Sub __DataBinding__control39(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim target As System.Web.UI.WebControls.ImageButton = CType(sender, System.Web.UI.WebControls.ImageButton)
        Dim Container As System.Web.UI.WebControls.RepeaterItem = CType(target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
        ' The row number is 1-based here as well. A handler that removes from a zero-based list
        ' must subtract one.
        target.CommandArgument = System.Convert.ToString(Container.ItemIndex + 1, System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Item template body. The repeater calls this once for every data row, passing the new
    ''' RepeaterItem as __ctrl, so each row gets its own fresh controls. Children are appended in
    ''' call order, and that order is the render order. Moving a call moves its markup, which can
    ''' leave table cells unbalanced.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Sub __BuildControl__control20(ByVal __ctrl As System.Web.UI.Control)

        Dim __ctrl1 As System.Web.UI.DataBoundLiteralControl = Me.__BuildControl__control21()

        ' Casting to IParserAccessor lets this method add children through AddParsedSubObject, the
        ' same entry point the page parser uses.
        Dim __parser As System.Web.UI.IParserAccessor = __ctrl

        __parser.AddParsedSubObject(__ctrl1)

        Dim __ctrl2 As System.Web.UI.HtmlControls.HtmlInputHidden = Me.__BuildControl__control22()
        __parser.AddParsedSubObject(__ctrl2)

        Dim __ctrl3 As System.Web.UI.DataBoundLiteralControl = Me.__BuildControl__control23()
        __parser.AddParsedSubObject(__ctrl3)

        Dim __ctrl4 As System.Web.UI.HtmlControls.HtmlInputHidden = Me.__BuildControl__control24()
        __parser.AddParsedSubObject(__ctrl4)

        ' This whitespace-only literal just keeps the rendered HTML indented. It has no effect on
        ' behaviour.
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                        "))

        Dim __ctrl5 As System.Web.UI.HtmlControls.HtmlInputHidden = Me.__BuildControl__control25()
        __parser.AddParsedSubObject(__ctrl5)

        ' This literal closes the current cell and opens a 10%-wide cell for the next list. Its
        ' tags pair up with the neighbouring literals, so the row's cell structure depends on
        ' these strings staying intact.
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                    </td>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                    <td style=""width: 10%;"">" & _
                "" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                        "))

        ' Adds the list built by __BuildControl__control26, which fills the first 10% cell.
        Dim __ctrl6 As System.Web.UI.WebControls.DropDownList = Me.__BuildControl__control26()
        __parser.AddParsedSubObject(__ctrl6)

        ' Another cell boundary. The disabled type list that follows sits in the second 10% cell.
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                    </td>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                    <td style=""width: 10%;"">" & _
                "" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                        "))

        Dim __ctrl7 As System.Web.UI.WebControls.DropDownList = Me.__BuildControl__control30()
        __parser.AddParsedSubObject(__ctrl7)

        ' Opens the last cell with no width set. The four hidden fields and the edit and delete
        ' buttons all share this cell.
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                    </td>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                    <td>" & _
                "" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                        "))

        ' The four hidden fields are added before the buttons. Their values are set when the row
        ' is data-bound, which happens before the page renders the buttons next to them.
        Dim __ctrl8 As System.Web.UI.HtmlControls.HtmlInputHidden = Me.__BuildControl__control34()
        __parser.AddParsedSubObject(__ctrl8)

        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                        "))

        Dim __ctrl9 As System.Web.UI.HtmlControls.HtmlInputHidden = Me.__BuildControl__control35()
        __parser.AddParsedSubObject(__ctrl9)

        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                        "))

        Dim __ctrl10 As System.Web.UI.HtmlControls.HtmlInputHidden = Me.__BuildControl__control36()
        __parser.AddParsedSubObject(__ctrl10)

        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                        "))

        Dim __ctrl11 As System.Web.UI.HtmlControls.HtmlInputHidden = Me.__BuildControl__control37()
        __parser.AddParsedSubObject(__ctrl11)

        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                        "))

        Dim __ctrl12 As System.Web.UI.WebControls.ImageButton = Me.__BuildControl__control38()
        __parser.AddParsedSubObject(__ctrl12)

        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                        "))

        Dim __ctrl13 As System.Web.UI.WebControls.ImageButton = Me.__BuildControl__control39()
        __parser.AddParsedSubObject(__ctrl13)

        ' Closes the last cell and the table row. Each data item adds exactly one </tr>.
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                    </td>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                </tr>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                            "))

    End Sub

    ''' <summary>
    ''' Free-text input for a new diagnosis name in the footer row. "Mandatory" is only a CSS class;
    ''' no validator is attached here.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control41() As System.Web.UI.HtmlControls.HtmlInputText
        Dim ctrl As New System.Web.UI.HtmlControls.HtmlInputText
        ctrl.TemplateControl = Me
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "text")
        ' The style and class are set through IAttributeAccessor, so they are written out as plain
        ' HTML attributes on the input.
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("style", "width: 97%;")
        ctrl.ID = "txtdiagname"
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("class", "Mandatory")
        Return ctrl
    End Function

    ''' <summary>
    ''' The code input is built like the name input. Its attributes are set in a different order but
    ''' render the same set.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control42() As System.Web.UI.HtmlControls.HtmlInputText
        Dim ctrl As New System.Web.UI.HtmlControls.HtmlInputText
        ctrl.TemplateControl = Me
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txticdcode"
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("style", "width: 97%;")
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("class", "Mandatory")
        Return ctrl
    End Function

    ''' <summary>
    ''' Hidden fields in the footer have no data-binding handler. Their values only change through
    ''' client script or server code that sets Value directly.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control43() As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As New System.Web.UI.HtmlControls.HtmlInputHidden
        ctrl.TemplateControl = Me
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidDiagCode"
        Return ctrl
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control44() As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As New System.Web.UI.HtmlControls.HtmlInputHidden
        ctrl.TemplateControl = Me
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidDiagVersion"
        Return ctrl
    End Function

    ''' <summary>
    ''' "1" is the value posted for Principal. Code reading SelectedValue sees these strings, not
    ''' the display text.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control47() As System.Web.UI.WebControls.ListItem
        Dim ctrl As New System.Web.UI.WebControls.ListItem

        ctrl.Value = "1"

        ctrl.Text = "Principal"

        Return ctrl
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control48() As System.Web.UI.WebControls.ListItem
        Dim ctrl As New System.Web.UI.WebControls.ListItem

        ctrl.Value = "2"

        ctrl.Text = "Secondary"

        Return ctrl
    End Function

    ''' <summary>
    ''' Fills the diagnosis-level list. Principal is added first, so it is the selected item when
    ''' nothing else has been chosen.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Sub __BuildControl__control46(ByVal __ctrl As System.Web.UI.WebControls.ListItemCollection)

        Dim __ctrl1 As System.Web.UI.WebControls.ListItem = Me.__BuildControl__control47()
        __ctrl.Add(__ctrl1)

        Dim __ctrl2 As System.Web.UI.WebControls.ListItem = Me.__BuildControl__control48()
        __ctrl.Add(__ctrl2)

    End Sub

    ''' <summary>
    ''' The footer's level selector is enabled, unlike the row selectors, so a value is posted when
    ''' a new diagnosis is added.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control45() As System.Web.UI.WebControls.DropDownList
        Dim ctrl As New System.Web.UI.WebControls.DropDownList
        ctrl.TemplateControl = Me
        ' The theme skin is applied first here too, so the inline width set below wins over any
        ' skin width.
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "cmbDiagLevel"
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("Style", "width: 98%;")
        Me.__BuildControl__control46(ctrl.Items)
        Return ctrl
    End Function

    ''' <summary>
    ''' Value "1" maps to Provisional in the footer's type list. Because this list is built here and
    ''' the row list is built by a separate helper, the two lists need not hold the same items.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control51() As System.Web.UI.WebControls.ListItem
        Dim ctrl As New System.Web.UI.WebControls.ListItem

        ctrl.Value = "1"

        ctrl.Text = "Provisional"

        Return ctrl
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control52() As System.Web.UI.WebControls.ListItem
        Dim ctrl As New System.Web.UI.WebControls.ListItem

        ctrl.Value = "2"

        ctrl.Text = "Final"

        Return ctrl
    End Function

    ''' <summary>
    ''' Adds Provisional and then Final. Provisional is therefore the default selection in a fresh
    ''' footer row.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Sub __BuildControl__control50(ByVal __ctrl As System.Web.UI.WebControls.ListItemCollection)

        Dim __ctrl1 As System.Web.UI.WebControls.ListItem = Me.__BuildControl__control51()
        __ctrl.Add(__ctrl1)

        Dim __ctrl2 As System.Web.UI.WebControls.ListItem = Me.__BuildControl__control52()
        __ctrl.Add(__ctrl2)

    End Sub

    ''' <summary>
    ''' An enabled copy of the cmbDiagType ID for entering a new diagnosis. Finding it from server
    ''' code means searching the footer item, not the page, because the ID repeats in every row.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control49() As System.Web.UI.WebControls.DropDownList
        Dim ctrl As New System.Web.UI.WebControls.DropDownList
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "cmbDiagType"
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("Style", "width: 98%;")
        Me.__BuildControl__control50(ctrl.Items)
        Return ctrl
    End Function

    ''' <summary>
    ''' This hidden field has no binding handler, unlike the row's hidItemSlno. It stays empty
    ''' unless something else sets it.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control53() As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As New System.Web.UI.HtmlControls.HtmlInputHidden
        ctrl.TemplateControl = Me
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidfooterItemSlno"
        Return ctrl
    End Function

    ''' <summary>
    ''' The add button raises ItemCommand with CommandName "AddDiagnosis". No CommandArgument is
    ''' set, so the handler gets an empty string and must read the new values from the footer's
    ''' inputs.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control54() As System.Web.UI.WebControls.ImageButton
        Dim ctrl As New System.Web.UI.WebControls.ImageButton
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ImageUrl = "../Img/OK.png"
        ' The style is written on one line, unlike the row buttons. The resulting CSS is the same.
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("Style", "padding: 2px; cursor: pointer; margin-top: 0px;")
        ctrl.CommandName = "AddDiagnosis"
        ctrl.CssClass = "NewButton"
        ctrl.ID = "imgDiagAdd"
        ctrl.ToolTip = "Delete Item"
        Return ctrl
    End Function

    ''' <summary>
    ''' Footer template body, built when the repeater creates its footer item. It opens and closes
    ''' with static markup blocks read from the page's resource data, with the input cells in
    ''' between.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Sub __BuildControl__control40(ByVal __ctrl As System.Web.UI.Control)

        Dim __parser As System.Web.UI.IParserAccessor = __ctrl

        ' CreateResourceBasedLiteralControl emits a slice of stored markup given by start and
        ' length. Slices run one after another: 31302 + 287 = 31589, which is where the block that
        ' closes this footer begins.
        __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(31302, 287, True))

        Dim __ctrl1 As System.Web.UI.HtmlControls.HtmlInputText = Me.__BuildControl__control41()
        __parser.AddParsedSubObject(__ctrl1)

        ' Closes the name cell and opens the cell that holds the code input and its two hidden
        ' fields.
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                    </td>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                    <td>" & _
                "" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                        "))

        Dim __ctrl2 As System.Web.UI.HtmlControls.HtmlInputText = Me.__BuildControl__control42()
        __parser.AddParsedSubObject(__ctrl2)

        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                        "))

        Dim __ctrl3 As System.Web.UI.HtmlControls.HtmlInputHidden = Me.__BuildControl__control43()
        __parser.AddParsedSubObject(__ctrl3)

        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                        "))

        Dim __ctrl4 As System.Web.UI.HtmlControls.HtmlInputHidden = Me.__BuildControl__control44()
        __parser.AddParsedSubObject(__ctrl4)

        ' The literals between the cells follow the same close-and-open pattern. The number of
        ' cells here must match the header and item rows for the columns to line up.
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                    </td>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                    <td>" & _
                "" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                        "))

        Dim __ctrl5 As System.Web.UI.WebControls.DropDownList = Me.__BuildControl__control45()
        __parser.AddParsedSubObject(__ctrl5)

        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                    </td>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                    <td>" & _
                "" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                        "))

        Dim __ctrl6 As System.Web.UI.WebControls.DropDownList = Me.__BuildControl__control49()
        __parser.AddParsedSubObject(__ctrl6)

        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                    </td>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                    <td>" & _
                "" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                        "))

        Dim __ctrl7 As System.Web.UI.HtmlControls.HtmlInputHidden = Me.__BuildControl__control53()
        __parser.AddParsedSubObject(__ctrl7)

        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                        "))

        ' The add button comes last in its cell, after the hidden hidfooterItemSlno. It sits in
        ' the same column as the rows' edit and delete buttons.
        Dim __ctrl8 As System.Web.UI.WebControls.ImageButton = Me.__BuildControl__control54()
        __parser.AddParsedSubObject(__ctrl8)

        ' Closing markup slice of 276 characters starting at 31589. It must follow the add button
        ' to close the footer's open tags.
        __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(31589, 276, True))

    End Sub

    ''' <summary>
    ''' Creates the diagnosis repeater and stores it in RptDiagnosis before setting anything else,
    ''' so server code can reach it. Each template is a CompiledTemplateBuilder wrapping one of the
    ''' builder methods. No alternating template is given, so the item template is used for every
    ''' data row. No data source is set here.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControlRptDiagnosis() As System.Web.UI.WebControls.Repeater
        Dim ctrl As New System.Web.UI.WebControls.Repeater
        Me.RptDiagnosis = ctrl
        ' The header comes from __BuildControl__control19. It is added before the item rows and
        ' the footer.
        ctrl.HeaderTemplate = New System.Web.UI.CompiledTemplateBuilder(AddressOf Me.__BuildControl__control19)
        ctrl.ItemTemplate = New System.Web.UI.CompiledTemplateBuilder(AddressOf Me.__BuildControl__control20)
        ctrl.FooterTemplate = New System.Web.UI.CompiledTemplateBuilder(AddressOf Me.__BuildControl__control40)
        ctrl.ID = "RptDiagnosis"
        Return ctrl
    End Function

    ''' <summary>
    ''' Builds the surgery-details panel. It holds the surgery, anesthesia, time, duration, remarks
    ''' and priority fields, followed by the diagnosis repeater, with static markup in between.
    ''' Child order is render order.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControldivSurgeryDetails() As System.Web.UI.HtmlControls.HtmlGenericControl
        Dim ctrl As New System.Web.UI.HtmlControls.HtmlGenericControl("div")
        Me.divSurgeryDetails = ctrl
        ctrl.ID = "divSurgeryDetails"
        ' With server-side Visible set to False, neither this panel nor its repeater is rendered
        ' at all. Client script cannot reveal it; server code has to set Visible to True.
        ctrl.Visible = false
        Dim __parser As System.Web.UI.IParserAccessor = ctrl

        ' The static slices used in this panel are contiguous, starting at 31865. For example,
        ' 31865 + 380 = 32245, which is where the next slice starts.
        __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(31865, 380, True))

        Dim __ctrl1 As System.Web.UI.HtmlControls.HtmlInputText = Me.__BuildControltxtSurgery()
        __parser.AddParsedSubObject(__ctrl1)

        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                        "))

        Dim __ctrl2 As System.Web.UI.HtmlControls.HtmlInputHidden = Me.__BuildControlhidSurgCode()
        __parser.AddParsedSubObject(__ctrl2)

        __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(32245, 256, True))

        Dim __ctrl3 As System.Web.UI.HtmlControls.HtmlInputText = Me.__BuildControllblSurgeryType()
        __parser.AddParsedSubObject(__ctrl3)

        ' Closes one column and opens a 30%-wide left-floated column. That column starts with the
        ' "Anesthesia Type" label.
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                    </div>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                    <div style=""width: 30%; float: " & _
                "left"">" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                        <span>Anesthesia Type</span>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                        "))

        Dim __ctrl4 As System.Web.UI.HtmlControls.HtmlInputText = Me.__BuildControltxtAnesthType()
        __parser.AddParsedSubObject(__ctrl4)

        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                        "))

        Dim __ctrl5 As System.Web.UI.HtmlControls.HtmlInputHidden = Me.__BuildControlhidAnesthTypeCode()
        __parser.AddParsedSubObject(__ctrl5)

        ' The 529-character slice starting at 32501 sits between the anesthesia code field and the
        ' start-time input. It ends at 33030, where the slice after the end-time input starts.
        __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(32501, 529, True))

        Dim __ctrl6 As System.Web.UI.HtmlControls.HtmlInputText = Me.__BuildControltxtSurStartTime()
        __parser.AddParsedSubObject(__ctrl6)

        ' Closes the start-time paragraph, prints the "Surgery end time" label and opens the
        ' paragraph for the end-time input.
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("</p>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                            <p>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                Surgery end time</p>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                            " & _
                "<p>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                "))

        Dim __ctrl7 As System.Web.UI.HtmlControls.HtmlInputText = Me.__BuildControltxtSurEndTime()
        __parser.AddParsedSubObject(__ctrl7)

        __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(33030, 349, True))

        Dim __ctrl8 As System.Web.UI.HtmlControls.HtmlInputText = Me.__BuildControltxtSurgeryDuration()
        __parser.AddParsedSubObject(__ctrl8)

        __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(33379, 266, True))

        Dim __ctrl9 As System.Web.UI.HtmlControls.HtmlInputText = Me.__BuildControltxtSurRemarks()
        __parser.AddParsedSubObject(__ctrl9)

        __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(33645, 341, True))

        Dim __ctrl10 As System.Web.UI.WebControls.DropDownList = Me.__BuildControlcmbPriority()
        __parser.AddParsedSubObject(__ctrl10)

        ' This 875-character slice, the longest in the panel, sits between the priority list and
        ' the repeater. The diagnosis table's surrounding markup therefore comes from it.
        __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(33986, 875, True))

        ' The repeater is the panel's last child, so the diagnosis table renders below all the
        ' surgery fields. It is hidden along with the panel.
        Dim __ctrl11 As System.Web.UI.WebControls.Repeater = Me.__BuildControlRptDiagnosis()
        __parser.AddParsedSubObject(__ctrl11)

        ' Closes two divs that were opened inside the resource slices. The slices and these
        ' literals must stay balanced.
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                    </div>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                </div>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                            "))

        Return ctrl
    End Function

    ''' <summary>
    ''' "Yes" button for the post-surgery question. Its type is "button", so a click does not submit
    ''' the form, and no server click handler is attached here.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControlbtnConfYes() As System.Web.UI.HtmlControls.HtmlInputButton
        Dim ctrl As New System.Web.UI.HtmlControls.HtmlInputButton
        Me.btnConfYes = ctrl
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "button")
        ctrl.ID = "btnConfYes"
        ctrl.Value = "Yes"
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("class", "NewButton")
        ' autofocus is a boolean HTML attribute, so an empty value is enough. The browser focuses
        ' this button when the page loads.
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("autofocus", "")
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("style", "width: 100px; height: 35px;")
        Return ctrl
    End Function

    ''' <summary>
    ''' "No" partner to btnConfYes. It is the same size, with a 20px left margin to space the pair,
    ''' and it has no autofocus.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControlbtnConfNo() As System.Web.UI.HtmlControls.HtmlInputButton
        Dim ctrl As New System.Web.UI.HtmlControls.HtmlInputButton
        Me.btnConfNo = ctrl
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "button")
        ctrl.ID = "btnConfNo"
        ctrl.Value = "No"
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("class", "NewButton")
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("style", "width: 100px;" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                        height: 35px; margin-left: 20px;")
        Return ctrl
    End Function

    ''' <summary>
    ''' Builds the confirmation box that asks whether to do the post surgery. It holds the Yes and
    ''' No buttons between a heading and a closing paragraph.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControldivSurgeryConfirmation() As System.Web.UI.HtmlControls.HtmlGenericControl
        Dim ctrl As New System.Web.UI.HtmlControls.HtmlGenericControl("div")
        Me.divSurgeryConfirmation = ctrl
        ctrl.ID = "divSurgeryConfirmation"
        ' This box starts visible while the details panel starts hidden. A fresh page therefore
        ' shows the question first.
        ctrl.Visible = true
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("style", "text-align: center;" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                color: Black; background-color: #ffa5007d;")
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("class", "LGBorder LGShadow")
        Dim __parser As System.Web.UI.IParserAccessor = ctrl

        ' The heading and the opening paragraph tag are plain literal markup. The two buttons are
        ' added inside that paragraph, which the final literal closes.
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                <h1>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                    Do you want to do the Post Surgery?</h1>" & _
                "" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                <p>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                    "))

        Dim __ctrl1 As System.Web.UI.HtmlControls.HtmlInputButton = Me.__BuildControlbtnConfYes()
        __parser.AddParsedSubObject(__ctrl1)

        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                    "))

        Dim __ctrl2 As System.Web.UI.HtmlControls.HtmlInputButton = Me.__BuildControlbtnConfNo()
        __parser.AddParsedSubObject(__ctrl2)

        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("</p>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                            "))

        Return ctrl
    End Function

    ''' <summary>
    ''' Second Yes button, with its own field and ID. Unlike btnConfYes it sets no autofocus
    ''' attribute.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControlbtnDocConfYes() As System.Web.UI.HtmlControls.HtmlInputButton
        Dim ctrl As New System.Web.UI.HtmlControls.HtmlInputButton
        Me.btnDocConfYes = ctrl
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "button")
        ctrl.ID = "btnDocConfYes"
        ctrl.Value = "Yes"
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("class", "NewButton")
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("style", "width: 100px; height: 35px;")
        Return ctrl
    End Function

    ''' <summary>
    ''' Matching No button, stored in the field btnDocCinNo. Any script or server code must use that
    ''' exact ID.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControlbtnDocCinNo() As System.Web.UI.HtmlControls.HtmlInputButton
        Dim ctrl As New System.Web.UI.HtmlControls.HtmlInputButton
        Me.btnDocCinNo = ctrl
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "button")
        ctrl.ID = "btnDocCinNo"
        ctrl.Value = "No"
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("class", "NewButton")
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("style", "width: 100px; height: 35px; margin-left: 20px;")
        Return ctrl
    End Function

End Class
End Namespace
