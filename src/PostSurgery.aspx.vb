' Records the post-surgery details of one theatre booking. On the first request it reads the
' booking number from the query string, fills the surgery fields, the diagnosis list and the staff
' and equipment lists from the business layer, and on save sends everything back as one
' PostSurgeryDTO. Each list is a Repeater whose header (for diagnoses, the footer) holds the entry
' inputs; an accepted add or a delete rebuilds a DataTable from the posted items and binds it
' again. Hidden fields and ViewState carry state between postbacks, and most handlers catch errors
' and log them through GenFunction.
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports System.Configuration
Imports Cylaza.Mediware.CAS.Core
Imports Cylaza.Mediware.CAS.Domain

Public Class Theatre_PostSurgery
    Inherits System.Web.UI.Page

    Protected WithEvents script1 As System.Web.UI.ScriptManager
    Protected WithEvents UpdateProgress1 As System.Web.UI.UpdateProgress
    Protected WithEvents DivRightCloseButton As System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents txtSurgery As System.Web.UI.HtmlControls.HtmlInputText
    Protected WithEvents hidSurgCode As System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents lblSurgeryType As System.Web.UI.HtmlControls.HtmlInputText
    Protected WithEvents txtAnesthType As System.Web.UI.HtmlControls.HtmlInputText
    Protected WithEvents hidAnesthTypeCode As System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents txtSurStartTime As System.Web.UI.HtmlControls.HtmlInputText
    Protected WithEvents txtSurEndTime As System.Web.UI.HtmlControls.HtmlInputText
    Protected WithEvents txtSurgeryDuration As System.Web.UI.HtmlControls.HtmlInputText
    Protected WithEvents txtSurRemarks As System.Web.UI.HtmlControls.HtmlInputText
    Protected WithEvents cmbPriority As System.Web.UI.WebControls.DropDownList
    Protected WithEvents RptDiagnosis As System.Web.UI.WebControls.Repeater
    Protected WithEvents divSurgeryDetails As System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents btnConfYes As System.Web.UI.HtmlControls.HtmlInputButton
    Protected WithEvents btnConfNo As System.Web.UI.HtmlControls.HtmlInputButton
    Protected WithEvents divSurgeryConfirmation As System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents btnDocConfYes As System.Web.UI.HtmlControls.HtmlInputButton
    Protected WithEvents btnDocCinNo As System.Web.UI.HtmlControls.HtmlInputButton
    Protected WithEvents divDoctConfirm As System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents RptSurgeons As System.Web.UI.WebControls.Repeater
    Protected WithEvents divSurgeons As System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents RptAnesthesiologists As System.Web.UI.WebControls.Repeater
    Protected WithEvents divAnesthesiologists As System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents rptScrubNurses As System.Web.UI.WebControls.Repeater
    Protected WithEvents DivRepeater As System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents rptCirculatoryNurses As System.Web.UI.WebControls.Repeater
    Protected WithEvents Div3 As System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents rptOtherStaffs As System.Web.UI.WebControls.Repeater
    Protected WithEvents divRptOtherStaffs As System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents ddlTemplate As System.Web.UI.WebControls.DropDownList
    Protected WithEvents rptEquipments As System.Web.UI.WebControls.Repeater
    Protected WithEvents divRptrEquipments As System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents divDoctorDetails As System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents tabs_container As System.Web.UI.HtmlControls.HtmlGenericControl
    ''' <summary>
    ''' Comma-separated codes of the surgeons and anesthesiologists in the two doctor lists, so both
    ''' lists share one field. BindRepeaters builds it from the booking, the add handlers append a
    ''' code, and DeleteSurgeon and DeleteAnesthesiologist cut one out.
    ''' </summary>
    Protected WithEvents hdnDocID As System.Web.UI.HtmlControls.HtmlInputHidden
    ''' <summary>
    ''' Comma-separated nurse numbers of both the scrub and the circulatory lists, kept the same way
    ''' as hdnDocID by BindRepeaters and the two nurse handlers.
    ''' </summary>
    Protected WithEvents hdnNurseID As System.Web.UI.HtmlControls.HtmlInputHidden
    ''' <summary>
    ''' Comma-separated user codes of the other-staff list, built from the OT rows of the booking
    ''' and changed by the other-staff add and delete commands.
    ''' </summary>
    Protected WithEvents hdnStaffID As System.Web.UI.HtmlControls.HtmlInputHidden
    ''' <summary>
    ''' Comma-separated equipment codes, built from the booking's equipment rows, appended to by the
    ''' equipment add command and by choosing a template, and cut down by the equipment delete
    ''' command.
    ''' </summary>
    Protected WithEvents hdnEquipmentID As System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hidActivetab As System.Web.UI.HtmlControls.HtmlInputHidden
    ''' <summary>
    ''' Holds the "otherstaff" application setting as BindRepeaters read it, with "N" when the
    ''' setting is absent.
    ''' </summary>
    Protected WithEvents hidPayRoll As System.Web.UI.HtmlControls.HtmlInputHidden
    ''' <summary>
    ''' Cleared at the start of every surgeon or anesthesiologist command and set to the command
    ''' argument when that command is a delete.
    ''' </summary>
    Protected WithEvents hdnResCode As System.Web.UI.HtmlControls.HtmlInputHidden
    ''' <summary>
    ''' Holds "E" from an EditDiagnosis command until the next accepted AddDiagnosis; in that state
    ''' AddDiagnosis overwrites the row with the footer's item number instead of adding a new row,
    ''' then clears the mode.
    ''' </summary>
    Protected WithEvents hdnMode As System.Web.UI.HtmlControls.HtmlInputHidden
    ''' <summary>
    ''' SR_SLNO of the booking, or "" when the column is null; it is copied into each diagnosis row
    ''' loaded and into each diagnosis DTO on save.
    ''' </summary>
    Protected WithEvents hidSrSlno As System.Web.UI.HtmlControls.HtmlInputHidden
    ''' <summary>
    ''' Like the OT and DO codes below, filled from the booking row by LoadOldTheatreBooking and
    ''' copied unchanged into the TheaterBookDTO on save.
    ''' </summary>
    Protected WithEvents hidThCode As System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hidOtCode As System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hidIpNo As System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hidDoCode As System.Web.UI.HtmlControls.HtmlInputHidden
    ''' <summary>
    ''' The booking being edited: set from the TbSlno request value on the first load and replaced
    ''' by the new booking number after a successful save; LoadOldTheatreBooking and BindRepeaters
    ''' both read it.
    ''' </summary>
    Protected WithEvents hidTheatBookSlno As System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents BtnClose As System.Web.UI.HtmlControls.HtmlInputButton
    Protected WithEvents BtnCancel As System.Web.UI.HtmlControls.HtmlInputButton
    Protected WithEvents btnSave As System.Web.UI.HtmlControls.HtmlInputButton
    Protected WithEvents BtnTempSave As System.Web.UI.HtmlControls.HtmlInputButton
    Protected WithEvents BtnDelete As System.Web.UI.HtmlControls.HtmlInputButton
    Protected WithEvents updMessage As System.Web.UI.UpdatePanel
    Protected WithEvents form1 As System.Web.UI.HtmlControls.HtmlForm

    ''' <summary>
    ''' Page helper used for the session check, error logging, queuing client script and date
    ''' parsing.
    ''' </summary>
    Dim _genFun As New GenFunction
    ''' <summary>
    ''' Count of diagnoses marked as principal (level "1"), raised by CheckPrincipleDiagnosis;
    ''' callers set it to 0 first because the function only adds to it.
    ''' </summary>
    Dim pCount As Integer

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ' Runs on every request, postbacks included, before any data is loaded or any command
            ' handled.
            _genFun.CheckSession()

            ' Data is loaded only on the first request. On postbacks the handlers rebuild each
            ' list from the posted item controls, and a reload here would replace those unsaved
            ' changes with the stored booking.
            If Not IsPostBack Then
                FillTemplateDdl()
                ' CheckPostSurgery reads TbSlno straight from the request, so it can run before
                ' the hidden booking number is set; it must run on this first request because it
                ' sets the ViewState flag that the save reads.
                CheckPostSurgery()

                ' Must be set before LoadOldTheatreBooking, since it and BindRepeaters take the
                ' booking number from this field and not from the request.
                hidTheatBookSlno.Value = Request("TbSlno")

                ' Bound once to an empty table, each list gets its entry row (its header), also when
                ' the booking has no rows of its type and BindRepeaters leaves it unbound.
                For Each list As Repeater In {RptSurgeons, RptAnesthesiologists, rptScrubNurses, rptCirculatoryNurses, rptOtherStaffs, rptEquipments}
                    list.DataSource = New DataTable
                    list.DataBind()
                Next
                ' Runs after the empty binds, so a list that has rows in the booking is bound a
                ' second time with them, and a list without rows keeps its empty bind and header.
                LoadOldTheatreBooking()
            End If
        Catch ex As Exception
            ' Every catch in the page logs the same pattern: method name, exception message, raw
            ' URL and exception source. The request then carries on with whatever controls were
            ' set before the failure.
            _genFun.AddToLogFile("Method Name : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception Name: " & ex.Message & " Exception Path : " & Request.RawUrl & " Exception Source : " & ex.Source, "", "", Nothing)
        End Try

    End Sub

#Region " Pre-Property "

    ''' <summary>
    ''' Fills the page from the stored booking: surgery fields first, then the diagnosis list, then
    ''' the staff and equipment lists through BindRepeaters. Called on the first load and again
    ''' after a successful save, with the new booking number in hidTheatBookSlno.
    ''' </summary>
    Private Sub LoadOldTheatreBooking()

        Try
            Dim tbSlno As String
            tbSlno = hidTheatBookSlno.Value

            '================ Loads diagnosis =======================
            Dim tableDia As DataTable
            ' The same nine columns that RptDiagnosis_ItemCommand builds, so the item template
            ' binds the same fields whether rows come from the database or from posted items.
            tableDia = New DataTable
            tableDia.Columns.Add("DiagnosisName")
            tableDia.Columns.Add("DiagnosisCode")
            tableDia.Columns.Add("DiagnosisVersion")
            tableDia.Columns.Add("DiagnosisLevel")
            tableDia.Columns.Add("DiagnosisType")
            tableDia.Columns.Add("SrCode")
            tableDia.Columns.Add("SUR_SLNO")
            tableDia.Columns.Add("ItemSlno")
            tableDia.Columns.Add("Removed")

            Dim dtdia As DataTable
            ' The diagnosis query takes the raw booking number, while the booking query below
            ' takes it as a quoted literal.
            dtdia = New TheaterBLL().GetDiagnosisByTbSlno(tbSlno)

            Dim dt As New DataTable
            ' The number is wrapped in single quotes with inner quotes doubled before it is
            ' passed: 1042 becomes '1042' and a'b becomes 'a''b'.
            dt = New TheaterBLL().GetBookingDetailsWithTbslno("'" & tbSlno.Replace("'", "''") & "'", Session("HoCode"))

            ' With no booking row the surgery fields keep their markup values, but the diagnosis
            ' and staff lists are still loaded below.
            If Not IsNothing(dt) AndAlso dt.Rows.Count > 0 Then
                hidSurgCode.Value = dt.Rows(0).Item("SurgCode")
                txtSurgery.Value = dt.Rows(0).Item("SugeryName")
                txtSurStartTime.Value = dt.Rows(0).Item("ScheStrTime")
                txtSurEndTime.Value = dt.Rows(0).Item("ScheEndTime")
                txtSurgeryDuration.Value = dt.Rows(0).Item("Duration")
                ' Null remarks, anesthesia descriptions and codes become "" so the inputs never
                ' receive DBNull.
                txtSurRemarks.Value = If(Not IsDBNull(dt.Rows(0).Item("Remarks")), dt.Rows(0).Item("Remarks"), "")

                txtAnesthType.Value = If(Not IsDBNull(dt.Rows(0).Item("ANC_DESC")), dt.Rows(0).Item("ANC_DESC"), "")
                hidAnesthTypeCode.Value = If(Not IsDBNull(dt.Rows(0).Item("AN_CODE")), dt.Rows(0).Item("AN_CODE"), "")

                ' The stored priority has to match an item of cmbPriority; setting a value that is
                ' not among the items throws, and the catch below then skips everything after it,
                ' the diagnosis list and BindRepeaters included.
                cmbPriority.SelectedValue = dt.Rows(0).Item("SRC_PRIORITY")
                hidSrSlno.Value = If(IsDBNull(dt.Rows(0).Item("SR_SLNO")), "", dt.Rows(0).Item("SR_SLNO"))

                hidThCode.Value = dt.Rows(0).Item("TH_CODE")
                hidOtCode.Value = dt.Rows(0).Item("OT_CODE")
                hidDoCode.Value = dt.Rows(0).Item("DO_CODE")

                Dim ds As DataTable
                ' The surgery type is found by surgery name, not by code: the first matching row's
                ' ST_CODE is looked up. A null ST_CODE clears the type field, while a code with no
                ' type row leaves the field as it was.
                ds = New IPSurgeryRequestBLL().GetSurgeryNameByType("", txtSurgery.Value, Session("HoCode"))

                If ds.Rows.Count > 0 Then
                    If Not IsDBNull(ds.Rows(0).Item("ST_CODE")) Then
                        Dim dt1 As DataTable
                        dt1 = New IPSurgeryRequestBLL().GetSurgeryType(ds.Rows(0).Item("ST_CODE"))
                        If dt1.Rows.Count > 0 Then
                            lblSurgeryType.Value = dt1.Rows(0).Item("STC_DESC")
                        End If
                    Else
                        lblSurgeryType.Value = ""
                    End If
                End If
            End If

            Dim dr As DataRow
            ' Each stored diagnosis is copied into the column names the repeater binds; level and
            ' type keep their raw stored values so they can be matched against the dropdown values
            ' after the bind.
            If dtdia.Rows.Count > 0 Then
                For Each row As DataRow In dtdia.Rows
                    dr = tableDia.NewRow
                    dr("DiagnosisName") = row.Item("ICC_desc")
                    dr("DiagnosisCode") = row.Item("ic_code")
                    dr("DiagnosisVersion") = row.Item("ICC_VERSION")
                    dr("DiagnosisLevel") = row.Item("sdn_primary")
                    dr("DiagnosisType") = row.Item("sdn_report")
                    ' These come from the hidden fields filled from the booking row above, so that
                    ' block must run first; with no booking row they carry whatever the fields
                    ' held before.
                    dr("SrCode") = hidSurgCode.Value
                    dr("SUR_SLNO") = hidSrSlno.Value
                    ' Rows loaded here have an empty item number. The list numbers its rows by
                    ' position when bound (hidItemSlno), and edit and delete match rows by that.
                    dr("ItemSlno") = ""
                    ' 0 keeps the row visible, since RptDiagnosis_ItemDataBound hides only rows
                    ' whose removed flag is 1.
                    dr("Removed") = 0
                    tableDia.Rows.Add(dr)

                Next
            End If


            ' The dropdowns in the item template cannot be set through the bind, so their values
            ' are pushed in after it, below.
            RptDiagnosis.DataSource = tableDia
            RptDiagnosis.DataBind()

            With RptDiagnosis
                ' Item i corresponds to table row i because Items keeps every bound row, hidden
                ' ones included. A level or type missing from the dropdown's items throws, and the
                ' catch skips the remaining rows and BindRepeaters.
                For i As Integer = 0 To RptDiagnosis.Items.Count - 1
                    CType(.Items(i).FindControl("cmbDiagLevel"), System.Web.UI.WebControls.DropDownList).SelectedValue = tableDia.Rows(i).Item("DiagnosisLevel")
                    CType(.Items(i).FindControl("cmbDiagType"), System.Web.UI.WebControls.DropDownList).SelectedValue = tableDia.Rows(i).Item("DiagnosisType")

                Next
            End With
            '=============end of diagnosis================

            BindRepeaters()
        Catch ex As Exception
            _genFun.AddToLogFile("Method Name : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception Name: " & ex.Message & " Exception Path : " & Request.RawUrl & " Exception Source : " & ex.Source, "", "", Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Loads the booking's surgeons, anesthesiologists, nurses, other staff and equipment into
    ''' their lists and rebuilds the four hidden code lists from the same rows.
    ''' </summary>
    Private Sub BindRepeaters()
        Try
            Dim otherStaffs As String
            ' A missing setting becomes "N"; the value is passed to the staff query and compared
            ' with "Y" at the end to tick the header checkbox.
            otherStaffs = ConfigurationManager.AppSettings("otherstaff")
            If IsNothing(otherStaffs) Then
                otherStaffs = "N"
            End If

            hidPayRoll.Value = otherStaffs
            ' On the reload after a save the lists still hold the posted codes; they are built
            ' again from the booking.
            hdnDocID.Value = ""
            hdnNurseID.Value = ""
            hdnStaffID.Value = ""
            hdnEquipmentID.Value = ""
            ' One query returns the staff rows of every type for the booking; they are told apart
            ' by TBC_TYPE: SR surgeon, AN anesthesiologist, SN scrub nurse, CN circulatory nurse,
            ' OT other staff.
            Dim dt As DataTable = New TheaterBLL().GetResourceAssignmentsByTb_Slno(hidTheatBookSlno.Value, otherStaffs)

            ' With no rows no list is rebound, so each keeps what it was bound to before: the
            ' empty table on the first load, or the posted rows on the reload after a save.
            If Not IsNothing(dt) Then
                If dt.Rows.Count > 0 Then

                    ' The Count guard is needed because CopyToDataTable throws on an empty set of
                    ' rows; a type with no rows leaves its list unbound here.
                    Dim DrSurgeons As DataRow() = dt.Select("TBC_TYPE= 'SR' ")
                    If DrSurgeons.Count > 0 Then
                        RptSurgeons.DataSource = DrSurgeons.CopyToDataTable()
                        RptSurgeons.DataBind()
                    End If
                    Dim DrAnesth As DataRow() = dt.Select("TBC_TYPE= 'AN' ")
                    If DrAnesth.Count > 0 Then
                        RptAnesthesiologists.DataSource = DrAnesth.CopyToDataTable()
                        RptAnesthesiologists.DataBind()
                    End If

                    Dim DrScrubNurse As DataRow() = dt.Select("TBC_TYPE= 'SN' ")
                    If DrScrubNurse.Count > 0 Then
                        rptScrubNurses.DataSource = DrScrubNurse.CopyToDataTable()
                        rptScrubNurses.DataBind()
                    End If
                    Dim DrCircNurse As DataRow() = dt.Select("TBC_TYPE= 'CN' ")
                    If DrCircNurse.Count > 0 Then
                        rptCirculatoryNurses.DataSource = DrCircNurse.CopyToDataTable()
                        rptCirculatoryNurses.DataBind()
                    End If
                    Dim DrOtherStaff As DataRow() = dt.Select("TBC_TYPE='OT'")
                    If DrOtherStaff.Count > 0 Then
                        rptOtherStaffs.DataSource = DrOtherStaff.CopyToDataTable()
                        rptOtherStaffs.DataBind()
                    End If

                    Dim drowsurg As DataRow
                    Dim drowsStaff As DataRow

                    ' Codes are appended with a leading comma: rows D1 and D2 give ",D1,D2", which
                    ' the TrimStart calls below turn into "D1,D2". Surgeons and anesthesiologists
                    ' go into the same field.
                    For Each drowsurg In dt.Select("TBC_TYPE='SR' or TBC_TYPE='AN'")
                        hdnDocID.Value = hdnDocID.Value + "," + drowsurg("DO_CODE")
                    Next
                    ' The filter already limits the rows to SN, CN and OT; the inner test sends
                    ' nurse numbers (nr_slno) of both nurse types to hdnNurseID and user codes of
                    ' OT rows to hdnStaffID.
                    For Each drowsStaff In dt.Select("TBC_TYPE='SN' or TBC_TYPE='CN' or TBC_TYPE='OT'")
                        If drowsStaff("TBC_TYPE") = "SN" Or drowsStaff("TBC_TYPE") = "CN" Then
                            hdnNurseID.Value = hdnNurseID.Value + "," + drowsStaff("nr_slno")
                        ElseIf drowsStaff("TBC_TYPE") = "OT" Then
                            hdnStaffID.Value = hdnStaffID.Value + "," + drowsStaff("US_CODE")
                        End If
                    Next

                End If


            End If
            ' The staff table is emptied and the variable then reused for the equipment rows, read
            ' by hospital code from the session and the booking number.
            dt.Clear()
            dt = New TheaterBLL().GetEquipmentAssignmentsByTb_Slno(Session("HoCode"), hidTheatBookSlno.Value)

            If Not IsNothing(dt) Then
                If dt.Rows.Count > 0 Then
                    rptEquipments.DataSource = dt
                    rptEquipments.DataBind()
                End If
            End If
            ' Each equipment row's EQ_CODE is appended with a leading comma, as for the staff
            ' lists.
            For Each row As DataRow In dt.Rows

                hdnEquipmentID.Value = hdnEquipmentID.Value + "," + row.Item("EQ_CODE")
            Next
            ' Drops the one leading comma the joins leave: ",E1,E2" becomes "E1,E2", and an empty
            ' list stays empty.
            hdnDocID.Value = hdnDocID.Value.TrimStart(",")
            hdnNurseID.Value = hdnNurseID.Value.TrimStart(",")
            hdnStaffID.Value = hdnStaffID.Value.TrimStart(",")
            hdnEquipmentID.Value = hdnEquipmentID.Value.TrimStart(",")

            ' With the setting "Y" the chkEmpMast checkbox in the other-staff header is ticked;
            ' the header exists because every list was bound at least once in Page_Load.
            If otherStaffs = "Y" Then
                With rptOtherStaffs
                    CType(.Controls(0).Controls(0).FindControl("chkEmpMast"), System.Web.UI.HtmlControls.HtmlInputCheckBox).Checked = True
                End With
            End If

        Catch ex As Exception
            _genFun.AddToLogFile("Method Name : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception Name: " & ex.Message & " Exception Path : " & Request.RawUrl & " Exception Source : " & ex.Source, "", "", Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Fills the equipment template dropdown from the template master, with ETN_SLNO as value and
    ''' ETC_DESC as text, and puts a placeholder on top.
    ''' </summary>
    Private Sub FillTemplateDdl()
        Try
            Dim dt As DataTable = New TheaterBLL().GetEquipmentTemplateMaster

            If Not IsNothing(dt) And dt.Rows.Count > 0 Then
                ddlTemplate.DataSource = dt
                ddlTemplate.DataValueField = "ETN_SLNO"
                ddlTemplate.DataTextField = "ETC_DESC"

                ddlTemplate.DataBind()

            End If
            ' Inserted after DataBind, since the bind replaces the item list; the placeholder with
            ' value "0" is therefore present also when the master has no rows.
            ddlTemplate.Items.Insert(0, New ListItem("--Select Template--", "0"))

        Catch ex As Exception
            _genFun.AddToLogFile("Method Name : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception Name: " & ex.Message & " Exception Path : " & Request.RawUrl & " Exception Source : " & ex.Source, "", "", Nothing)
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Choosing a template replaces the equipment list with the template's equipment rows and adds
    ''' their codes to hdnEquipmentID. The selected value goes through CInt, so the placeholder asks
    ''' for template 0.
    ''' </summary>
    Protected Sub ddlTemplate_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ddlTemplate.SelectedIndexChanged
        Try
            Dim dt As DataTable
            dt = New TheaterBLL().GetEquipmentTemplateDetails(CInt(ddlTemplate.SelectedValue))


            ' An empty result leaves the equipment list as it was bound before.
            If Not IsNothing(dt) And dt.Rows.Count > 0 Then
                rptEquipments.DataSource = dt
                rptEquipments.DataBind()

            End If
            ' The codes are appended to whatever hdnEquipmentID already holds; the field is not
            ' cleared first.
            For Each row As DataRow In dt.Rows

                hdnEquipmentID.Value = hdnEquipmentID.Value + "," + row.Item("EQ_CODE")
            Next
            hdnEquipmentID.Value = hdnEquipmentID.Value.TrimStart(",")
        Catch ex As Exception
            _genFun.AddToLogFile("Method Name : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception Name: " & ex.Message & " Exception Path : " & Request.RawUrl & " Exception Source : " & ex.Source, "", "", Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Handles both confirmation Yes buttons: it hides both prompts and shows both detail panels,
    ''' the same visibility CheckPostSurgery sets when a post-surgery record exists. No data is
    ''' loaded here; that happened on the first request.
    ''' </summary>
    Protected Sub btnConfYes_ServerClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnConfYes.ServerClick, btnDocConfYes.ServerClick
        Try
            divSurgeryConfirmation.Visible = False
            divDoctConfirm.Visible = False

            divSurgeryDetails.Visible = True
            divDoctorDetails.Visible = True

        Catch ex As Exception
            _genFun.AddToLogFile("Method Name : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception Name: " & ex.Message & " Exception Path : " & Request.RawUrl & " Exception Source : " & ex.Source, "", "", Nothing)
        End Try
    End Sub

#Region "Pre-surgery"
#Region "Surgeons"

    ''' <summary>
    ''' Adds a surgeon from the header inputs or deletes one. Both paths rebuild a DataTable from
    ''' the posted items, since the Repeater keeps no data source between postbacks, and bind it
    ''' again.
    ''' </summary>
    Protected Sub RptSurgeons_ItemCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.RepeaterCommandEventArgs) Handles RptSurgeons.ItemCommand
        Dim ResourcesTabl As New DataTable

        Dim rownotnew As DataRow
        Dim RepeaterCount As Integer = 0
        Dim i As Integer
        Dim StrRowFilter As String = ""
        hdnResCode.Value = String.Empty
        Try
            ResourcesTabl.Columns.Add("DO_CODE")
            ResourcesTabl.Columns.Add("DOC_NAME")
            ResourcesTabl.Columns.Add("SPECIALITY")
            ResourcesTabl.Columns.Add("Priority")
            ResourcesTabl.Columns.Add("Removed")
            ResourcesTabl.Columns.Add("Saved")
            ResourcesTabl.Columns.Add("ResourcePriority")

            ' Makes the Select filters below compare codes with case, so "d1" and "D1" count as
            ' different surgeons.
            ResourcesTabl.CaseSensitive = True

            Select Case e.CommandName
                Case "AddSurgeon"
                    Dim rpt As New Repeater
                    Dim ddlbox As New DropDownList
                    ' The entry inputs live in the header template: Controls(0) is the header item
                    ' and FindControl is called on its first child.
                    Dim parent As Control = RptSurgeons.Controls(0).Controls(0)

                    ' The code is tested, not the typed name: text in txtSurgeon without a code in
                    ' hdnSurCode is refused with a warning and focus goes back to the name box.
                    If CType(parent.FindControl("hdnSurCode"), HtmlInputHidden).Value = "" Then
                        _genFun.RunScript(Me, "ShowError('Warning','Surgeon Name Cannot be Blank');", False)
                        CType(parent.FindControl("txtSurgeon"), TextBox).Focus()
                        Exit Sub
                    End If
                    With RptSurgeons
                        ResourcesTabl.Clear()
                        ' Every item is copied, hidden removed ones included, so saved rows marked
                        ' removed survive the rebind. Priority is renumbered by position: three
                        ' items get 1, 2 and 3.
                        For i = 0 To RptSurgeons.Items.Count - 1
                            rownotnew = ResourcesTabl.NewRow()
                            rownotnew("DO_CODE") = CType(.Items(i).FindControl("hdnSurDocCode"), HtmlInputHidden).Value
                            rownotnew("DOC_NAME") = CType(.Items(i).FindControl("lblSurgeonName"), Label).Text
                            rownotnew("SPECIALITY") = CType(.Items(i).FindControl("lblSurSpeciality"), Label).Text
                            rownotnew("Removed") = CType(.Items(i).FindControl("hidSurRemoved"), HtmlInputHidden).Value
                            rownotnew("Saved") = CType(.Items(i).FindControl("hidSurSaved"), HtmlInputHidden).Value
                            rownotnew("Priority") = i + 1
                            rownotnew("ResourcePriority") = CType(.Items(i).FindControl("DdlSurPriority"), DropDownList).SelectedValue
                            ResourcesTabl.Rows.Add(rownotnew)
                        Next

                    End With

                    With RptSurgeons.Controls(0).Controls(0)

                        ' A code is accepted when no row has it, or when a removed row for it
                        ' exists. With D1 present and visible the add is refused; with D1 saved
                        ' and then deleted (Removed=1) it is added again as a new row beside the
                        ' hidden one.
                        If ResourcesTabl.Select("DO_CODE='" + CType(.FindControl("hdnSurCode"), HtmlInputHidden).Value + "'").Count = 0 _
                         Or ResourcesTabl.Select("DO_CODE='" + CType(.FindControl("hdnSurCode"), HtmlInputHidden).Value + "' and Removed=1").Count > 0 Then
                            rownotnew = ResourcesTabl.NewRow()
                            rownotnew("DO_CODE") = CType(.FindControl("hdnSurCode"), HtmlInputHidden).Value
                            rownotnew("DOC_NAME") = CType(.FindControl("txtSurgeon"), TextBox).Text
                            rownotnew("SPECIALITY") = CType(.FindControl("hdnSurSpeciality"), HtmlInputHidden).Value
                            rownotnew("Removed") = 0
                            rownotnew("Saved") = 0
                            ' The new row's priority is one past the row count, hidden rows
                            ' included: three items give 4. Its role starts as "NONE", so a chief
                            ' surgeon still has to be chosen in a row's dropdown before
                            ' ValidatePage lets a save through.
                            rownotnew("Priority") = ResourcesTabl.Rows.Count + 1
                            rownotnew("ResourcePriority") = "NONE"
                            ' The code is appended with a leading comma and not trimmed here; the
                            ' next delete or reload trims it.
                            hdnDocID.Value = hdnDocID.Value + "," + rownotnew("DO_CODE")

                            ResourcesTabl.Rows.Add(rownotnew)
                        Else
                            _genFun.RunScript(Me, "ShowError('Warning','Surgeon Already Added');", False)
                            CType(.FindControl("txtSurgeon"), TextBox).Focus()
                            Exit Sub
                        End If
                    End With

                    ' After this bind RptSurgeons_ItemDataBound hides the rows whose removed flag
                    ' is 1.
                    ResourcesTabl.AcceptChanges()
                    RptSurgeons.DataSource = ResourcesTabl
                    RptSurgeons.DataBind()

            End Select

            ' Delete is handled in its own Select; the command argument is the surgeon code, kept
            ' in hdnResCode and passed to DeleteSurgeon.
            Select Case e.CommandName

                Case "Delete"
                    hdnResCode.Value = e.CommandArgument
                    DeleteSurgeon(e.CommandArgument)
            End Select

        Catch ex As Exception
            _genFun.AddToLogFile("Method Name : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception Name: " & ex.Message & " Exception Path : " & Request.RawUrl & " Exception Source : " & ex.Source, "", "", Nothing)
        End Try

    End Sub
    ''' <summary>
    ''' Hides surgeon rows flagged removed. Hidden items stay in Items and keep posting their
    ''' fields, so the save still sends them with Removed=1. The item type test skips the header,
    ''' where the field does not exist.
    ''' </summary>
    Protected Sub RptSurgeons_ItemDataBound(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.RepeaterItemEventArgs) Handles RptSurgeons.ItemDataBound
        Try
            If e.Item.ItemType = ListItemType.Item Or e.Item.ItemType = ListItemType.AlternatingItem Then
                If CType(e.Item.FindControl("hidSurRemoved"), HtmlInputHidden).Value = 1 Then
                    e.Item.Visible = False
                End If
            End If
        Catch ex As Exception
            _genFun.AddToLogFile("Method Name : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception Name: " & ex.Message & " Exception Path : " & Request.RawUrl & " Exception Source : " & ex.Source, "", "", Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the surgeon list without the given code. An unsaved row for that code is dropped
    ''' outright; a saved one is kept with Removed=1 so the save can tell the business layer to
    ''' remove it.
    ''' </summary>
    Public Sub DeleteSurgeon(ByVal resCode As String)
        Dim dtSurgeons As New DataTable
        Dim rownotnew As DataRow
        Dim strItemCode As String = ""

        Dim i As Integer
        Try
            dtSurgeons.Columns.Add("DO_CODE")
            dtSurgeons.Columns.Add("DOC_NAME")
            dtSurgeons.Columns.Add("SPECIALITY")
            dtSurgeons.Columns.Add("Priority")
            dtSurgeons.Columns.Add("Removed")
            dtSurgeons.Columns.Add("Saved")
            dtSurgeons.Columns.Add("ResourcePriority")

            dtSurgeons.CaseSensitive = True
            With RptSurgeons
                dtSurgeons.Clear()
                For i = 0 To RptSurgeons.Items.Count - 1
                    ' Keeps every row with another code, and the matching row only when it is
                    ' saved. With D1 saved and D2 unsaved, deleting D2 leaves just D1; deleting D1
                    ' keeps D1 hidden with Removed=1 and D2 as it was.
                    If resCode <> CType(.Items(i).FindControl("hdnSurDocCode"), HtmlInputHidden).Value Or CType(.Items(i).FindControl("hidSurSaved"), HtmlInputHidden).Value = 1 Then

                        rownotnew = dtSurgeons.NewRow()
                        rownotnew("DOC_NAME") = CType(.Items(i).FindControl("lblSurgeonName"), Label).Text
                        rownotnew("SPECIALITY") = CType(.Items(i).FindControl("lblSurSpeciality"), Label).Text
                        rownotnew("DO_CODE") = CType(.Items(i).FindControl("hdnSurDocCode"), HtmlInputHidden).Value

                        ' Priority is read back from the item, not renumbered by position, so
                        ' deleting the unsaved middle row of 1, 2, 3 leaves 1 and 3.
                        rownotnew("Priority") = CType(.Items(i).FindControl("hdnSurPriority"), HiddenField).Value
                        rownotnew("ResourcePriority") = CType(.Items(i).FindControl("DdlSurPriority"), DropDownList).SelectedValue

                        If resCode = CType(.Items(i).FindControl("hdnSurDocCode"), HtmlInputHidden).Value Then
                            rownotnew("Removed") = 1
                        Else
                            rownotnew("Removed") = CType(.Items(i).FindControl("hidSurRemoved"), HtmlInputHidden).Value
                        End If
                        rownotnew("Saved") = CType(.Items(i).FindControl("hidSurSaved"), HtmlInputHidden).Value
                        strItemCode = rownotnew("DO_CODE")

                        dtSurgeons.Rows.Add(rownotnew)
                    End If

                    ' IndexOf is only a substring test; the comma-wrapped Replace removes whole
                    ' codes only. "D1,D2,D3" minus D2 gives ",D1,D2,D3," then ",D1,D3," then
                    ' ",D1,D3", and TrimStart below makes it "D1,D3". Removing D1 from "D10,D2"
                    ' passes the test but changes nothing.
                    If hdnDocID.Value.IndexOf(resCode) > -1 Then
                        hdnDocID.Value = ("," + hdnDocID.Value + ",").Replace("," + resCode + ",", ",").TrimEnd(",")
                    End If

                Next
            End With
            ' Drops the leading comma left by the wrapping and by any earlier unsaved adds.
            hdnDocID.Value = hdnDocID.Value.TrimStart(",")
            dtSurgeons.AcceptChanges()
            RptSurgeons.DataSource = dtSurgeons
            RptSurgeons.DataBind()

        Catch ex As Exception
            _genFun.AddToLogFile("Method Name : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception Name: " & ex.Message & " Exception Path : " & Request.RawUrl & " Exception Source : " & ex.Source, "", "", Nothing)
        End Try
    End Sub

#End Region

#Region "Anesthesiologist"
    ''' <summary>
    ''' Adds or deletes an anesthesiologist the same way as the surgeon handler, with the AddAns and
    ''' DeleteAns commands, the Ans controls of the template and the same hdnDocID list.
    ''' </summary>
    Protected Sub RptAnesthesiologists_ItemCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.RepeaterCommandEventArgs) Handles RptAnesthesiologists.ItemCommand
        Dim ResourceTabl As New DataTable
        Dim rownotnew As DataRow
        Dim RepeaterCount As Integer
        Dim i As Integer
        Dim StrRowFilter As String
        hdnResCode.Value = String.Empty
        Try
            RepeaterCount = 0
            StrRowFilter = ""
            ResourceTabl.Columns.Add("DO_CODE")
            ResourceTabl.Columns.Add("DOC_NAME")
            ResourceTabl.Columns.Add("SPECIALITY")
            ResourceTabl.Columns.Add("Priority")
            ResourceTabl.Columns.Add("Removed")
            ResourceTabl.Columns.Add("Saved")
            ResourceTabl.Columns.Add("ResourcePriority")
            ResourceTabl.CaseSensitive = True

            Select Case e.CommandName
                Case "AddAns"
                    Dim rpt As New Repeater
                    Dim parent As Control = RptAnesthesiologists.Controls(0).Controls(0)

                    ' As for surgeons, the picked code and not the typed name decides; without a
                    ' code the add is refused.
                    If CType(parent.FindControl("hdnAnsCode"), HtmlInputHidden).Value = "" Then
                        _genFun.RunScript(Me, "ShowError('Warning','Anesthesiologist Name Cannot be Blank');", False)
                        CType(parent.FindControl("txtAnesthesiologist"), TextBox).Focus()
                        Exit Sub
                    End If

                    With RptAnesthesiologists
                        ResourceTabl.Clear()
                        ' Copies every item, removed ones included, and renumbers priority by
                        ' position before the new row is tested.
                        For i = 0 To RptAnesthesiologists.Items.Count - 1
                            rownotnew = ResourceTabl.NewRow()
                            rownotnew("DO_CODE") = CType(.Items(i).FindControl("hdnAnsDocCode"), HtmlInputHidden).Value
                            rownotnew("DOC_NAME") = CType(.Items(i).FindControl("lblAnsName"), Label).Text
                            rownotnew("SPECIALITY") = CType(.Items(i).FindControl("lblAnsSpeciality"), Label).Text
                            rownotnew("Removed") = CType(.Items(i).FindControl("hidAnsRemoved"), HtmlInputHidden).Value
                            rownotnew("Saved") = CType(.Items(i).FindControl("hidAnsSaved"), HtmlInputHidden).Value
                            rownotnew("Priority") = i + 1
                            rownotnew("ResourcePriority") = CType(.Items(i).FindControl("DdlAnsPriority"), DropDownList).SelectedValue
                            ResourceTabl.Rows.Add(rownotnew)

                        Next
                    End With


                    With RptAnesthesiologists.Controls(0).Controls(0)
                        ' Accepted when the code is absent or has a removed row; a code still
                        ' visible in the list is refused as already added.
                        If ResourceTabl.Select("DO_CODE='" + CType(.FindControl("hdnAnsCode"), HtmlInputHidden).Value + "'").Count = 0 _
                         Or ResourceTabl.Select("DO_CODE='" + CType(.FindControl("hdnAnsCode"), HtmlInputHidden).Value + "' and Removed=1").Count > 0 Then
                            rownotnew = ResourceTabl.NewRow()
                            rownotnew("DO_CODE") = CType(.FindControl("hdnAnsCode"), HtmlInputHidden).Value
                            rownotnew("DOC_NAME") = CType(.FindControl("txtAnesthesiologist"), TextBox).Text
                            rownotnew("SPECIALITY") = CType(.FindControl("hdnAnsSpeciality"), HtmlInputHidden).Value
                            rownotnew("Removed") = 0
                            rownotnew("Saved") = 0
                            ' Priority one past the row count and role "NONE"; the role is then
                            ' chosen in the row's DdlAnsPriority dropdown.
                            rownotnew("Priority") = ResourceTabl.Rows.Count + 1
                            rownotnew("ResourcePriority") = "NONE"
                            hdnDocID.Value = hdnDocID.Value + "," + rownotnew("DO_CODE")
                            ResourceTabl.Rows.Add(rownotnew)
                        Else
                            _genFun.RunScript(Me, "ShowError('Warning','Anesthesiologist Already Added');", False)
                            CType(.FindControl("txtAnesthesiologist"), TextBox).Focus()
                            Exit Sub
                        End If
                    End With

                    ResourceTabl.AcceptChanges()
                    CType(RptAnesthesiologists.Controls(0).Controls(0).FindControl("txtAnesthesiologist"), TextBox).Focus()

                    RptAnesthesiologists.DataSource = ResourceTabl
                    RptAnesthesiologists.DataBind()


            End Select
            ' Deletion goes through DeleteAnesthesiologist with the command argument as the doctor
            ' code.
            Select Case e.CommandName

                Case "DeleteAns"
                    hdnResCode.Value = e.CommandArgument
                    DeleteAnesthesiologist(e.CommandArgument)

            End Select

        Catch ex As Exception
            _genFun.AddToLogFile("Method Name : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception Name: " & ex.Message & " Exception Path : " & Request.RawUrl & " Exception Source : " & ex.Source, "", "", Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Hides anesthesiologist rows flagged removed while keeping them in Items for the save.
    ''' </summary>
    Protected Sub RptAnesthesiologists_ItemDataBound(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.RepeaterItemEventArgs) Handles RptAnesthesiologists.ItemDataBound
        Try
            If e.Item.ItemType = ListItemType.Item Or e.Item.ItemType = ListItemType.AlternatingItem Then
                If CType(e.Item.FindControl("hidAnsRemoved"), HtmlInputHidden).Value = 1 Then
                    e.Item.Visible = False
                End If
            End If
        Catch ex As Exception
            _genFun.AddToLogFile("Method Name : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception Name: " & ex.Message & " Exception Path : " & Request.RawUrl & " Exception Source : " & ex.Source, "", "", Nothing)
        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds the anesthesiologist list without the given code, by the same rule as
    ''' DeleteSurgeon: an unsaved match is dropped, a saved match is kept with Removed=1, and other
    ''' rows keep their stored priority.
    ''' </summary>
    Public Sub DeleteAnesthesiologist(ByVal resCode As String)
        Dim dtAnesthesiologists As New DataTable
        Dim rownotnew As DataRow
        Dim strItemCode As String = ""

        Dim i As Integer
        Try
            dtAnesthesiologists.Columns.Add("DO_CODE")
            dtAnesthesiologists.Columns.Add("DOC_NAME")
            dtAnesthesiologists.Columns.Add("SPECIALITY")
            dtAnesthesiologists.Columns.Add("Priority")
            dtAnesthesiologists.Columns.Add("Removed")
            dtAnesthesiologists.Columns.Add("Saved")
            dtAnesthesiologists.Columns.Add("ResourcePriority")

            dtAnesthesiologists.CaseSensitive = True
            With RptAnesthesiologists
                dtAnesthesiologists.Clear()
                For i = 0 To RptAnesthesiologists.Items.Count - 1
                    If resCode <> CType(.Items(i).FindControl("hdnAnsDocCode"), HtmlInputHidden).Value Or CType(.Items(i).FindControl("hidAnsSaved"), HtmlInputHidden).Value = 1 Then

                        rownotnew = dtAnesthesiologists.NewRow()
                        rownotnew("DOC_NAME") = CType(.Items(i).FindControl("lblAnsName"), Label).Text
                        rownotnew("SPECIALITY") = CType(.Items(i).FindControl("lblAnsSpeciality"), Label).Text
                        rownotnew("DO_CODE") = CType(.Items(i).FindControl("hdnAnsDocCode"), HtmlInputHidden).Value
                        rownotnew("Priority") = CType(.Items(i).FindControl("hdnAnsPriority"), HiddenField).Value
                        rownotnew("ResourcePriority") = CType(.Items(i).FindControl("DdlAnsPriority"), DropDownList).SelectedValue

                        If resCode = CType(.Items(i).FindControl("hdnAnsDocCode"), HtmlInputHidden).Value Then
                            rownotnew("Removed") = 1
                        Else
                            rownotnew("Removed") = CType(.Items(i).FindControl("hidAnsRemoved"), HtmlInputHidden).Value
                        End If
                        rownotnew("Saved") = CType(.Items(i).FindControl("hidAnsSaved"), HtmlInputHidden).Value
                        strItemCode = rownotnew("DO_CODE")

                        dtAnesthesiologists.Rows.Add(rownotnew)
                    End If
                    ' Same whole-code removal from hdnDocID as in DeleteSurgeon: ",D1,D2," with D2
                    ' removed becomes ",D1,", then ",D1" after TrimEnd and "D1" after TrimStart.
                    If hdnDocID.Value.IndexOf(resCode) > -1 Then
                        hdnDocID.Value = ("," + hdnDocID.Value + ",").Replace("," + resCode + ",", ",").TrimEnd(",")
                    End If

                Next
            End With
            dtAnesthesiologists.AcceptChanges()
            hdnDocID.Value = hdnDocID.Value.TrimStart(",")
            CType(RptAnesthesiologists.Controls(0).Controls(0).FindControl("txtAnesthesiologist"), TextBox).Focus()

            RptAnesthesiologists.DataSource = dtAnesthesiologists
            RptAnesthesiologists.DataBind()

        Catch ex As Exception
            _genFun.AddToLogFile("Method Name : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception Name: " & ex.Message & " Exception Path : " & Request.RawUrl & " Exception Source : " & ex.Source, "", "", Nothing)
        End Try
    End Sub
#End Region

#Region "Other Staffs"

    ''' <summary>
    ''' Adds or deletes other staff. Unlike the doctor and nurse lists, these rows carry user,
    ''' designation and alias values and no position-based priority.
    ''' </summary>
    Protected Sub rptOtherStaffs_ItemCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.RepeaterCommandEventArgs) Handles rptOtherStaffs.ItemCommand
        Dim OtherStaffsTabl As New DataTable
        Dim ArrLst As New System.Collections.ArrayList
        Dim rownotnew As DataRow
        Dim RepeaterCount As Integer = 0
        Dim i As Integer
        Dim StrRowFilter As String = ""
        Try

            ' CaseSensitive is not set on this table, so the Select test below compares codes
            ' ignoring case and "u1" matches "U1".
            OtherStaffsTabl.Columns.Add("US_CODE")
            OtherStaffsTabl.Columns.Add("USERNAME")
            OtherStaffsTabl.Columns.Add("DS_CODE")
            OtherStaffsTabl.Columns.Add("DESIG")
            OtherStaffsTabl.Columns.Add("ALIAS")
            OtherStaffsTabl.Columns.Add("Priority")
            OtherStaffsTabl.Columns.Add("Removed")
            OtherStaffsTabl.Columns.Add("Saved")

            Select Case e.CommandName
                Case "AddOtherStaffs"
                    Dim parent As Control = rptOtherStaffs.Controls(0).Controls(0)
                    ' A blank code shows the warning and also queues the client tab script, which
                    ' opens the second tab again after the postback.
                    If CType(parent.FindControl("hdnOtherStaffsSlNo"), HtmlInputHidden).Value = "" Then
                        _genFun.RunScript(Me, "ShowError('Warning','Staff Name Cannot be Blank');", False)
                        _genFun.RunScript(Me, "loadTabs(); insurecheck();$('#tab2').click();", True)
                        CType(parent.FindControl("txtOtherStaffs"), TextBox).Focus()
                        Exit Sub
                    End If

                    With rptOtherStaffs
                        OtherStaffsTabl.Clear()

                        ' Every item is copied, hidden removed ones included; Priority is left
                        ' empty for these rows.
                        For i = 0 To rptOtherStaffs.Items.Count - 1
                            rownotnew = OtherStaffsTabl.NewRow()
                            rownotnew("US_CODE") = CType(.Items(i).FindControl("hdnOtherStaffs_SlNo"), HtmlInputHidden).Value
                            rownotnew("USERNAME") = CType(.Items(i).FindControl("lblOtherStaffs"), Label).Text
                            rownotnew("DS_CODE") = CType(.Items(i).FindControl("hdndesig_slno"), HtmlInputHidden).Value
                            rownotnew("DESIG") = CType(.Items(i).FindControl("lbldesig"), Label).Text
                            rownotnew("ALIAS") = CType(.Items(i).FindControl("hdnaliasname"), HtmlInputHidden).Value
                            rownotnew("Removed") = CType(.Items(i).FindControl("hidOtherRemoved"), HtmlInputHidden).Value
                            rownotnew("Saved") = CType(.Items(i).FindControl("hidOtherSaved"), HtmlInputHidden).Value
                            OtherStaffsTabl.Rows.Add(rownotnew)
                        Next
                    End With
                    With rptOtherStaffs.Controls(0).Controls(0)
                        ' Only the code is tested, with no exception for removed rows: a code that
                        ' still has a hidden removed row is refused like one that is visible.
                        If OtherStaffsTabl.Select("US_CODE='" + CType(.FindControl("hdnOtherStaffsSlNo"), HtmlInputHidden).Value + "'").Count = 0 Then
                            rownotnew = OtherStaffsTabl.NewRow()
                            rownotnew("US_CODE") = CType(.FindControl("hdnOtherStaffsSlNo"), HtmlInputHidden).Value
                            rownotnew("USERNAME") = CType(.FindControl("txtOtherStaffs"), TextBox).Text
                            rownotnew("DS_CODE") = CType(.FindControl("hdndesgcode"), HtmlInputHidden).Value
                            rownotnew("DESIG") = CType(.FindControl("txtdesig"), TextBox).Text
                            rownotnew("ALIAS") = CType(.FindControl("hdnalias"), HtmlInputHidden).Value
                            rownotnew("Removed") = 0
                            rownotnew("Saved") = 0
                            ' The new user code is appended with a leading comma, trimmed after
                            ' the rebind below.
                            hdnStaffID.Value = hdnStaffID.Value + "," + rownotnew("US_CODE")
                            OtherStaffsTabl.Rows.Add(rownotnew)
                        Else
                            _genFun.RunScript(Me, "ShowError('Warning','Nurse Already Added');", False)
                            _genFun.RunScript(Me, "loadTabs(); insurecheck();$('#tab2').click();", True)
                            CType(.FindControl("txtOtherStaffs"), TextBox).Focus()
                            Exit Sub
                        End If
                    End With
            End Select

            Select Case e.CommandName
                Case "DeleteOtherStaffs"
                    'Removing Existing Row From The Repeater
                    With rptOtherStaffs
                        OtherStaffsTabl.Clear()
                        For i = 0 To rptOtherStaffs.Items.Count - 1
                            ' The same keep rule as the other lists: a saved row for the deleted
                            ' code stays with Removed=1, and an unsaved one is dropped.
                            If e.CommandArgument <> CType(.Items(i).FindControl("hdnOtherStaffs_SlNo"), HtmlInputHidden).Value Or CType(.Items(i).FindControl("hidOtherSaved"), HtmlInputHidden).Value = 1 Then
                                rownotnew = OtherStaffsTabl.NewRow()
                                rownotnew("US_CODE") = CType(.Items(i).FindControl("hdnOtherStaffs_SlNo"), HtmlInputHidden).Value
                                rownotnew("USERNAME") = CType(.Items(i).FindControl("lblOtherStaffs"), Label).Text
                                rownotnew("DS_CODE") = CType(.Items(i).FindControl("hdndesig_slno"), HtmlInputHidden).Value
                                rownotnew("DESIG") = CType(.Items(i).FindControl("lbldesig"), Label).Text
                                rownotnew("ALIAS") = CType(.Items(i).FindControl("hdnaliasname"), HtmlInputHidden).Value

                                If e.CommandArgument = CType(.Items(i).FindControl("hdnOtherStaffs_SlNo"), HtmlInputHidden).Value Then
                                    rownotnew("Removed") = 1
                                Else
                                    rownotnew("Removed") = CType(.Items(i).FindControl("hidOtherRemoved"), HtmlInputHidden).Value
                                End If
                                rownotnew("Saved") = CType(.Items(i).FindControl("hidOtherSaved"), HtmlInputHidden).Value
                                StrRowFilter = rownotnew("US_CODE")
                                OtherStaffsTabl.Rows.Add(rownotnew)
                            End If
                            ' Removes the whole code from hdnStaffID with the comma-wrapping
                            ' pattern used for hdnDocID.
                            If hdnStaffID.Value.IndexOf(e.CommandArgument) > -1 Then
                                hdnStaffID.Value = ("," + hdnStaffID.Value + ",").Replace("," + e.CommandArgument + ",", ",").TrimEnd(",")
                            End If
                        Next
                    End With
            End Select


            ' This bind runs after both Select blocks, so it serves add and delete alike.
            OtherStaffsTabl.AcceptChanges()
            hdnStaffID.Value = hdnStaffID.Value.TrimStart(",")
            rptOtherStaffs.DataSource = OtherStaffsTabl
            rptOtherStaffs.DataBind()

        Catch ex As Exception
            ' This handler also shows an error to the user before logging, while most other
            ' handlers only log.
            _genFun.RunScript(Me, "ShowError('Error','Filed To Process other Staff !');", True)

            _genFun.AddToLogFile("Method Name : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception Name: " & ex.Message & " Exception Path : " & Request.RawUrl & " Exception Source : " & ex.Source, "", "", Nothing)
        Finally

        End Try
    End Sub


    ''' <summary>
    ''' Hides other-staff rows flagged removed; they stay in Items and are sent with Removed=1 on
    ''' save.
    ''' </summary>
    Protected Sub rptOtherStaffs_ItemDataBound(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.RepeaterItemEventArgs) Handles rptOtherStaffs.ItemDataBound
        Try
            If e.Item.ItemType = ListItemType.Item Or e.Item.ItemType = ListItemType.AlternatingItem Then
                If CType(e.Item.FindControl("hidOtherRemoved"), HtmlInputHidden).Value = 1 Then
                    e.Item.Visible = False
                End If
            End If
        Catch ex As Exception
            _genFun.AddToLogFile("Method Name : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception Name: " & ex.Message & " Exception Path : " & Request.RawUrl & " Exception Source : " & ex.Source, "", "", Nothing)
        End Try
    End Sub

#End Region

#Region "Scrub Nurses"

    ''' <summary>
    ''' Queues the client DrawPicker script first, so it runs after every command on this list,
    ''' refused adds included.
    ''' </summary>
    Protected Sub rptScrubNurses_ItemCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.RepeaterCommandEventArgs) Handles rptScrubNurses.ItemCommand
        _genFun.RunScript(Me, "DrawPicker();", False)

        Dim SrubNursesTabl As New DataTable
        Dim ArrLst As New System.Collections.ArrayList
        Dim rownotnew As DataRow
        Dim RepeaterCount As Integer = 0
        Dim i As Integer
        Dim StrRowFilter As String = ""
        Try
            SrubNursesTabl.Columns.Add("nr_slno")
            SrubNursesTabl.Columns.Add("nr_name")
            SrubNursesTabl.Columns.Add("Priority")
            SrubNursesTabl.Columns.Add("Removed")
            SrubNursesTabl.Columns.Add("Saved")
            ' Makes the nurse-number filters compare with case, as in the doctor lists.
            SrubNursesTabl.CaseSensitive = True

            Select Case e.CommandName
                Case "AddScrubNurse"

                    Dim parent As Control = rptScrubNurses.Controls(0).Controls(0)
                    ' The nurse number from the header's hidden field decides; a typed name
                    ' without a number is refused.
                    If CType(parent.FindControl("hdnScrubNurseSlNo"), HtmlInputHidden).Value = "" Then
                        _genFun.RunScript(Me, "ShowError('Warning','Nurse Name Cannot be Blank');", False)
                        CType(parent.FindControl("txtScrubNurses"), TextBox).Focus()
                        Exit Sub
                    End If
                    With rptScrubNurses
                        SrubNursesTabl.Clear()
                        ' Every item is copied, hidden removed ones included, with priority
                        ' renumbered by position: 1, 2, 3 for three items.
                        For i = 0 To rptScrubNurses.Items.Count - 1
                            rownotnew = SrubNursesTabl.NewRow()
                            rownotnew("nr_slno") = CType(.Items(i).FindControl("hdnScrubNr_SlNo"), HtmlInputHidden).Value
                            rownotnew("nr_name") = CType(.Items(i).FindControl("lblSrubNurseName"), Label).Text
                            rownotnew("Removed") = CType(.Items(i).FindControl("hidScrubNrRemoved"), HtmlInputHidden).Value
                            rownotnew("Saved") = CType(.Items(i).FindControl("hidScrubNrSaved"), HtmlInputHidden).Value
                            rownotnew("Priority") = i + 1
                            SrubNursesTabl.Rows.Add(rownotnew)
                        Next
                    End With
                    With rptScrubNurses.Controls(0).Controls(0)
                        ' Accepted when the number is absent or has a removed row, so a saved
                        ' nurse deleted on this page can be added again.
                        If SrubNursesTabl.Select("nr_slno='" + CType(.FindControl("hdnScrubNurseSlNo"), HtmlInputHidden).Value + "'").Count = 0 _
                         Or SrubNursesTabl.Select("nr_slno='" + CType(.FindControl("hdnScrubNurseSlNo"), HtmlInputHidden).Value + "' and Removed=1").Count > 0 Then
                            rownotnew = SrubNursesTabl.NewRow()
                            rownotnew("nr_slno") = CType(.FindControl("hdnScrubNurseSlNo"), HtmlInputHidden).Value
                            rownotnew("nr_name") = CType(.FindControl("txtScrubNurses"), TextBox).Text
                            ' One past the row count, hidden rows included: two items give 3.
                            rownotnew("Priority") = SrubNursesTabl.Rows.Count + 1
                            rownotnew("Removed") = 0
                            rownotnew("Saved") = 0
                            ' The nurse number goes into hdnNurseID, which the circulatory list
                            ' shares.
                            hdnNurseID.Value = hdnNurseID.Value + "," + rownotnew("nr_slno")
                            SrubNursesTabl.Rows.Add(rownotnew)
                        Else
                            _genFun.RunScript(Me, "ShowError('Warning','Nurse Already Added');", False)
                            CType(.FindControl("txtScrubNurses"), TextBox).Focus()
                            Exit Sub
                        End If
                    End With

            End Select

            Select Case e.CommandName
                Case "DeleteScrubNr"
                    'Removing Existing Row From The Repeater
                    With rptScrubNurses
                        SrubNursesTabl.Clear()
                        For i = 0 To rptScrubNurses.Items.Count - 1
                            ' Keeps other rows and a saved row for the deleted number, which is
                            ' marked Removed=1; an unsaved row for it is dropped.
                            If e.CommandArgument <> CType(.Items(i).FindControl("hdnScrubNr_SlNo"), HtmlInputHidden).Value Or CType(.Items(i).FindControl("hidScrubNrSaved"), HtmlInputHidden).Value = 1 Then
                                rownotnew = SrubNursesTabl.NewRow()
                                rownotnew("nr_slno") = CType(.Items(i).FindControl("hdnScrubNr_SlNo"), HtmlInputHidden).Value
                                rownotnew("nr_name") = CType(.Items(i).FindControl("lblSrubNurseName"), Label).Text
                                ' Priority is read back from the item's hidden field, so the
                                ' remaining rows keep their numbers.
                                rownotnew("Priority") = CType(.Items(i).FindControl("hdnScrubPriority"), HiddenField).Value
                                If e.CommandArgument = CType(.Items(i).FindControl("hdnScrubNr_SlNo"), HtmlInputHidden).Value Then
                                    rownotnew("Removed") = 1
                                Else
                                    rownotnew("Removed") = CType(.Items(i).FindControl("hidScrubNrRemoved"), HtmlInputHidden).Value
                                End If
                                rownotnew("Saved") = CType(.Items(i).FindControl("hidScrubNrSaved"), HtmlInputHidden).Value
                                StrRowFilter = rownotnew("nr_slno")
                                SrubNursesTabl.Rows.Add(rownotnew)
                            End If
                            ' Removes the whole number from the shared hdnNurseID with the
                            ' comma-wrapping pattern.
                            If hdnNurseID.Value.IndexOf(e.CommandArgument) > -1 Then
                                hdnNurseID.Value = ("," + hdnNurseID.Value + ",").Replace("," + e.CommandArgument + ",", ",").TrimEnd(",")
                            End If
                        Next
                    End With
            End Select


            ' The bind runs after both Select blocks, for add and delete alike.
            SrubNursesTabl.AcceptChanges()
            hdnNurseID.Value = hdnNurseID.Value.TrimStart(",")
            rptScrubNurses.DataSource = SrubNursesTabl
            rptScrubNurses.DataBind()

        Catch ex As Exception
            _genFun.AddToLogFile("Method Name : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception Name: " & ex.Message & " Exception Path : " & Request.RawUrl & " Exception Source : " & ex.Source, "", "", Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Adds or deletes a circulatory nurse in the same way as the scrub nurse handler, with the Cir
    ''' controls and the same hdnNurseID list.
    ''' </summary>
    Protected Sub rptCirculatoryNurses_ItemCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.RepeaterCommandEventArgs) Handles rptCirculatoryNurses.ItemCommand
        _genFun.RunScript(Me, "DrawPicker();", False)

        Dim CirNursesTabl As New DataTable
        Dim ArrLst As New System.Collections.ArrayList
        Dim rownotnew As DataRow
        Dim RepeaterCount As Integer = 0
        Dim i As Integer
        Dim StrRowFilter As String = ""
        Try
            CirNursesTabl.Columns.Add("nr_slno")
            CirNursesTabl.Columns.Add("nr_name")
            CirNursesTabl.Columns.Add("Priority")
            CirNursesTabl.Columns.Add("Removed")
            CirNursesTabl.Columns.Add("Saved")
            CirNursesTabl.CaseSensitive = True

            Select Case e.CommandName
                Case "AddCirNurse"

                    Dim parent As Control = rptCirculatoryNurses.Controls(0).Controls(0)
                    ' A blank nurse number refuses the add with a warning and puts focus back on
                    ' the name box.
                    If CType(parent.FindControl("hdnCirNurseSlNo"), HtmlInputHidden).Value = "" Then
                        _genFun.RunScript(Me, "ShowError('Warning','Nurse Name Cannot be Blank');", False)
                        CType(parent.FindControl("txtCirculatoryNurses"), TextBox).Focus()
                        Exit Sub
                    End If

                    With rptCirculatoryNurses
                        CirNursesTabl.Clear()
                        ' Every item is copied, removed ones included, with priority renumbered by
                        ' position.
                        For i = 0 To rptCirculatoryNurses.Items.Count - 1
                            rownotnew = CirNursesTabl.NewRow()
                            rownotnew("nr_slno") = CType(.Items(i).FindControl("hdnCirNr_SlNo"), HtmlInputHidden).Value
                            rownotnew("nr_name") = CType(.Items(i).FindControl("lblCirNurseName"), Label).Text
                            rownotnew("Removed") = CType(.Items(i).FindControl("hidCirNrRemoved"), HtmlInputHidden).Value
                            rownotnew("Saved") = CType(.Items(i).FindControl("hidCirNrSaved"), HtmlInputHidden).Value
                            rownotnew("Priority") = i + 1
                            CirNursesTabl.Rows.Add(rownotnew)
                        Next
                    End With

                    With rptCirculatoryNurses.Controls(0).Controls(0)
                        ' Accepted when the number is absent or has a removed row; a visible
                        ' duplicate is refused.
                        If CirNursesTabl.Select("nr_slno='" + CType(.FindControl("hdnCirNurseSlNo"), HtmlInputHidden).Value + "'").Count = 0 _
                         Or CirNursesTabl.Select("nr_slno='" + CType(.FindControl("hdnCirNurseSlNo"), HtmlInputHidden).Value + "' and Removed=1").Count > 0 Then
                            rownotnew = CirNursesTabl.NewRow()
                            rownotnew("nr_slno") = CType(.FindControl("hdnCirNurseSlNo"), HtmlInputHidden).Value
                            rownotnew("nr_name") = CType(.FindControl("txtCirculatoryNurses"), TextBox).Text
                            rownotnew("Removed") = 0
                            rownotnew("Saved") = 0
                            ' One past the row count, hidden rows included.
                            rownotnew("Priority") = CirNursesTabl.Rows.Count + 1
                            hdnNurseID.Value = hdnNurseID.Value + "," + rownotnew("nr_slno")
                            CirNursesTabl.Rows.Add(rownotnew)
                        Else
                            _genFun.RunScript(Me, "ShowError('Warning','Nurse Already Added');", False)
                            CType(.FindControl("txtCirculatoryNurses"), TextBox).Focus()
                            Exit Sub
                        End If
                    End With
            End Select

            Select Case e.CommandName
                Case "DeleteCirNr"
                    'Removing Existing Row From The Repeater
                    With rptCirculatoryNurses
                        CirNursesTabl.Clear()
                        For i = 0 To rptCirculatoryNurses.Items.Count - 1
                            ' Same keep rule: a saved row for the deleted number is kept and
                            ' marked removed, and an unsaved one is dropped.
                            If e.CommandArgument <> CType(.Items(i).FindControl("hdnCirNr_SlNo"), HtmlInputHidden).Value Or CType(.Items(i).FindControl("hidCirNrSaved"), HtmlInputHidden).Value = 1 Then
                                rownotnew = CirNursesTabl.NewRow()
                                rownotnew("nr_slno") = CType(.Items(i).FindControl("hdnCirNr_SlNo"), HtmlInputHidden).Value
                                rownotnew("nr_name") = CType(.Items(i).FindControl("lblCirNurseName"), Label).Text
                                rownotnew("Priority") = CType(.Items(i).FindControl("hdnCirNrPriority"), HiddenField).Value
                                If e.CommandArgument = CType(.Items(i).FindControl("hdnCirNr_SlNo"), HtmlInputHidden).Value Then
                                    rownotnew("Removed") = 1
                                Else
                                    rownotnew("Removed") = CType(.Items(i).FindControl("hidCirNrRemoved"), HtmlInputHidden).Value
                                End If
                                rownotnew("Saved") = CType(.Items(i).FindControl("hidCirNrSaved"), HtmlInputHidden).Value
                                StrRowFilter = rownotnew("nr_slno")
                                CirNursesTabl.Rows.Add(rownotnew)
                            End If
                            ' Removes the whole number from hdnNurseID, which also holds the scrub
                            ' nurses' numbers.
                            If hdnNurseID.Value.IndexOf(e.CommandArgument) > -1 Then
                                hdnNurseID.Value = ("," + hdnNurseID.Value + ",").Replace("," + e.CommandArgument + ",", ",").TrimEnd(",")
                            End If
                        Next
                    End With
            End Select

            ' The bind runs after both Select blocks, for add and delete alike.
            CirNursesTabl.AcceptChanges()
            hdnNurseID.Value = hdnNurseID.Value.TrimStart(",")
            rptCirculatoryNurses.DataSource = CirNursesTabl
            rptCirculatoryNurses.DataBind()

        Catch ex As Exception
            _genFun.AddToLogFile("Method Name : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception Name: " & ex.Message & " Exception Path : " & Request.RawUrl & " Exception Source : " & ex.Source, "", "", Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Hides scrub nurse rows flagged removed. This handler has no Try, so an item without the
    ''' hidden field stops the bind with an unhandled error.
    ''' </summary>
    Protected Sub rptScrubNurses_ItemDataBound(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.RepeaterItemEventArgs) Handles rptScrubNurses.ItemDataBound
        If e.Item.ItemType = ListItemType.Item Or e.Item.ItemType = ListItemType.AlternatingItem Then
            If CType(e.Item.FindControl("hidScrubNrRemoved"), HtmlInputHidden).Value = 1 Then
                e.Item.Visible = False
            End If
        End If
    End Sub
    ''' <summary>
    ''' Hides circulatory nurse rows flagged removed; like the scrub nurse handler it has no Try.
    ''' </summary>
    Protected Sub rptCirculatoryNurses_ItemDataBound(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.RepeaterItemEventArgs) Handles rptCirculatoryNurses.ItemDataBound
        If e.Item.ItemType = ListItemType.Item Or e.Item.ItemType = ListItemType.AlternatingItem Then
            If CType(e.Item.FindControl("hidCirNrRemoved"), HtmlInputHidden).Value = 1 Then
                e.Item.Visible = False
            End If
        End If
    End Sub

#End Region

#Region "Equipments"

    ''' <summary>
    ''' Adds or deletes equipment with the Add and Delete commands, rebuilding the list from posted
    ''' items like the staff lists; DrawPicker is queued first for every command.
    ''' </summary>
    Protected Sub rptEquipments_ItemCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.RepeaterCommandEventArgs) Handles rptEquipments.ItemCommand
        _genFun.RunScript(Me, "DrawPicker();", False)

        Dim equTabl As New DataTable
        Dim rownotnew As DataRow
        Dim strEquipCode As String = ""
        Dim RepeaterCount As Integer = 0
        Dim i As Integer

        Try

            ' CaseSensitive is left at its default here, so the Select filters compare equipment
            ' codes ignoring case.
            equTabl.Columns.Add("EQ_CODE")
            equTabl.Columns.Add("EQ_NAME")
            equTabl.Columns.Add("EQ_TYPE")
            equTabl.Columns.Add("Priority")
            equTabl.Columns.Add("Removed")
            equTabl.Columns.Add("Saved")


            Select Case e.CommandName
                Case "Add"

                    Dim parent As Control = rptEquipments.Controls(0).Controls(0)
                    ' The equipment code from the header's hidden field decides; a typed name
                    ' without a code is refused.
                    If CType(parent.FindControl("hdnEquiCode"), HtmlInputHidden).Value = "" Then
                        _genFun.RunScript(Me, "ShowError('Warning','Equipment Name Cannot be Blank');", False)
                        CType(parent.FindControl("txtEquipments"), TextBox).Focus()
                        Exit Sub
                    End If

                    With rptEquipments
                        equTabl.Clear()
                        ' Every item is copied, hidden removed ones included, with priority
                        ' renumbered by position.
                        For i = 0 To rptEquipments.Items.Count - 1
                            rownotnew = equTabl.NewRow()
                            rownotnew("EQ_CODE") = CType(.Items(i).FindControl("hdnEquipmentCode"), HtmlInputHidden).Value
                            rownotnew("EQ_NAME") = CType(.Items(i).FindControl("lblEquipmentName"), Label).Text
                            rownotnew("EQ_TYPE") = CType(.Items(i).FindControl("lblEqType"), Label).Text
                            rownotnew("Removed") = CType(.Items(i).FindControl("hidRemoved"), HtmlInputHidden).Value
                            rownotnew("Saved") = CType(.Items(i).FindControl("hidSaved"), HtmlInputHidden).Value
                            rownotnew("Priority") = i + 1
                            equTabl.Rows.Add(rownotnew)
                        Next
                    End With
                    With rptEquipments.Controls(0).Controls(0)
                        ' Accepted when the code is absent or has a removed row; a code still
                        ' visible in the list is refused.
                        If equTabl.Select("EQ_CODE='" + CType(.FindControl("hdnEquiCode"), HtmlInputHidden).Value + "'").Count = 0 _
                      Or equTabl.Select("EQ_CODE='" + CType(.FindControl("hdnEquiCode"), HtmlInputHidden).Value + "' and Removed=1").Count > 0 Then
                            rownotnew = equTabl.NewRow()
                            rownotnew("EQ_CODE") = CType(.FindControl("hdnEquiCode"), HtmlInputHidden).Value
                            rownotnew("EQ_NAME") = CType(.FindControl("txtEquipments"), TextBox).Text
                            rownotnew("EQ_TYPE") = CType(.FindControl("hdnEqType"), HtmlInputHidden).Value
                            rownotnew("Removed") = 0
                            rownotnew("Saved") = 0
                            ' One past the row count, hidden rows included: four items give 5.
                            rownotnew("Priority") = equTabl.Rows.Count + 1
                            hdnEquipmentID.Value = hdnEquipmentID.Value + "," + rownotnew("EQ_CODE")
                            equTabl.Rows.Add(rownotnew)
                        Else
                            _genFun.RunScript(Me, "ShowError('Warning','Equipment Already Added');", False)
                            CType(.FindControl("txtEquipments"), TextBox).Focus()
                            Exit Sub
                        End If
                    End With
            End Select
            'Removed Only By Remove
            Select Case e.CommandName

                Case "Delete"
                    'Removing Existing Row From The Repeater
                    With rptEquipments
                        equTabl.Clear()
                        For i = 0 To rptEquipments.Items.Count - 1
                            Dim Eqcode As String = CType(.Items(i).FindControl("hdnEquipmentCode"), HtmlInputHidden).Value
                            ' Keeps other rows and a saved row for the deleted code, which is
                            ' marked Removed=1 below; an unsaved row for the code is dropped.
                            If e.CommandArgument <> Eqcode Or CType(.Items(i).FindControl("hidSaved"), HtmlInputHidden).Value = 1 Then
                                rownotnew = equTabl.NewRow()
                                rownotnew("EQ_NAME") = CType(.Items(i).FindControl("lblEquipmentName"), Label).Text
                                rownotnew("EQ_TYPE") = CType(.Items(i).FindControl("lblEqType"), Label).Text
                                rownotnew("EQ_CODE") = CType(.Items(i).FindControl("hdnEquipmentCode"), HtmlInputHidden).Value
                                ' Priority is read back from the item's hidden field, so deleting
                                ' does not renumber the others.
                                rownotnew("Priority") = CType(.Items(i).FindControl("hdnPriority"), HiddenField).Value

                                If hdnEquipmentID.Value.IndexOf(rownotnew("EQ_CODE")) > -1 Then
                                    hdnEquipmentID.Value = ("," + hdnEquipmentID.Value + ",").Replace("," + e.CommandArgument + ",", ",").TrimEnd(",")
                                End If


                                If e.CommandArgument = CType(.Items(i).FindControl("hdnEquipmentCode"), HtmlInputHidden).Value Then
                                    rownotnew("Removed") = 1
                                Else
                                    rownotnew("Removed") = CType(.Items(i).FindControl("hidRemoved"), HtmlInputHidden).Value
                                End If
                                rownotnew("Saved") = CType(.Items(i).FindControl("hidSaved"), HtmlInputHidden).Value
                                strEquipCode = rownotnew("EQ_CODE")
                                equTabl.Rows.Add(rownotnew)
                            End If
                            ' Removes the whole deleted code from hdnEquipmentID with the
                            ' comma-wrapping pattern.
                            If hdnEquipmentID.Value.IndexOf(e.CommandArgument) > -1 Then
                                hdnEquipmentID.Value = ("," + hdnEquipmentID.Value + ",").Replace("," + e.CommandArgument + ",", ",").TrimEnd(",")
                            End If

                        Next
                    End With
            End Select


            ' The bind runs after both Select blocks, for add and delete alike; the leading comma
            ' is trimmed first.
            equTabl.AcceptChanges()
            hdnEquipmentID.Value = hdnEquipmentID.Value.TrimStart(",")
            rptEquipments.DataSource = equTabl
            rptEquipments.DataBind()

        Catch ex As Exception
            _genFun.AddToLogFile("Method Name : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception Name: " & ex.Message & " Exception Path : " & Request.RawUrl & " Exception Source : " & ex.Source, "", "", Nothing)
        End Try
    End Sub
    ''' <summary>
    ''' Hides equipment rows flagged removed; they stay in Items and are saved with Removed=1. No
    ''' Try here.
    ''' </summary>
    Protected Sub rptEquipments_ItemDataBound(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.RepeaterItemEventArgs) Handles rptEquipments.ItemDataBound
        If e.Item.ItemType = ListItemType.Item Or e.Item.ItemType = ListItemType.AlternatingItem Then
            If CType(e.Item.FindControl("hidRemoved"), HtmlInputHidden).Value = 1 Then
                e.Item.Visible = False
            End If
        End If

    End Sub

#End Region

#Region "Diagnosis"

    ''' <summary>
    ''' Handles the diagnosis list. The entry inputs are in the footer, reached as the last child
    ''' control; AddDiagnosis adds or, in edit mode, updates a row, EditDiagnosis loads a row into
    ''' the footer, DeleteDiagnosis drops a row and ClearDiagnosis only shows a message.
    ''' </summary>
    Protected Sub RptDiagnosis_ItemCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.RepeaterCommandEventArgs) Handles RptDiagnosis.ItemCommand
        Try

            Dim tableDia As New DataTable
            Dim rowDia As DataRow
            Dim j As Integer
            Dim i As Integer

            ' A new table has no columns, so this block runs on every command.
            If tableDia.Columns.Count = 0 Then
                tableDia.Columns.Add("DiagnosisName")
                tableDia.Columns.Add("DiagnosisCode")
                tableDia.Columns.Add("DiagnosisVersion")
                tableDia.Columns.Add("DiagnosisLevel")
                tableDia.Columns.Add("DiagnosisType")
                tableDia.Columns.Add("SrCode")
                tableDia.Columns.Add("Sur_slno")
                tableDia.Columns.Add("ItemSlno")
                tableDia.Columns.Add("Removed")
            End If

            Select Case e.CommandName
                Case "AddDiagnosis"

                    ' The footer item is the repeater's last child control, and FindControl is
                    ' called on its first child.
                    Dim parent As Control = RptDiagnosis.Controls(RptDiagnosis.Controls.Count - 1).Controls(0)

                    ' Both the diagnosis name and the ICD code box must hold non-blank text;
                    ' either one blank refuses the add.
                    If CType(parent.FindControl("txtdiagname"), HtmlInputText).Value.Trim.Length = 0 _
                    Or CType(parent.FindControl("txticdcode"), HtmlInputText).Value.Trim.Length = 0 Then
                        _genFun.RunScript(Me, "ShowError('Error','Please Add a Diagnosis');", False)
                        CType(parent.FindControl("txtdiagname"), HtmlInputText).Focus()
                        Exit Sub
                    End If

                    With RptDiagnosis
                        ' Every item is copied with its posted item number, level and type, so the
                        ' rebuilt table keeps the list's order and position numbers.
                        For i = 0 To RptDiagnosis.Items.Count - 1
                            rowDia = tableDia.NewRow()
                            rowDia("DiagnosisName") = CType(.Items(i).FindControl("hiDiagName"), HtmlInputHidden).Value
                            rowDia("DiagnosisCode") = CType(.Items(i).FindControl("hidDiagCode"), HtmlInputHidden).Value
                            rowDia("DiagnosisVersion") = CType(.Items(i).FindControl("hidDiagVersion"), HtmlInputHidden).Value
                            rowDia("DiagnosisLevel") = CType(.Items(i).FindControl("cmbDiagLevel"), DropDownList).SelectedValue
                            rowDia("DiagnosisType") = CType(.Items(i).FindControl("cmbDiagType"), DropDownList).SelectedValue
                            rowDia("SrCode") = CType(.Items(i).FindControl("hidSrcode"), HtmlInputHidden).Value
                            rowDia("ItemSlno") = CType(.Items(i).FindControl("hidItemSlno"), HtmlInputHidden).Value
                            rowDia("Removed") = CType(.Items(i).FindControl("hidDiagRemoved"), HtmlInputHidden).Value
                            rowDia("Sur_slno") = CType(.Items(i).FindControl("HidSur_slno"), HtmlInputHidden).Value
                            tableDia.Rows.Add(rowDia)
                        Next
                    End With

                    With RptDiagnosis.Controls(RptDiagnosis.Controls.Count - 1).Controls(0)
                        ' Edit branch: mode "E" and a row whose item number equals the footer's.
                        ' That row is reused and overwritten below, and the mode is cleared.
                        If Not tableDia.Select("[ItemSlno]='" + CType(.FindControl("hidfooterItemSlno"), HtmlInputHidden).Value + "'").Count = 0 And hdnMode.Value = "E" Then

                            hdnMode.Value = ""
                            rowDia = tableDia.Select("[ItemSlno]='" + CType(.FindControl("hidfooterItemSlno"), HtmlInputHidden).Value + "'").FirstOrDefault
                        ElseIf (tableDia.Select("DiagnosisCode='" + CType(.FindControl("hidDiagCode"), HtmlInputHidden).Value + "'").Count = 0) Then

                            rowDia = tableDia.NewRow()
                            rowDia("Removed") = 0
                        Else
                            ' Otherwise the code is already listed: the footer inputs are emptied,
                            ' both dropdowns go back to their first item, and nothing is rebound.
                            _genFun.RunScript(Me, "ShowError('Error','Diagnosis Already added');", False)
                            CType(.FindControl("txtdiagname"), HtmlInputText).Focus()
                            CType(.FindControl("txtdiagname"), HtmlInputText).Value = ""
                            CType(.FindControl("txticdcode"), HtmlInputText).Value = ""
                            CType(.FindControl("hidDiagCode"), HtmlInputHidden).Value = ""
                            CType(.FindControl("hidDiagVersion"), HtmlInputHidden).Value = ""

                            CType(.FindControl("cmbDiagLevel"), DropDownList).SelectedIndex = 0
                            CType(.FindControl("cmbDiagType"), DropDownList).SelectedIndex = 0
                            Exit Sub
                        End If
                        ' Fields come from the footer for both new and edited rows; the item
                        ' number is left blank so the template numbers the row by position after
                        ' the bind.
                        rowDia("DiagnosisName") = CType(.FindControl("txtdiagname"), HtmlInputText).Value
                        rowDia("DiagnosisCode") = CType(.FindControl("txticdcode"), HtmlInputText).Value
                        rowDia("DiagnosisVersion") = CType(.FindControl("hidDiagVersion"), HtmlInputHidden).Value
                        rowDia("DiagnosisLevel") = CType(.FindControl("cmbDiagLevel"), DropDownList).SelectedValue
                        rowDia("DiagnosisType") = CType(.FindControl("cmbDiagType"), DropDownList).SelectedValue
                        rowDia("SrCode") = hidSurgCode.Value
                        rowDia("ItemSlno") = ""
                        rowDia("Sur_slno") = ""

                        ' Only a new code is added; an edited row already belongs to the table and
                        ' needs no add.
                        If (tableDia.Select("DiagnosisCode='" + CType(.FindControl("hidDiagCode"), HtmlInputHidden).Value + "'").Count = 0) Then
                            tableDia.Rows.Add(rowDia)
                        End If

                    End With

                    RptDiagnosis.DataSource = tableDia
                    RptDiagnosis.DataBind()

                    With RptDiagnosis
                        ' Restores each item's level and type dropdowns from the table, since the
                        ' bind does not set them; row j matches item j.
                        For j = 0 To RptDiagnosis.Items.Count - 1
                            CType(.Items(j).FindControl("cmbDiagLevel"), System.Web.UI.WebControls.DropDownList).SelectedValue = tableDia.Rows(j).Item("DiagnosisLevel")
                            CType(.Items(j).FindControl("cmbDiagType"), System.Web.UI.WebControls.DropDownList).SelectedValue = tableDia.Rows(j).Item("DiagnosisType")

                        Next
                    End With
                    ' Once the list has rows, the footer's level dropdown is set to its second
                    ' item for the next entry.
                    If RptDiagnosis.Items.Count > 0 Then
                        With RptDiagnosis.Controls(RptDiagnosis.Controls.Count - 1).Controls(0)
                            CType(.FindControl("cmbDiagLevel"), DropDownList).SelectedIndex = 1
                        End With
                    End If
                    ' Reset before the check because CheckPrincipleDiagnosis only adds to pCount.
                    pCount = 0
                    If RptDiagnosis.Items.Count <> 0 Then
                        ' With no principal diagnosis the warning is shown and the handler stops;
                        ' the rebind above stands, so the new row stays in the list.
                        If Not CheckPrincipleDiagnosis() Then
                            _genFun.RunScript(Me, "ShowError('Warning','Add atleast one diagnosis as Principal before save');", False)
                            Exit Sub
                        End If
                    End If

                    ' More than one principal: the row just added, or in edit mode the row just
                    ' edited, is removed and the list bound again. With levels "1" and "2" listed,
                    ' adding another "1" gives pCount 2 and the new row is taken out.
                    If pCount > 1 Then
                        _genFun.RunScript(Me, "ShowError('Warning','You can choose only one diagnosis as Principal');", False)
                        tableDia.Rows.Remove(rowDia)

                        tableDia.AcceptChanges()
                        RptDiagnosis.DataSource = tableDia
                        RptDiagnosis.DataBind()


                        With RptDiagnosis
                            For j = 0 To RptDiagnosis.Items.Count - 1
                                CType(.Items(j).FindControl("cmbDiagLevel"), System.Web.UI.WebControls.DropDownList).SelectedValue = tableDia.Rows(j).Item("DiagnosisLevel")
                                CType(.Items(j).FindControl("cmbDiagType"), System.Web.UI.WebControls.DropDownList).SelectedValue = tableDia.Rows(j).Item("DiagnosisType")

                            Next
                        End With
                        Exit Sub
                    End If

                    ViewState("AddedTable") = tableDia

                Case "EditDiagnosis"

                    ' Puts the list in edit mode and copies the chosen item's name, code, version,
                    ' level, type and item number into the footer. The edit and delete buttons of
                    ' every item are disabled, so no other row can be touched until the next bind.
                    hdnMode.Value = "E"
                    With RptDiagnosis
                        For i = 0 To RptDiagnosis.Items.Count - 1
                            If e.CommandArgument = CType(.Items(i).FindControl("hidItemSlno"), HtmlInputHidden).Value Then

                                With RptDiagnosis.Controls(RptDiagnosis.Controls.Count - 1).Controls(0)

                                    CType(.FindControl("txtdiagname"), HtmlInputText).Value = CType(RptDiagnosis.Items(i).FindControl("hiDiagName"), HtmlInputHidden).Value
                                    CType(.FindControl("txticdcode"), HtmlInputText).Value = CType(RptDiagnosis.Items(i).FindControl("hidDiagCode"), HtmlInputHidden).Value
                                    CType(.FindControl("hidDiagCode"), HtmlInputHidden).Value = CType(RptDiagnosis.Items(i).FindControl("hidDiagCode"), HtmlInputHidden).Value
                                    CType(.FindControl("hidDiagVersion"), HtmlInputHidden).Value = CType(RptDiagnosis.Items(i).FindControl("hidDiagVersion"), HtmlInputHidden).Value

                                    CType(.FindControl("cmbDiagLevel"), DropDownList).SelectedValue = CType(RptDiagnosis.Items(i).FindControl("cmbDiagLevel"), DropDownList).SelectedValue
                                    CType(.FindControl("cmbDiagType"), DropDownList).SelectedValue = CType(RptDiagnosis.Items(i).FindControl("cmbDiagType"), DropDownList).SelectedValue
                                    CType(.FindControl("hidfooterItemSlno"), HtmlInputHidden).Value = CType(RptDiagnosis.Items(i).FindControl("hidItemSlno"), HtmlInputHidden).Value
                                End With
                            End If
                            With CType(RptDiagnosis.Items(i).FindControl("imgbtnedit"), Web.UI.WebControls.ImageButton)
                                .Enabled = False
                            End With
                            With CType(RptDiagnosis.Items(i).FindControl("imgDiagDelete"), WebControls.ImageButton)
                                .Enabled = False
                            End With

                        Next

                    End With

                ' Rebuilds the list without the item whose number matches the argument. Unlike the
                ' staff lists, the row is dropped outright and not kept as removed.
                Case "DeleteDiagnosis"
                    With RptDiagnosis
                        tableDia.Clear()
                        For j = 0 To RptDiagnosis.Items.Count - 1
                            If e.CommandArgument <> CType(.Items(j).FindControl("hidItemSlno"), HtmlInputHidden).Value Then
                                rowDia = tableDia.NewRow()
                                rowDia("DiagnosisName") = CType(.Items(j).FindControl("hiDiagName"), HtmlInputHidden).Value
                                rowDia("DiagnosisCode") = CType(.Items(j).FindControl("hidDiagCode"), HtmlInputHidden).Value
                                rowDia("DiagnosisVersion") = CType(.Items(j).FindControl("hidDiagVersion"), HtmlInputHidden).Value
                                rowDia("DiagnosisLevel") = CType(.Items(j).FindControl("cmbDiagLevel"), DropDownList).SelectedValue
                                rowDia("DiagnosisType") = CType(.Items(j).FindControl("cmbDiagType"), DropDownList).SelectedValue

                                If e.CommandArgument = CType(.Items(j).FindControl("hidItemSlno"), HtmlInputHidden).Value Then
                                    rowDia("Removed") = 1
                                Else
                                    rowDia("Removed") = CType(.Items(j).FindControl("hidDiagRemoved"), HtmlInputHidden).Value
                                End If
                                ' The posted item number is kept, and after the bind the template
                                ' numbers the remaining rows by position again.
                                rowDia("ItemSlno") = CType(.Items(j).FindControl("hidItemSlno"), HtmlInputHidden).Value
                                rowDia("SrCode") = hidSurgCode.Value
                                rowDia("Sur_slno") = ""
                                tableDia.Rows.Add(rowDia)
                            End If
                        Next
                    End With
                    RptDiagnosis.DataSource = tableDia
                    RptDiagnosis.DataBind()
                    ViewState("AddedTable") = tableDia

                    With RptDiagnosis
                        ' Restores the level and type dropdowns by index after the bind, as in the
                        ' add path.
                        For j = 0 To RptDiagnosis.Items.Count - 1
                            CType(.Items(j).FindControl("cmbDiagLevel"), System.Web.UI.WebControls.DropDownList).SelectedValue = tableDia.Rows(j).Item("DiagnosisLevel")
                            CType(.Items(j).FindControl("cmbDiagType"), System.Web.UI.WebControls.DropDownList).SelectedValue = tableDia.Rows(j).Item("DiagnosisType")

                        Next
                    End With
                ' Neither path binds anything: the list stays as posted and only a message is
                ' shown, chosen by whether the list has items.
                Case "ClearDiagnosis"
                    With RptDiagnosis
                        tableDia.Clear()
                        If RptDiagnosis.Items.Count = 0 Then
                            _genFun.RunScript(Me, "ShowError('Error','Please Add a Diagnosis');", False)
                            CType(.FindControl("txtdiagname"), HtmlInputText).Focus()
                            Exit Sub
                        Else
                            _genFun.RunScript(Me, "ShowError('Error','Please Update the Diagnosis');", False)

                            CType(.FindControl("txtdiagname"), HtmlInputText).Focus()
                            Exit Sub
                        End If
                    End With
            End Select

        Catch ex As Exception
            _genFun.AddToLogFile("Method Name : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception Name: " & ex.Message & " Exception Path : " & Request.RawUrl & " Exception Source : " & ex.Source, "", "", Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Walks every diagnosis item, hidden ones included, and counts those whose level dropdown
    ''' holds "1" as principal. Returns True when at least one is found; the count is left in
    ''' pCount.
    ''' </summary>
    Private Function CheckPrincipleDiagnosis() As Boolean
        Dim isPrincipalAvailable As Boolean = False
        Try

            For i As Integer = 0 To RptDiagnosis.Items.Count - 1
                If (CType(RptDiagnosis.Items(i).FindControl("cmbDiagLevel"), DropDownList).SelectedValue) = "1" Then
                    isPrincipalAvailable = True
                    pCount = pCount + 1
                End If
            Next

        Catch ex As Exception
            _genFun.AddToLogFile("Method Name : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception Name: " & ex.Message & " Exception Path : " & Request.RawUrl & " Exception Source : " & ex.Source, "", "", Nothing)
        End Try
        Return isPrincipalAvailable
    End Function

    ''' <summary>
    ''' Hides diagnosis rows flagged removed, like the other lists' handlers; no Try here.
    ''' </summary>
    Protected Sub RptDiagnosis_ItemDataBound(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.RepeaterItemEventArgs) Handles RptDiagnosis.ItemDataBound
        If e.Item.ItemType = ListItemType.AlternatingItem Or e.Item.ItemType = ListItemType.Item Then
            If CType(e.Item.FindControl("hidDiagRemoved"), HtmlInputHidden).Value = 1 Then
                e.Item.Visible = False
            End If
        End If
    End Sub

#End Region

#End Region

#Region " Save Event "
    ''' <summary>
    ''' Saves the page: after ValidatePage passes, it builds one TheaterBookDTO from the surgery
    ''' fields, one diagnosis DTO per diagnosis item and one ResourcesAssignmentDto per staff or
    ''' equipment item, and sends them as a PostSurgeryDTO to update or insert.
    ''' </summary>
    Protected Sub BtnTempSave_ServerClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnTempSave.ServerClick
        Try
            If ValidatePage() Then

                Dim postSurgery As New PostSurgeryDTO
                Dim thBookMaster As New TheaterBookDTO

                Dim ressResourcesAssignmentDto As List(Of ResourcesAssignmentDto)
                ressResourcesAssignmentDto = New List(Of ResourcesAssignmentDto)
                Dim lstDiagnosis As New List(Of SurgeryDignosisDTO)

                ' OldTbSlno is the booking shown: the number the page was opened with, or after a
                ' successful save the new booking number, so a later save on the same page
                ' updates that record.
                postSurgery.OldTbSlno = hidTheatBookSlno.Value
                ' Hospital and user codes come from the session on each save, not from the page.
                postSurgery.MultiHospitalCode = Session("HoCode")
                postSurgery.UserCode = Session("UserCode")

                Dim diaObj As SurgeryDignosisDTO
                Dim i As Integer

                ' These codes were filled from the booking row by LoadOldTheatreBooking and are
                ' sent back unchanged.
                thBookMaster.AnCode = hidAnesthTypeCode.Value
                thBookMaster.Do_Code = hidDoCode.Value
                thBookMaster.TH_CODE = hidThCode.Value
                thBookMaster.TablSlno = hidOtCode.Value
                thBookMaster.SrcPriority = cmbPriority.SelectedValue
                thBookMaster.SrCode = hidSurgCode.Value
                thBookMaster.Duration = Val(txtSurgeryDuration.Value)
                ' The start and end texts are parsed with the day/month/year, 12-hour, AM/PM
                ' pattern given here into the booking date and the scheduled end time.
                _genFun.ConvertToDate(txtSurStartTime.Value, thBookMaster.BookDate, "dd/MM/yyyy hh:mm tt")
                _genFun.ConvertToDate(txtSurEndTime.Value, thBookMaster.AproxSchEndTime, "dd/MM/yyyy hh:mm tt")
                thBookMaster.Remarks = txtSurRemarks.Value

                With RptDiagnosis
                    ' One DTO per diagnosis item. The patient number comes from the Pt_No query
                    ' value. IC_CODE on the master is overwritten on each pass, so with items I1
                    ' then I2 it ends as I2.
                    For i = 0 To RptDiagnosis.Items.Count - 1

                        diaObj = New SurgeryDignosisDTO
                        diaObj.ICCode = CType(RptDiagnosis.Items(i).FindControl("hidDiagCode"), HtmlInputHidden).Value.Trim()
                        thBookMaster.IC_CODE = CType(RptDiagnosis.Items(i).FindControl("hidDiagCode"), HtmlInputHidden).Value.Trim()
                        diaObj.ICCVersion = CType(RptDiagnosis.Items(i).FindControl("hidDiagVersion"), HtmlInputHidden).Value.Trim()
                        diaObj.MultiHospitalCode = Session("HoCode")
                        diaObj.Ptno = Request.QueryString("Pt_No")
                        diaObj.SdnPrimary = CType(RptDiagnosis.Items(i).FindControl("cmbDiagLevel"), DropDownList).SelectedValue
                        diaObj.SdnReport = CType(RptDiagnosis.Items(i).FindControl("cmbDiagType"), DropDownList).SelectedValue
                        diaObj.SrCode = hidSurgCode.Value
                        diaObj.SrSlno = hidSrSlno.Value
                        diaObj.UserCode = Session("UserCode")

                        lstDiagnosis.Add(diaObj)
                    Next
                    thBookMaster.DiagnosisList = lstDiagnosis
                End With

                'Resources And Equipments
                Dim resources As ResourcesAssignmentDto
                ' Every item of each list is sent, hidden removed ones included, so saved rows
                ' deleted on the page reach the business layer with Removed=1.
                With RptSurgeons
                    For i = 0 To RptSurgeons.Items.Count - 1
                        resources = New ResourcesAssignmentDto

                        resources.ResourceType = "SR"
                        resources.DocCode = CType(RptSurgeons.Items(i).FindControl("hdnSurDocCode"), HtmlInputHidden).Value
                        resources.ResourcePriority = CType(RptSurgeons.Items(i).FindControl("DdlSurPriority"), DropDownList).SelectedValue
                        resources.PriorityOrder = CType(RptSurgeons.Items(i).FindControl("hdnSurPriority"), HiddenField).Value
                        resources.UserCode = Session("UserCode")
                        resources.HoCode = Session("HoCode")
                        ' The posted flag becomes 0 when it equals 0 and 1 for any other number,
                        ' e.g. "1" gives 1.
                        resources.Saved = If(CType(RptSurgeons.Items(i).FindControl("hidSurSaved"), HtmlInputHidden).Value = 0, 0, 1)
                        resources.Removed = If(CType(RptSurgeons.Items(i).FindControl("hidSurRemoved"), HtmlInputHidden).Value = 0, 0, 1)

                        ressResourcesAssignmentDto.Add(resources)
                    Next
                End With
                With RptAnesthesiologists
                    For i = 0 To RptAnesthesiologists.Items.Count - 1
                        resources = New ResourcesAssignmentDto

                        resources.ResourceType = "AN"
                        resources.DocCode = CType(RptAnesthesiologists.Items(i).FindControl("hdnAnsDocCode"), HtmlInputHidden).Value
                        resources.ResourcePriority = CType(RptAnesthesiologists.Items(i).FindControl("DdlAnsPriority"), DropDownList).SelectedValue
                        resources.PriorityOrder = CType(RptAnesthesiologists.Items(i).FindControl("hdnAnsPriority"), HiddenField).Value
                        resources.UserCode = Session("UserCode")
                        resources.HoCode = Session("HoCode")
                        resources.Saved = If(CType(RptAnesthesiologists.Items(i).FindControl("hidAnsSaved"), HtmlInputHidden).Value = 0, 0, 1)
                        resources.Removed = If(CType(RptAnesthesiologists.Items(i).FindControl("hidAnsRemoved"), HtmlInputHidden).Value = 0, 0, 1)

                        ressResourcesAssignmentDto.Add(resources)
                    Next
                End With

                With rptScrubNurses
                    For i = 0 To rptScrubNurses.Items.Count - 1
                        resources = New ResourcesAssignmentDto

                        resources.ResourceType = "SN"
                        resources.NurseSlNo = CType(rptScrubNurses.Items(i).FindControl("hdnScrubNr_SlNo"), HtmlInputHidden).Value
                        resources.PriorityOrder = CType(rptScrubNurses.Items(i).FindControl("hdnScrubPriority"), HiddenField).Value
                        resources.UserCode = Session("UserCode")
                        resources.HoCode = Session("HoCode")
                        resources.Saved = If(CType(rptScrubNurses.Items(i).FindControl("hidScrubNrSaved"), HtmlInputHidden).Value = 0, 0, 1)
                        resources.Removed = If(CType(rptScrubNurses.Items(i).FindControl("hidScrubNrRemoved"), HtmlInputHidden).Value = 0, 0, 1)

                        ressResourcesAssignmentDto.Add(resources)
                    Next
                End With

                With rptCirculatoryNurses
                    For i = 0 To rptCirculatoryNurses.Items.Count - 1
                        resources = New ResourcesAssignmentDto

                        resources.ResourceType = "CN"
                        resources.NurseSlNo = CType(rptCirculatoryNurses.Items(i).FindControl("hdnCirNr_SlNo"), HtmlInputHidden).Value
                        resources.PriorityOrder = CType(rptCirculatoryNurses.Items(i).FindControl("hdnCirNrPriority"), HiddenField).Value
                        resources.UserCode = Session("UserCode")
                        resources.HoCode = Session("HoCode")
                        resources.Saved = If(CType(rptCirculatoryNurses.Items(i).FindControl("hidCirNrSaved"), HtmlInputHidden).Value = 0, 0, 1)
                        resources.Removed = If(CType(rptCirculatoryNurses.Items(i).FindControl("hidCirNrRemoved"), HtmlInputHidden).Value = 0, 0, 1)

                        ressResourcesAssignmentDto.Add(resources)
                    Next
                End With

                ' Other staff go by user code, alias and designation and carry no priority order,
                ' unlike the other resource types.
                With rptOtherStaffs
                    For i = 0 To rptOtherStaffs.Items.Count - 1
                        resources = New ResourcesAssignmentDto
                        resources.ResourceType = "OT"
                        resources.Empcode = CType(rptOtherStaffs.Items(i).FindControl("hdnOtherStaffs_SlNo"), HtmlInputHidden).Value
                        resources.Empalias = CType(rptOtherStaffs.Items(i).FindControl("hdnaliasname"), HtmlInputHidden).Value
                        resources.dscode = CType(rptOtherStaffs.Items(i).FindControl("hdndesig_slno"), HtmlInputHidden).Value
                        resources.designame = CType(rptOtherStaffs.Items(i).FindControl("hdndsname"), HtmlInputHidden).Value
                        resources.UserCode = Session("UserCode")
                        resources.HoCode = Session("HoCode")
                        resources.Saved = If(CType(rptOtherStaffs.Items(i).FindControl("hidOtherSaved"), HtmlInputHidden).Value = 0, 0, 1)
                        resources.Removed = If(CType(rptOtherStaffs.Items(i).FindControl("hidOtherRemoved"), HtmlInputHidden).Value = 0, 0, 1)

                        ressResourcesAssignmentDto.Add(resources)
                    Next
                End With

                ' Equipment travels in the same DTO list with type "EQ" and its own code field.
                Dim equipment As ResourcesAssignmentDto
                With rptEquipments
                    For i = 0 To rptEquipments.Items.Count - 1
                        equipment = New ResourcesAssignmentDto
                        equipment.ResourceType = "EQ"
                        equipment.EquipmentCode = CType(rptEquipments.Items(i).FindControl("hdnEquipmentCode"), HtmlInputHidden).Value
                        equipment.PriorityOrder = CType(rptEquipments.Items(i).FindControl("hdnPriority"), HiddenField).Value
                        equipment.UserCode = Session("UserCode")
                        equipment.HoCode = Session("HoCode")
                        equipment.Saved = If(CType(rptEquipments.Items(i).FindControl("hidSaved"), HtmlInputHidden).Value = 0, 0, 1)
                        equipment.Removed = If(CType(rptEquipments.Items(i).FindControl("hidRemoved"), HtmlInputHidden).Value = 0, 0, 1)

                        ressResourcesAssignmentDto.Add(equipment)
                    Next
                End With


                postSurgery.PostSurgeryMaster = thBookMaster
                postSurgery.PostSurgeryDetail = ressResourcesAssignmentDto
                ' The business layer returns either a Boolean or a PostSurgeryDTO, so the result
                ' is held as Object and its type tested below.
                Dim o As Object = New Object
                ' Update is chosen when CheckPostSurgery set this flag on the first load, or a save
                ' on this page has made the post-surgery record.
                If Not IsNothing(ViewState("PostSurgery")) Then
                    ' "Y" was set by CheckPostSurgery on the first load or by an earlier save on
                    ' this page; in every other case the record is inserted.
                    If ViewState("PostSurgery") = "Y" Then
                        o = New TheaterBLL().UpdatePostSurgery(postSurgery)
                    Else
                        o = New TheaterBLL().SavePostSurgery(postSurgery)
                    End If
                Else
                    o = New TheaterBLL().SavePostSurgery(postSurgery)
                End If


                'Here Object O Contains Object of Post Surgery DTO and also Bool
                If TypeOf (o) Is Boolean Then
                    ' False shows a warning and ends the save; a True result shows nothing and
                    ' changes nothing on the page.
                    If Not o Then
                        'Error
                        _genFun.RunScript(Me, "ShowError('Warning','Error on saving data');", True)
                        Exit Sub
                    End If
                ElseIf TypeOf (o) Is PostSurgeryDTO Then
                    _genFun.RunScript(Me, "ShowError('Info','Data saved successfully');", True)
                    ' The new booking number and the "Y" flag make the next save an update of this
                    ' record, and the reload rebuilds every list from stored data, so the rows now
                    ' come back with their stored flags.
                    hidTheatBookSlno.Value = CType(o, PostSurgeryDTO).NewTbSlno
                    ViewState("PostSurgery") = "Y"
                    LoadOldTheatreBooking()
                    Exit Sub

                End If

            End If
        Catch ex As Exception
            _genFun.AddToLogFile("Method Name : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception Name: " & ex.Message & " Exception Path : " & Request.RawUrl & " Exception Source : " & ex.Source, "", "", Nothing)
        End Try


    End Sub

#End Region

#Region " Validation "

    ''' <summary>
    ''' Checks the fields in a fixed order; the first failing check shows its warning, puts focus on
    ''' its field and returns False, so later checks do not run. An exception also returns False, so
    ''' no save is tried.
    ''' </summary>
    Private Function ValidatePage() As Boolean
        Try
            If txtSurgery.Value.Trim.Length = 0 Then
                _genFun.RunScript(Me, "ShowError('Warning','Please select surgery name');", True)

                txtSurgery.Focus()
                Return False
            End If
            If txtAnesthType.Value.Trim.Length = 0 Then
                _genFun.RunScript(Me, "ShowError('Warning','Please select anesthesia type');", True)

                txtAnesthType.Focus()
                Return False
            End If

            If txtSurStartTime.Value.Trim.Length = 0 Then
                _genFun.RunScript(Me, "ShowError('Warning','Please enter surgery start time');", True)

                txtSurStartTime.Focus()
                Return False
            End If
            If txtSurEndTime.Value.Trim.Length = 0 Then
                _genFun.RunScript(Me, "ShowError('Warning','Please enter surgery end time');", True)

                txtSurEndTime.Focus()
                Return False
            End If
            If txtSurgeryDuration.Value.Trim.Length = 0 Then
                _genFun.RunScript(Me, "ShowError('Warning','Please enter surgery duration');", True)
                txtSurgeryDuration.Focus()
                Return False
            End If
            ' Val reads only the leading number. "0", "0.0" and "-30" fail, while "90 min" passes
            ' as 90, and the save reads it the same way.
            If Val(txtSurgeryDuration.Value) <= 0 Then
                _genFun.RunScript(Me, "ShowError('Warning','surgery duration must be greater than 0');", True)
                txtSurgeryDuration.Focus()
                Return False
            End If
            If txtSurRemarks.Value.Trim.Length = 0 Then
                _genFun.RunScript(Me, "ShowError('Warning','Please enter remarks');", True)
                txtSurRemarks.Focus()
                Return False
            End If

            'Checking Chief Surgeon
            Dim chefSurgeonSelected As Integer = 0
            Dim i As Integer
            With RptSurgeons
                ' Every surgeon item is walked, hidden removed ones included; one with "CHEIFSURG"
                ' selected in its dropdown is enough.
                For i = 0 To .Items.Count - 1
                    If CType(.Items(i).FindControl("DdlSurPriority"), DropDownList).SelectedValue = "CHEIFSURG" Then
                        chefSurgeonSelected = 1
                    End If
                Next
            End With

            If chefSurgeonSelected = 0 Then
                _genFun.RunScript(Me, "ShowError('Warning','Please select chief surgeon');", True)
                Return False
            End If


            Return True
        Catch ex As Exception
            _genFun.AddToLogFile("Method Name : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception Name: " & ex.Message & " Exception Path : " & Request.RawUrl & " Exception Source : " & ex.Source, "", "", Nothing)
            Return False
        End Try

    End Function

#End Region

    ''' <summary>
    ''' Looks up whether the booking already has a post-surgery record. If it does, the confirmation
    ''' prompts are hidden, the detail panels shown and ViewState("PostSurgery") set to "Y" so the
    ''' save updates; otherwise visibility and the flag are left as they are.
    ''' </summary>
    Private Sub CheckPostSurgery()
        Try
            ' Reads TbSlno straight from the request, unquoted, because Page_Load calls this
            ' before the hidden booking number is set.
            Dim dt As DataTable = New TheaterBLL().CheckForPostSurgery(Request("TbSlno"), Session("HoCode"))
            If Not IsNothing(dt) Then
                If dt.Rows.Count > 0 Then

                    divDoctConfirm.Visible = False
                    divDoctorDetails.Visible = True

                    divSurgeryConfirmation.Visible = False
                    divSurgeryDetails.Visible = True

                    ViewState("PostSurgery") = "Y"
                End If
            End If

        Catch ex As Exception
            _genFun.AddToLogFile("Method Name : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception Name: " & ex.Message & " Exception Path : " & Request.RawUrl & " Exception Source : " & ex.Source, "", "", Nothing)
        End Try
    End Sub

End Class
