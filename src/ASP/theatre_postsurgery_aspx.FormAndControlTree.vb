' Builds the post-surgery theatre page's control tree. The tree builder writes the XHTML doctype
' and the html wrapper, adds the head, and then adds a form that holds a script manager, an update
' progress control and an update panel. The panel's content is a template whose builder adds a
' close-button container, a tabs container, fourteen hidden fields and five buttons, with literal
' markup between them. Each builder returns its control and also stores it in the page field of
' the same name, so page code reaches these controls through those fields. FrameworkInitialize
' runs the whole build after pointing the page at the string resource that the resource-based
' literals are cut from.
Imports System.Web.Services
Imports System.Web.Script.Services
Imports System.Web.Script.Serialization
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Data.SqlClient
Imports System.Web
Imports System
Namespace ASP
Partial Public Class theatre_postsurgery_aspx
    Inherits Global.Theatre_PostSurgery

    ''' <summary>
    ''' Stores the new hidden input in hdnDocID before setting anything else, so the field refers to
    ''' the live instance, and sets TemplateControl to this page. The type attribute is written as a
    ''' raw attribute through IAttributeAccessor. The other hidden-field builders repeat these steps
    ''' and differ only in the ID, except hidActivetab.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlhdnDocID() As HtmlInputHidden
        Dim control As HtmlInputHidden = New HtmlInputHidden()
        hdnDocID = control
        control.TemplateControl = Me
        CType(control, IAttributeAccessor).SetAttribute("type", "hidden")
        control.ID = "hdnDocID"
        Return control
    End Function

    ''' <summary>
    ''' Same pattern as hdnDocID: assigns hdnNurseID, binds it to this page and renders it as a
    ''' hidden input with no starting value.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlhdnNurseID() As HtmlInputHidden
        Dim control As HtmlInputHidden = New HtmlInputHidden()
        hdnNurseID = control
        control.TemplateControl = Me
        CType(control, IAttributeAccessor).SetAttribute("type", "hidden")
        control.ID = "hdnNurseID"
        Return control
    End Function

    ''' <summary>
    ''' Assigns hdnStaffID and renders it as a hidden input with no starting value.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlhdnStaffID() As HtmlInputHidden
        Dim control As HtmlInputHidden = New HtmlInputHidden()
        hdnStaffID = control
        control.TemplateControl = Me
        CType(control, IAttributeAccessor).SetAttribute("type", "hidden")
        control.ID = "hdnStaffID"
        Return control
    End Function

    ''' <summary>
    ''' Assigns hdnEquipmentID and renders it as a hidden input with no starting value.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlhdnEquipmentID() As HtmlInputHidden
        Dim control As HtmlInputHidden = New HtmlInputHidden()
        hdnEquipmentID = control
        control.TemplateControl = Me
        CType(control, IAttributeAccessor).SetAttribute("type", "hidden")
        control.ID = "hdnEquipmentID"
        Return control
    End Function

    ''' <summary>
    ''' This is the only hidden field given a starting value. On first render it reports tab1 as
    ''' active. On a postback the posted value replaces this default when post data is loaded, so
    ''' the selected tab persists across round trips.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlhidActivetab() As HtmlInputHidden
        Dim control As HtmlInputHidden = New HtmlInputHidden()
        hidActivetab = control
        control.TemplateControl = Me
        CType(control, IAttributeAccessor).SetAttribute("type", "hidden")
        control.ID = "hidActivetab"
        control.Value = "tab1"
        Return control
    End Function

    ''' <summary>
    ''' Assigns hidPayRoll and renders it as an empty hidden input.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlhidPayRoll() As HtmlInputHidden
        Dim control As HtmlInputHidden = New HtmlInputHidden()
        hidPayRoll = control
        control.TemplateControl = Me
        CType(control, IAttributeAccessor).SetAttribute("type", "hidden")
        control.ID = "hidPayRoll"
        Return control
    End Function

    ''' <summary>
    ''' Assigns hdnResCode and renders it as an empty hidden input.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlhdnResCode() As HtmlInputHidden
        Dim control As HtmlInputHidden = New HtmlInputHidden()
        hdnResCode = control
        control.TemplateControl = Me
        CType(control, IAttributeAccessor).SetAttribute("type", "hidden")
        control.ID = "hdnResCode"
        Return control
    End Function

    ''' <summary>
    ''' Assigns hdnMode and renders it as an empty hidden input.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlhdnMode() As HtmlInputHidden
        Dim control As HtmlInputHidden = New HtmlInputHidden()
        hdnMode = control
        control.TemplateControl = Me
        CType(control, IAttributeAccessor).SetAttribute("type", "hidden")
        control.ID = "hdnMode"
        Return control
    End Function

    ''' <summary>
    ''' Assigns hidSrSlno and renders it as an empty hidden input.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlhidSrSlno() As HtmlInputHidden
        Dim control As HtmlInputHidden = New HtmlInputHidden()
        hidSrSlno = control
        control.TemplateControl = Me
        CType(control, IAttributeAccessor).SetAttribute("type", "hidden")
        control.ID = "hidSrSlno"
        Return control
    End Function

    ''' <summary>
    ''' Assigns hidThCode and renders it as an empty hidden input.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlhidThCode() As HtmlInputHidden
        Dim control As HtmlInputHidden = New HtmlInputHidden()
        hidThCode = control
        control.TemplateControl = Me
        CType(control, IAttributeAccessor).SetAttribute("type", "hidden")
        control.ID = "hidThCode"
        Return control
    End Function

    ''' <summary>
    ''' Assigns hidOtCode and renders it as an empty hidden input.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlhidOtCode() As HtmlInputHidden
        Dim control As HtmlInputHidden = New HtmlInputHidden()
        hidOtCode = control
        control.TemplateControl = Me
        CType(control, IAttributeAccessor).SetAttribute("type", "hidden")
        control.ID = "hidOtCode"
        Return control
    End Function

    ''' <summary>
    ''' Assigns hidIpNo and renders it as an empty hidden input.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlhidIpNo() As HtmlInputHidden
        Dim control As HtmlInputHidden = New HtmlInputHidden()
        hidIpNo = control
        control.TemplateControl = Me
        CType(control, IAttributeAccessor).SetAttribute("type", "hidden")
        control.ID = "hidIpNo"
        Return control
    End Function

    ''' <summary>
    ''' Assigns hidDoCode and renders it as an empty hidden input.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlhidDoCode() As HtmlInputHidden
        Dim control As HtmlInputHidden = New HtmlInputHidden()
        hidDoCode = control
        control.TemplateControl = Me
        CType(control, IAttributeAccessor).SetAttribute("type", "hidden")
        control.ID = "hidDoCode"
        Return control
    End Function

    ''' <summary>
    ''' Assigns hidTheatBookSlno and renders it as an empty hidden input.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlhidTheatBookSlno() As HtmlInputHidden
        Dim control As HtmlInputHidden = New HtmlInputHidden()
        hidTheatBookSlno = control
        control.TemplateControl = Me
        CType(control, IAttributeAccessor).SetAttribute("type", "hidden")
        control.ID = "hidTheatBookSlno"
        Return control
    End Function

    ''' <summary>
    ''' Builds BtnClose with server-side Visible set to False. It produces no markup at all until
    ''' page code sets Visible to True, so client script cannot find it before then. The access key
    ''' O matches the Alt+O in its label.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlBtnClose() As HtmlInputButton
        Dim control As HtmlInputButton = New HtmlInputButton()
        BtnClose = control
        control.TemplateControl = Me
        CType(control, IAttributeAccessor).SetAttribute("type", "button")
        control.ID = "BtnClose"
        CType(control, IAttributeAccessor).SetAttribute("accesskey", "O")
        control.Visible = False
        ' The style value keeps the embedded line break and indentation exactly as written, inside
        ' the attribute.
        CType(control, IAttributeAccessor).SetAttribute("style", "display: block;" & vbCrLf & "                            float: right;")
        control.Value = "Close  [Alt+O]"
        CType(control, IAttributeAccessor).SetAttribute("title", "Click Here To Close Window")
        CType(control, IAttributeAccessor).SetAttribute("class", "NewButton BtnStyle")
        Return control
    End Function

    ''' <summary>
    ''' BtnCancel also starts with server-side Visible set to False, so it is left out of the output
    ''' until page code enables it. Unlike Close and Save, it has no access key.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlBtnCancel() As HtmlInputButton
        Dim control As HtmlInputButton = New HtmlInputButton()
        BtnCancel = control
        control.TemplateControl = Me
        CType(control, IAttributeAccessor).SetAttribute("type", "button")
        control.ID = "BtnCancel"
        control.Visible = False
        CType(control, IAttributeAccessor).SetAttribute("style", "display: block; float: right;")
        control.Value = "Cancel"
        CType(control, IAttributeAccessor).SetAttribute("title", "Click Here To Delete Surgery Entry")
        CType(control, IAttributeAccessor).SetAttribute("class", "NewButton BtnStyle")
        Return control
    End Function

    ''' <summary>
    ''' btnSave is the only button that is both rendered and displayed by default. Its access key S
    ''' matches the Alt+S in its label.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlbtnSave() As HtmlInputButton
        Dim control As HtmlInputButton = New HtmlInputButton()
        btnSave = control
        control.TemplateControl = Me
        CType(control, IAttributeAccessor).SetAttribute("type", "button")
        control.ID = "btnSave"
        CType(control, IAttributeAccessor).SetAttribute("style", "display: block; float: right;")
        control.Value = "Save  [Alt+S]"
        CType(control, IAttributeAccessor).SetAttribute("title", "Click Here To Save")
        CType(control, IAttributeAccessor).SetAttribute("class", "NewButton BtnStyle")
        CType(control, IAttributeAccessor).SetAttribute("accesskey", "S")
        Return control
    End Function

    ''' <summary>
    ''' BtnTempSave is rendered but hidden through CSS display:none. Unlike a button with Visible
    ''' set to False, it stays in the markup, where script can reveal or click it. It has no access
    ''' key.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlBtnTempSave() As HtmlInputButton
        Dim control As HtmlInputButton = New HtmlInputButton()
        BtnTempSave = control
        control.TemplateControl = Me
        CType(control, IAttributeAccessor).SetAttribute("type", "button")
        control.ID = "BtnTempSave"
        CType(control, IAttributeAccessor).SetAttribute("style", "display: none; float: right;")
        control.Value = "Save"
        CType(control, IAttributeAccessor).SetAttribute("title", "Click Here To Save")
        CType(control, IAttributeAccessor).SetAttribute("class", "NewButton BtnStyle")
        Return control
    End Function

    ''' <summary>
    ''' BtnDelete gets only an ID and a display:none style, with no label or title. It exists in the
    ''' markup but is never shown by this builder.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlBtnDelete() As HtmlInputButton
        Dim control As HtmlInputButton = New HtmlInputButton()
        BtnDelete = control
        control.TemplateControl = Me
        CType(control, IAttributeAccessor).SetAttribute("type", "button")
        control.ID = "BtnDelete"
        CType(control, IAttributeAccessor).SetAttribute("style", "display: none;")
        Return control
    End Function

    ''' <summary>
    ''' Fills the update panel's content container when its template is instantiated. The order of
    ''' AddParsedSubObject calls is the render order, so the hidden fields sit between the tabs
    ''' container and the button row. Literal text controls separate each control.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Sub __BuildControl__control13(ByVal __ctrl As Control)
        Dim parser As IParserAccessor = __ctrl
        ' Takes 272 characters starting at offset 42008 from the string resource set in
        ' FrameworkInitialize. That pointer must already be in place when this template runs.
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(42008, 272, True))
        ' Assigns the close-button container to its page field as a side effect before it is added
        ' here.
        Dim divRightCloseButton As HtmlGenericControl = __BuildControlDivRightCloseButton()
        parser.AddParsedSubObject(divRightCloseButton)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                &nbsp;" & vbCrLf & "                "))
        ' Builds the tabs container, which appears just before the hidden fields.
        Dim tabsContainer As HtmlGenericControl = __BuildControltabs_container()
        parser.AddParsedSubObject(tabsContainer)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                <div class=""Clear"">" & vbCrLf & "                </div>" & vbCrLf & "                "))
        Dim docIdField As HtmlInputHidden = __BuildControlhdnDocID()
        parser.AddParsedSubObject(docIdField)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
        Dim nurseIdField As HtmlInputHidden = __BuildControlhdnNurseID()
        parser.AddParsedSubObject(nurseIdField)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
        Dim staffIdField As HtmlInputHidden = __BuildControlhdnStaffID()
        parser.AddParsedSubObject(staffIdField)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
        Dim equipmentIdField As HtmlInputHidden = __BuildControlhdnEquipmentID()
        parser.AddParsedSubObject(equipmentIdField)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
        Dim activeTabField As HtmlInputHidden = __BuildControlhidActivetab()
        parser.AddParsedSubObject(activeTabField)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
        Dim payRollField As HtmlInputHidden = __BuildControlhidPayRoll()
        parser.AddParsedSubObject(payRollField)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
        Dim resCodeField As HtmlInputHidden = __BuildControlhdnResCode()
        parser.AddParsedSubObject(resCodeField)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
        Dim modeField As HtmlInputHidden = __BuildControlhdnMode()
        parser.AddParsedSubObject(modeField)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "                "))
        Dim srSlnoField As HtmlInputHidden = __BuildControlhidSrSlno()
        parser.AddParsedSubObject(srSlnoField)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
        Dim thCodeField As HtmlInputHidden = __BuildControlhidThCode()
        parser.AddParsedSubObject(thCodeField)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
        Dim otCodeField As HtmlInputHidden = __BuildControlhidOtCode()
        parser.AddParsedSubObject(otCodeField)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
        Dim ipNoField As HtmlInputHidden = __BuildControlhidIpNo()
        parser.AddParsedSubObject(ipNoField)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
        Dim doCodeField As HtmlInputHidden = __BuildControlhidDoCode()
        parser.AddParsedSubObject(doCodeField)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                 "))
        Dim theatBookSlnoField As HtmlInputHidden = __BuildControlhidTheatBookSlno()
        parser.AddParsedSubObject(theatBookSlnoField)
        ' Takes a second slice of 376 characters at offset 42280. Since 42008 + 272 = 42280, it
        ' starts exactly where the first slice ended.
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(42280, 376, True))
        Dim closeButton As HtmlInputButton = __BuildControlBtnClose()
        parser.AddParsedSubObject(closeButton)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        Dim cancelButton As HtmlInputButton = __BuildControlBtnCancel()
        parser.AddParsedSubObject(cancelButton)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        Dim saveButton As HtmlInputButton = __BuildControlbtnSave()
        parser.AddParsedSubObject(saveButton)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        Dim tempSaveButton As HtmlInputButton = __BuildControlBtnTempSave()
        parser.AddParsedSubObject(tempSaveButton)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        Dim deleteButton As HtmlInputButton = __BuildControlBtnDelete()
        parser.AddParsedSubObject(deleteButton)
        ' Closing tags for three div elements, which end the template's markup after the button
        ' row.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    </div>" & vbCrLf & "                </div>" & vbCrLf & "            </div>" & vbCrLf & "        "))
    End Sub

    ''' <summary>
    ''' The panel is given a template rather than child controls. The controls in
    ''' __BuildControl__control13, including hdnDocID and the buttons, are created only when the
    ''' panel instantiates the template, and their page fields stay unset until then.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlupdMessage() As UpdatePanel
        Dim control As UpdatePanel = New UpdatePanel()
        updMessage = control
        control.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control13))
        control.ID = "updMessage"
        Return control
    End Function

    ''' <summary>
    ''' Assigns form1 and adds its children in a fixed order. The script manager comes first because
    ''' the update progress and update panel that follow need a ScriptManager placed before them on
    ''' the page.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlform1() As HtmlForm
        Dim control As HtmlForm = New HtmlForm()
        form1 = control
        control.ID = "form1"
        Dim scriptManager As ScriptManager
        Dim updateProgress As UpdateProgress
        Dim updatePanel As UpdatePanel
        Dim parser As IParserAccessor = control
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        scriptManager = __BuildControlscript1()
        parser.AddParsedSubObject(scriptManager)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        updateProgress = __BuildControlUpdateProgress1()
        parser.AddParsedSubObject(updateProgress)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        updatePanel = __BuildControlupdMessage()
        parser.AddParsedSubObject(updatePanel)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        Return control
    End Function

    ''' <summary>
    ''' Builds the top-level tree directly on the page instance. InitializeCulture is called before
    ''' any control is created, so culture settings are in effect while the tree is built. The head
    ''' comes from __BuildControl__control2 and sits between the html opening literal and the body
    ''' literal.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Sub __BuildControlTree(ByVal __ctrl As theatre_postsurgery_aspx)
        InitializeCulture()
        Dim head As HtmlHead
        Dim form As HtmlForm
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "<!DOCTYPE html PUBLIC ""-//W3C//DTD XHTML 1.0 Transitional//EN"" ""http://www.w3.org/TR/xhtml1/DTD/xhtml1-transitional.dtd"">" & vbCrLf & "<html xmlns=""http://www.w3.org/1999/xhtml"">" & vbCrLf))
        head = __BuildControl__control2()
        parser.AddParsedSubObject(head)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "<body>" & vbCrLf & "    "))
        form = __BuildControlform1()
        parser.AddParsedSubObject(form)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "</body>" & vbCrLf & "</html>" & vbCrLf))
    End Sub

    ''' <summary>
    ''' Runs the page's initialization sequence. SetStringResourcePointer must come before
    ''' __BuildControlTree, because the resource-based literals inside the update panel template
    ''' read their text by offset from that resource.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub FrameworkInitialize()
        MyBase.FrameworkInitialize()
        Me.SetStringResourcePointer(__stringResource, 0)
        __BuildControlTree(Me)
        ' Registers the page's file dependencies so that a change in any of them invalidates this
        ' page type.
        AddWrappedFileDependencies(__fileDependencies)
        ' Turns on request validation, so reading the form, query string or cookies with
        ' potentially dangerous input raises an exception.
        Request.ValidateInput()
    End Sub

    ''' <summary>
    ''' Returns a fixed constant that identifies this page type to the framework. It is the same on
    ''' every call and every instance.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Overrides Function GetTypeHashCode() As Integer
        Return -836376383
    End Function

    ''' <summary>
    ''' Passes straight through to the base page's request processing, with no extra steps.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Overrides Sub ProcessRequest(ByVal context As System.Web.HttpContext)
        MyBase.ProcessRequest(context)
    End Sub
End Class
End Namespace

Namespace __ASP
''' <summary>
''' Creates instances of the page class through a direct constructor call. The private constructor
''' means the factory itself is never instantiated.
''' </summary>
Friend Class FastObjectFactory_app_web_postsurgery_aspx_baf75564
    Private Sub New()
    End Sub

    ''' <summary>
    ''' Returns a new, separate page object on each call, typed as Object for callers that only need
    ''' a generic handler instance.
    ''' </summary>
    Public Shared Function Create_ASP_theatre_postsurgery_aspx() As Object
        Return New Global.ASP.theatre_postsurgery_aspx()
    End Function
End Class
End Namespace
