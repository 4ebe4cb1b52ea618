Option Strict Off
Option Explicit On

Imports System.Globalization
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP
Partial Public Class theatre_postsurgery_aspx
    Inherits Global.Theatre_PostSurgery

    ''' <summary>
    ''' Builds the confirmation box. It holds a heading and the two buttons built by
    ''' __BuildControlbtnDocConfYes and __BuildControlbtnDocCinNo, placed between literal markup in
    ''' the order they render.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControldivDoctConfirm() As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("div")
        ' Stores the div in the page field, so code-behind can reach it, for example to toggle
        ' Visible.
        Me.divDoctConfirm = ctrl
        ctrl.ID = "divDoctConfirm"
        ctrl.Visible = True
        ' Style and class go through IAttributeAccessor, so they render verbatim as HTML
        ' attributes rather than as typed server properties.
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "text-align: center;" & vbCrLf & "                                color: Black; background-color: #ffa5007d;")
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "LGBorder LGShadow")
        Dim btnYes As HtmlInputButton
        Dim btnNo As HtmlInputButton
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                <h1>" & vbCrLf & "                                    Do you want to do the Post Surgery?</h1>" & vbCrLf & "                                <p>" & vbCrLf & "                                    "))
        ' Children are added with AddParsedSubObject in document order. Moving a call reorders the
        ' rendered markup.
        btnYes = Me.__BuildControlbtnDocConfYes()
        parser.AddParsedSubObject(btnYes)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        btnNo = Me.__BuildControlbtnDocCinNo()
        parser.AddParsedSubObject(btnNo)
        parser.AddParsedSubObject(New LiteralControl("</p>" & vbCrLf & "                            "))
        Return ctrl
    End Function

    ''' <summary>
    ''' Search box for surgeons in the repeater header. Being inside a template, its client ID is
    ''' prefixed by the header RepeaterItem's naming container, so page script must not assume the
    ''' bare ID "txtSurgeon".
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control56() As TextBox
        Dim ctrl As New TextBox()
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "txtSurgeon"
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "clsDictList")
        CType(ctrl, IAttributeAccessor).SetAttribute("Style", "width: 89%;")
        CType(ctrl, IAttributeAccessor).SetAttribute("placeholder", "Surgeons")
        Return ctrl
    End Function

    ''' <summary>
    ''' Hidden input in the header beside the search box. It posts back with the form, so its Value
    ''' survives postbacks.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control57() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnSurCode"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control58() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnSurSpeciality"
        Return ctrl
    End Function

    ''' <summary>
    ''' The add button lives in the repeater header. Its click bubbles to the Repeater's ItemCommand
    ''' with CommandName "AddSurgeon", which a handler must match by that exact string.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control59() As ImageButton
        Dim ctrl As New ImageButton()
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ImageUrl = "../Img/add.png"
        CType(ctrl, IAttributeAccessor).SetAttribute("Class", "AddButton")
        ctrl.ID = "imgAddSurgeon"
        ctrl.CommandName = "AddSurgeon"
        ctrl.ToolTip = "Add"
        Return ctrl
    End Function

    ''' <summary>
    ''' Header template builder, called once per instantiation of RptSurgeons' header. It lays out
    ''' the search box, the two hidden inputs and the add button inside one table cell, then closes
    ''' that cell and row.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control55(ByVal __ctrl As Control)
        Dim txtSurgeon As TextBox
        Dim hdnCode As HtmlInputHidden
        Dim hdnSpeciality As HtmlInputHidden
        Dim imgAdd As ImageButton
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(34861, 550, True))
        txtSurgeon = Me.__BuildControl__control56()
        parser.AddParsedSubObject(txtSurgeon)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                            "))
        hdnCode = Me.__BuildControl__control57()
        parser.AddParsedSubObject(hdnCode)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                            "))
        hdnSpeciality = Me.__BuildControl__control58()
        parser.AddParsedSubObject(hdnSpeciality)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                            "))
        imgAdd = Me.__BuildControl__control59()
        parser.AddParsedSubObject(imgAdd)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                        </td>" & vbCrLf & "                                                    </tr>" & vbCrLf & "                                            "))
    End Sub

    ''' <summary>
    ''' Item template field holding the row's DO_CODE. It gets its value only when the repeater is
    ''' data-bound; on later postbacks the posted form value is used.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control61() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnSurDocCode"
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control61
        Return ctrl
    End Function

    ''' <summary>
    ''' Runs on DataBinding of each repeated hidden input. BindingContainer must be a RepeaterItem
    ''' whose DataItem is set, which holds only for item rows. Header and footer items have no
    ''' DataItem, so this handler belongs in the item template only.
    ''' </summary>
    Public Sub __DataBinding__control61(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As RepeaterItem
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        container = CType(target.BindingContainer, RepeaterItem)
        ' DataItem("DO_CODE") is late-bound (Option Strict Off), so the bound item must expose a
        ' default property taking a column name. Convert.ToString turns DBNull or Nothing into an
        ' empty string.
        target.Value = Convert.ToString(container.DataItem("DO_CODE"), CultureInfo.CurrentCulture)
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control62() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidSurRemoved"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control62
        Return ctrl
    End Function

    Public Sub __DataBinding__control62(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As RepeaterItem
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        container = CType(target.BindingContainer, RepeaterItem)
        ' Copies the "Removed" column as text. If that column holds a Boolean, True binds as
        ' "True".
        target.Value = Convert.ToString(container.DataItem("Removed"), CultureInfo.CurrentCulture)
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control63() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidSurSaved"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control63
        Return ctrl
    End Function

    Public Sub __DataBinding__control63(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As RepeaterItem
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        container = CType(target.BindingContainer, RepeaterItem)
        ' Copies the "Saved" column as text, in the same way as "Removed" above, so script can
        ' read both flags per row.
        target.Value = Convert.ToString(container.DataItem("Saved"), CultureInfo.CurrentCulture)
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control64() As Label
        Dim ctrl As New Label()
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lblSurgeonName"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control64
        Return ctrl
    End Function

    Public Sub __DataBinding__control64(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As RepeaterItem
        Dim target As Label = CType(sender, Label)
        container = CType(target.BindingContainer, RepeaterItem)
        ' Shows DOC_NAME; an empty or null name renders an empty label.
        target.Text = Convert.ToString(container.DataItem("DOC_NAME"), CultureInfo.CurrentCulture)
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control65() As Label
        Dim ctrl As New Label()
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lblSurSpeciality"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control65
        Return ctrl
    End Function

    Public Sub __DataBinding__control65(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As RepeaterItem
        Dim target As Label = CType(sender, Label)
        container = CType(target.BindingContainer, RepeaterItem)
        ' Shows SPECIALITY as text; a null value gives an empty label.
        target.Text = Convert.ToString(container.DataItem("SPECIALITY"), CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Each ListItem pairs display Text with a posted Value; binding and server code compare
    ''' against Value, not Text.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control68() As ListItem
        Dim item As New ListItem()
        item.Text = "None"
        item.Value = "NONE"
        Return item
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control69() As ListItem
        Dim item As New ListItem()
        item.Text = "Chief Surgeon"
        ' The Value string must match exactly what is stored in ResourcePriority, or binding won't
        ' select this item.
        item.Value = "CHEIFSURG"
        Return item
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control70() As ListItem
        Dim item As New ListItem()
        item.Text = "Assistant Surgeon01"
        item.Value = "ASTSURG01"
        Return item
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control71() As ListItem
        Dim item As New ListItem()
        item.Text = "Assistant Surgeon02"
        item.Value = "ASTSURG02"
        Return item
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control72() As ListItem
        Dim item As New ListItem()
        item.Text = "Assistant Surgeon03"
        item.Value = "ASTSURG03"
        Return item
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control73() As ListItem
        Dim item As New ListItem()
        item.Text = "Guest Surgeon"
        item.Value = "GUSTSURG"
        Return item
    End Function

    ''' <summary>
    ''' Fills the priority list in a fixed order with "None" first. When no item is selected, a
    ''' DropDownList renders its first item as selected, so the default is "None".
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control67(ByVal __ctrl As ListItemCollection)
        Dim itemNone As ListItem = Me.__BuildControl__control68()
        __ctrl.Add(itemNone)
        Dim itemChief As ListItem = Me.__BuildControl__control69()
        __ctrl.Add(itemChief)
        Dim itemAssistant1 As ListItem = Me.__BuildControl__control70()
        __ctrl.Add(itemAssistant1)
        Dim itemAssistant2 As ListItem = Me.__BuildControl__control71()
        __ctrl.Add(itemAssistant2)
        Dim itemAssistant3 As ListItem = Me.__BuildControl__control72()
        __ctrl.Add(itemAssistant3)
        Dim itemGuest As ListItem = Me.__BuildControl__control73()
        __ctrl.Add(itemGuest)
    End Sub

    ''' <summary>
    ''' Priority selector repeated in each item row. Its six items are added at construction, before
    ''' the DataBinding handler runs, so the handler can select among them.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control66() As DropDownList
        Dim ctrl As New DropDownList()
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "DdlSurPriority"
        CType(ctrl, IAttributeAccessor).SetAttribute("Style", "width: 100%; font-size: 11px")
        Me.__BuildControl__control67(ctrl.Items)
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control66
        Return ctrl
    End Function

    Public Sub __DataBinding__control66(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As RepeaterItem
        Dim target As DropDownList = CType(sender, DropDownList)
        container = CType(target.BindingContainer, RepeaterItem)
        ' Setting Text selects the item whose Value equals the string. For example,
        ' ResourcePriority "ASTSURG02" selects "Assistant Surgeon02". The column is therefore
        ' expected to hold one of the six Values built above.
        target.Text = Convert.ToString(container.DataItem("ResourcePriority"), CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' A server-side HiddenField, unlike the HtmlInputHidden inputs above. It keeps its value in
    ''' view state and the posted form.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control74() As HiddenField
        Dim ctrl As New HiddenField()
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnSurPriority"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control74
        Return ctrl
    End Function

    Public Sub __DataBinding__control74(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As RepeaterItem
        Dim target As HiddenField = CType(sender, HiddenField)
        container = CType(target.BindingContainer, RepeaterItem)
        ' Binds from the "Priority" column, which is a different column from the
        ' "ResourcePriority" that drives the dropdown.
        target.Value = Convert.ToString(container.DataItem("Priority"), CultureInfo.CurrentCulture)
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control75() As ImageButton
        Dim ctrl As New ImageButton()
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ImageUrl = "../Img/cross_close.png"
        CType(ctrl, IAttributeAccessor).SetAttribute("Class", "NewButton")
        ctrl.ID = "imgCloseSurgeon"
        ' CommandName "Delete" raises the Repeater's ItemCommand. Its CommandArgument, set during
        ' binding, tells the handler which row's doctor is meant.
        ctrl.CommandName = "Delete"
        ctrl.ToolTip = "Delete"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control75
        Return ctrl
    End Function

    Public Sub __DataBinding__control75(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As RepeaterItem
        Dim target As ImageButton = CType(sender, ImageButton)
        container = CType(target.BindingContainer, RepeaterItem)
        ' For example, a row with DO_CODE "D12" gives the button CommandArgument "D12". A null
        ' DO_CODE gives an empty argument.
        target.CommandArgument = Convert.ToString(container.DataItem("DO_CODE"), CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Item template builder, run once per data row. It emits one table row with cells of 30%, 30%,
    ''' 20% and 10% width. The hidden code and flag fields sit in the first cell ahead of the name
    ''' label.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control60(ByVal __ctrl As Control)
        Dim hdnDocCode As HtmlInputHidden
        Dim hidRemoved As HtmlInputHidden
        Dim hidSaved As HtmlInputHidden
        Dim lblName As Label
        Dim lblSpeciality As Label
        Dim ddlPriority As DropDownList
        Dim hdnPriority As HiddenField
        Dim imgClose As ImageButton
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                <tr>" & vbCrLf & "                                                    <td style=""width: 30%"">" & vbCrLf & "                                                        "))
        hdnDocCode = Me.__BuildControl__control61()
        parser.AddParsedSubObject(hdnDocCode)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                        "))
        hidRemoved = Me.__BuildControl__control62()
        parser.AddParsedSubObject(hidRemoved)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                        "))
        hidSaved = Me.__BuildControl__control63()
        parser.AddParsedSubObject(hidSaved)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                        "))
        lblName = Me.__BuildControl__control64()
        parser.AddParsedSubObject(lblName)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    </td>" & vbCrLf & "                                                    <td style=""width: 30%"">" & vbCrLf & "                                                        "))
        lblSpeciality = Me.__BuildControl__control65()
        parser.AddParsedSubObject(lblSpeciality)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    </td>" & vbCrLf & "                                                    <td style=""width: 20%"">" & vbCrLf & "                                                        "))
        ddlPriority = Me.__BuildControl__control66()
        parser.AddParsedSubObject(ddlPriority)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                        "))
        hdnPriority = Me.__BuildControl__control74()
        parser.AddParsedSubObject(hdnPriority)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    </td>" & vbCrLf & "                                                    <td style=""width: 10%; text-align: right"">" & vbCrLf & "                                                        "))
        imgClose = Me.__BuildControl__control75()
        parser.AddParsedSubObject(imgClose)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    </td>" & vbCrLf & "                                                </tr>" & vbCrLf & "                                            "))
    End Sub

    ''' <summary>
    ''' The footer emits only the closing table tag, so the header and item markup must lie inside
    ''' the table that this closes.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control76(ByVal __ctrl As Control)
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                </table>" & vbCrLf & "                                            "))
    End Sub

    ''' <summary>
    ''' Wires the three templates as CompiledTemplateBuilder delegates. The Repeater calls them when
    ''' it instantiates its header, each data item and its footer. The field assignment lets
    ''' code-behind bind RptSurgeons.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlRptSurgeons() As Repeater
        Dim ctrl As New Repeater()
        Me.RptSurgeons = ctrl
        ctrl.HeaderTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control55))
        ctrl.ItemTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control60))
        ctrl.FooterTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control76))
        ctrl.ID = "RptSurgeons"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControldivSurgeons() As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("div")
        Me.divSurgeons = ctrl
        ctrl.ID = "divSurgeons"
        ' The scrolling wrapper caps the list at 170px height, so long surgeon lists scroll inside
        ' the div instead of growing the page.
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 100%; overflow-y: scroll; max-height: 170px")
        Dim rpt As Repeater
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
        rpt = Me.__BuildControlRptSurgeons()
        parser.AddParsedSubObject(rpt)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        Return ctrl
    End Function

    ''' <summary>
    ''' Anaesthesiologist search box, laid out like txtSurgeon and likewise under the header item's
    ''' naming container.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control78() As TextBox
        Dim ctrl As New TextBox()
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "txtAnesthesiologist"
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "clsDictList")
        CType(ctrl, IAttributeAccessor).SetAttribute("Style", "width: 89%;")
        CType(ctrl, IAttributeAccessor).SetAttribute("placeholder", "Anaesthesiologist")
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control79() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnAnsCode"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control80() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnAnsSpeciality"
        Return ctrl
    End Function

    ''' <summary>
    ''' A distinct CommandName, "AddAns", lets one ItemCommand handler tell an anaesthetist add from
    ''' a surgeon add ("AddSurgeon").
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control81() As ImageButton
        Dim ctrl As New ImageButton()
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ImageUrl = "../Img/add.png"
        CType(ctrl, IAttributeAccessor).SetAttribute("Class", "AddButton")
        ctrl.ID = "imgAddAns"
        ctrl.CommandName = "AddAns"
        ctrl.ToolTip = "Add"
        Return ctrl
    End Function

    ''' <summary>
    ''' Header builder for the anaesthetist repeater, with the same sequence as the surgeon header:
    ''' literal, search box, code and speciality hidden inputs, add button, then close of cell and
    ''' row.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control77(ByVal __ctrl As Control)
        Dim txtAnesthesiologist As TextBox
        Dim hdnCode As HtmlInputHidden
        Dim hdnSpeciality As HtmlInputHidden
        Dim imgAdd As ImageButton
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(35411, 559, True))
        txtAnesthesiologist = Me.__BuildControl__control78()
        parser.AddParsedSubObject(txtAnesthesiologist)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                            "))
        hdnCode = Me.__BuildControl__control79()
        parser.AddParsedSubObject(hdnCode)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                            "))
        hdnSpeciality = Me.__BuildControl__control80()
        parser.AddParsedSubObject(hdnSpeciality)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                            "))
        imgAdd = Me.__BuildControl__control81()
        parser.AddParsedSubObject(imgAdd)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                        </td>" & vbCrLf & "                                                    </tr>" & vbCrLf & "                                            "))
    End Sub

    ''' <summary>
    ''' Per-row anaesthetist code, bound from DO_CODE, the same column name the surgeon rows use.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control83() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnAnsDocCode"
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control83
        Return ctrl
    End Function

    ''' <summary>
    ''' Like the surgeon handlers, this requires a data-bound RepeaterItem as BindingContainer and
    ''' resolves DO_CODE late-bound.
    ''' </summary>
    Public Sub __DataBinding__control83(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As RepeaterItem
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        container = CType(target.BindingContainer, RepeaterItem)
        target.Value = Convert.ToString(container.DataItem("DO_CODE"), CultureInfo.CurrentCulture)
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control84() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidAnsRemoved"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control84
        Return ctrl
    End Function

    ''' <summary>
    ''' Binds "Removed" as text for anaesthetist rows. DBNull becomes an empty string.
    ''' </summary>
    Public Sub __DataBinding__control84(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As RepeaterItem
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        container = CType(target.BindingContainer, RepeaterItem)
        target.Value = Convert.ToString(container.DataItem("Removed"), CultureInfo.CurrentCulture)
    End Sub

End Class
End Namespace
