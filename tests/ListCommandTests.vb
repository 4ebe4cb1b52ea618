''' <summary>
''' The confirmation and the commands of each list, posted back to the served page as
''' a browser posts them, and the rules the commands rest on.
''' </summary>
Public Class ListCommandTests

    ''' <summary>Opens a new staffed booking and answers Yes.</summary>
    Private Shared Function OpenConfirmed() As SiteClient
        Dim page As New SiteClient
        page.Open(Fixture.NewBooking())
        ' Every list command below needs the detail sections, and only a Yes shows them.
        page.Post("btnConfYes")
        Return page
    End Function

    Private Shared Function Codes(ByVal list As String) As String()
        ' The hidden lists are comma-joined; sorting makes the comparison ignore order, and
        ' dropping empty entries turns "" into an empty array.
        Return list.Split({","c}, StringSplitOptions.RemoveEmptyEntries).OrderBy(Function(c) c).ToArray()
    End Function

    <Fact>
    Public Sub YesOnEitherPanelShowsBothDetailSections()
        ' The Yes buttons of both confirmation panels must behave alike.
        For Each button As String In {"btnConfYes", "btnDocConfYes"}
            Dim page As New SiteClient
            page.Open(Fixture.NewBooking())
            Assert.Contains("Do you want to do the Post Surgery?", page.Html)
            ' Before the answer, the details are absent from the markup, not just hidden.
            Assert.DoesNotContain("id=""divSurgeryDetails""", page.Html)

            page.Post(button)

            Assert.DoesNotContain("Do you want to do the Post Surgery?", page.Html)
            Assert.Contains("id=""divSurgeryDetails""", page.Html)
            Assert.Contains("id=""divDoctorDetails""", page.Html)
        Next
    End Sub

    <Fact>
    Public Sub APostSurgeryRecordOpensWithItsDetailsShown()
        Dim page As New SiteClient
        ' The inner booking is the old one; the outer one points to it through OLD_TB_SLNO, so it
        ' opens straight to the details.
        page.Open(Fixture.NewBooking(postSurgeryOf:=Fixture.NewBooking()))

        Assert.DoesNotContain("Do you want to do the Post Surgery?", page.Html)
        Assert.Contains("id=""divSurgeryDetails""", page.Html)
        Assert.Contains("id=""divDoctorDetails""", page.Html)
    End Sub

    <Fact>
    Public Sub SurgeonsAreAddedWithNoRoleDeletedAndKeepTheirRole()
        Dim page As SiteClient = OpenConfirmed()

        ' The arguments after the command are posted field name and value pairs.
        page.Post("$imgAddSurgeon", "$hdnSurCode", "TD2", "$txtSurgeon", "Dr. Iyer", "$hdnSurSpeciality", "General Surgery")
        Assert.Equal({"Dr. Rao", "Dr. Iyer"}, page.Labels("lblSurgeonName"))
        Assert.Equal({"General Surgery", "General Surgery"}, page.Labels("lblSurSpeciality"))
        ' The new surgeon row, ctl02 after the seeded chief at ctl01, starts with role NONE.
        Assert.Equal("NONE", page.Value("ctl02$DdlSurPriority"))

        ' This deletes ctl01 while posting a role for ctl02. The seeded row is saved, so it stays
        ' as a hidden removed row, and the new row keeps ctl02 and the posted role.
        page.Post("ctl01$imgCloseSurgeon", "ctl02$DdlSurPriority", "ASTSURG01")
        Assert.Equal({"Dr. Iyer"}, page.Labels("lblSurgeonName"))
        Assert.Equal("ASTSURG01", page.Value("ctl02$DdlSurPriority"))

        ' An unsaved row is dropped outright, leaving only the hidden removed row.
        page.Post("ctl02$imgCloseSurgeon")
        Assert.Empty(page.Labels("lblSurgeonName"))
    End Sub

    <Fact>
    Public Sub AnaesthetistsAreAddedAndDeleted()
        Dim page As SiteClient = OpenConfirmed()

        page.Post("$imgAddAns", "$hdnAnsCode", "TD4", "$txtAnesthesiologist", "Dr. Menon", "$hdnAnsSpeciality", "Anaesthesia")
        Assert.Equal({"Dr. Shah", "Dr. Menon"}, page.Labels("lblAnsName"))
        Assert.Equal("NONE", page.Value("ctl02$DdlAnsPriority"))

        page.Post("ctl02$imgCloseAns")
        Assert.Equal({"Dr. Shah"}, page.Labels("lblAnsName"))
    End Sub

    <Fact>
    Public Sub ScrubNursesAreAddedAndDeleted()
        Dim page As SiteClient = OpenConfirmed()

        page.Post("$imgScrubNurse", "$hdnScrubNurseSlNo", "TN3", "$txtScrubNurses", "Leela")
        Assert.Equal({"Mary", "Leela"}, page.Labels("lblSrubNurseName"))

        page.Post("rptScrubNurses$ctl02$imgCloseScrubNr")
        Assert.Equal({"Mary"}, page.Labels("lblSrubNurseName"))
    End Sub

    <Fact>
    Public Sub CirculatingNursesAreAddedAndDeleted()
        Dim page As SiteClient = OpenConfirmed()

        page.Post("$imgCirNurse", "$hdnCirNurseSlNo", "TN3", "$txtCirculatoryNurses", "Leela")
        Assert.Equal({"Anita", "Leela"}, page.Labels("lblCirNurseName"))

        page.Post("rptCirculatoryNurses$ctl02$imgCloseCirNr")
        Assert.Equal({"Anita"}, page.Labels("lblCirNurseName"))
    End Sub

    <Fact>
    Public Sub OtherStaffAreAddedWithDesignationAndAliasAndDeleted()
        Dim page As SiteClient = OpenConfirmed()

        page.Post("$imgOtherStaffs", "$hdnOtherStaffsSlNo", "TE1", "$txtOtherStaffs", "Ravi Kumar", "$txtdesig", "Technician", "$hdndesgcode", "TDS1", "$hdnalias", "Ravi")
        Assert.Equal({"Suresh", "Ravi Kumar"}, page.Labels("lblOtherStaffs"))
        Assert.Equal({"Attendant", "Technician"}, page.Labels("lbldesig"))
        ' The designation code and alias are kept in hidden fields of the new row.
        Assert.Equal("TDS1", page.Value("ctl02$hdndesig_slno"))
        Assert.Equal("Ravi", page.Value("ctl02$hdnaliasname"))

        page.Post("rptOtherStaffs$ctl02$imgCloseOtherStaffs")
        Assert.Equal({"Suresh"}, page.Labels("lblOtherStaffs"))
    End Sub

    <Fact>
    Public Sub EquipmentIsAddedAndDeleted()
        Dim page As SiteClient = OpenConfirmed()

        ' The equipment type travels with the pick and is shown beside the name.
        page.Post("$imgAdd", "$hdnEquiCode", "TEQ1", "$txtEquipments", "Diathermy", "$hdnEqType", "Electrical")
        Assert.Equal({"Suction", "Diathermy"}, page.Labels("lblEquipmentName"))
        Assert.Equal({"General", "Electrical"}, page.Labels("lblEqType"))

        page.Post("rptEquipments$ctl02$imgClose")
        Assert.Equal({"Suction"}, page.Labels("lblEquipmentName"))
    End Sub

    <Fact>
    Public Sub ATemplateReplacesTheEquipmentUnlessItHasNoItems()
        Dim page As SiteClient = OpenConfirmed()

        ' A template with no items leaves the list as it was.
        page.Post("ddlTemplate", "ddlTemplate", "9002")
        Assert.Equal({"Suction"}, page.Labels("lblEquipmentName"))

        ' Template 9001 replaces the whole list, TEQ2 included, with its items in item order:
        ' TEQ3, then TEQ1.
        page.Post("ddlTemplate", "ddlTemplate", "9001")
        Assert.Equal({"Laparoscope", "Diathermy"}, page.Labels("lblEquipmentName"))
    End Sub

    <Fact>
    Public Sub DiagnosesAreAddedEditedAndDeleted()
        Dim page As SiteClient = OpenConfirmed()

        ' The grid shows the seeded TK35 row at ctl01 and the add row at ctl02. After the add, the
        ' new row takes ctl02 and the add row moves to ctl03.
        page.Post("ctl02$imgDiagAdd", "ctl02$txtdiagname", "Gallstone", "ctl02$txticdcode", "TK80", "ctl02$hidDiagCode", "TK80", "ctl02$hidDiagVersion", "10", "ctl02$cmbDiagLevel", "2")
        Assert.Equal("Gallstone", page.Value("ctl02$hiDiagName"))
        Assert.Equal("TK80", page.Value("ctl02$hidDiagCode"))

        ' Edit loads row 2 into the add row, marked by hidfooterItemSlno.
        page.Post("ctl02$imgbtnedit")
        Assert.Equal("Gallstone", page.Value("ctl03$txtdiagname"))
        Assert.Equal("2", page.Value("ctl03$hidfooterItemSlno"))
        ' Adding from an edited row updates that row in place, so no ctl04 appears.
        page.Post("ctl03$imgDiagAdd", "ctl03$txtdiagname", "Gallstone disease")
        Assert.Equal("Gallstone disease", page.Value("ctl02$hiDiagName"))
        Assert.Throws(Of InvalidOperationException)(Function() page.Value("ctl04$txtdiagname"))

        ' Deleting TK35 shifts the edited row to ctl01 and the empty add row to ctl02.
        page.Post("ctl01$imgDiagDelete")
        Assert.Equal("Gallstone disease", page.Value("ctl01$hiDiagName"))
        Assert.Equal("", page.Value("ctl02$txtdiagname"))
    End Sub

#Region " Rules of the commands "

    <Fact>
    Public Sub EachListRefusesABlankPickAndAListedCode()
        Dim page As SiteClient = OpenConfirmed()
        ' Each entry holds the command, the code field, a code already on the booking, the blank
        ' and duplicate messages, and the label of the list. The other-staff duplicate message
        ' reads as the page sends it.
        For Each list As String() In New String()() {
            New String() {"$imgAddSurgeon", "$hdnSurCode", "TD1", "Surgeon Name Cannot be Blank", "Surgeon Already Added", "lblSurgeonName"},
            New String() {"$imgAddAns", "$hdnAnsCode", "TD3", "Anesthesiologist Name Cannot be Blank", "Anesthesiologist Already Added", "lblAnsName"},
            New String() {"$imgScrubNurse", "$hdnScrubNurseSlNo", "TN1", "Nurse Name Cannot be Blank", "Nurse Already Added", "lblSrubNurseName"},
            New String() {"$imgCirNurse", "$hdnCirNurseSlNo", "TN2", "Nurse Name Cannot be Blank", "Nurse Already Added", "lblCirNurseName"},
            New String() {"$imgOtherStaffs", "$hdnOtherStaffsSlNo", "TU1", "Staff Name Cannot be Blank", "Nurse Already Added", "lblOtherStaffs"},
            New String() {"$imgAdd", "$hdnEquiCode", "TEQ2", "Equipment Name Cannot be Blank", "Equipment Already Added", "lblEquipmentName"}}
            ' Posting no code gives the blank warning; each post replaces the messages shown.
            page.Post(list(0))
            Assert.Equal({"Warning: " & list(3)}, page.Messages())
            page.Post(list(0), list(1), list(2))
            Assert.Equal({"Warning: " & list(4)}, page.Messages())
            ' Neither refusal adds a row, and each list here shows one row when opened.
            Assert.Equal(1, page.Labels(list(5)).Count)
        Next
    End Sub

    <Fact>
    Public Sub DeleteKeepsASavedRowRemovedAndDropsAnUnsavedOneAndAddRenumbers()
        Dim page As SiteClient = OpenConfirmed()

        ' The saved chief is deleted first and stays as a hidden removed row.
        page.Post("ctl01$imgCloseSurgeon")
        page.Post("$imgAddSurgeon", "$hdnSurCode", "TD2", "$txtSurgeon", "Dr. Iyer")
        ' Orders follow row position, with the removed row counting as 1, so TD2 gets 2.
        Assert.Equal("2", page.Value("ctl02$hdnSurPriority"))
        page.Post("$imgAddSurgeon", "$hdnSurCode", "TD4", "$txtSurgeon", "Dr. Menon")
        ' Dropping the unsaved TD2 moves TD4 up to ctl02 but leaves its order at 3, because
        ' deletes don't renumber.
        page.Post("ctl02$imgCloseSurgeon")
        Assert.Equal({"Dr. Menon"}, page.Labels("lblSurgeonName"))
        Assert.Equal("3", page.Value("ctl02$hdnSurPriority"))

        ' The next add renumbers every row by position, giving TD4 2 and TD2 3.
        page.Post("$imgAddSurgeon", "$hdnSurCode", "TD2", "$txtSurgeon", "Dr. Iyer")
        Assert.Equal({"Dr. Menon", "Dr. Iyer"}, page.Labels("lblSurgeonName"))
        Assert.Equal({"2", "3"}, {page.Value("ctl02$hdnSurPriority"), page.Value("ctl03$hdnSurPriority")})
    End Sub

    <Fact>
    Public Sub ARemovedCodeMayBeAddedAgainExceptToOtherStaff()
        Dim page As SiteClient = OpenConfirmed()

        ' The deleted saved TD1 can be added again, and only the new row shows.
        page.Post("ctl01$imgCloseSurgeon")
        page.Post("$imgAddSurgeon", "$hdnSurCode", "TD1", "$txtSurgeon", "Dr. Rao")
        Assert.Equal({"Dr. Rao"}, page.Labels("lblSurgeonName"))

        ' Other staff refuse the deleted TU1 as a duplicate, although the delete drops TU1 from
        ' hdnStaffID, as the hidden-list test shows.
        page.Post("rptOtherStaffs$ctl01$imgCloseOtherStaffs")
        page.Post("$imgOtherStaffs", "$hdnOtherStaffsSlNo", "TU1", "$txtOtherStaffs", "Suresh")
        Assert.Equal({"Warning: Nurse Already Added"}, page.Messages())
        Assert.Empty(page.Labels("lblOtherStaffs"))
    End Sub

    <Fact>
    Public Sub EquipmentCodesIgnoreCaseWhereDoctorCodesDoNot()
        Dim page As SiteClient = OpenConfirmed()

        ' teq2 matches the listed TEQ2, so equipment codes compare without case.
        page.Post("$imgAdd", "$hdnEquiCode", "teq2", "$txtEquipments", "Suction")
        Assert.Equal({"Warning: Equipment Already Added"}, page.Messages())

        ' td1 does not match TD1, so a second surgeon row is added without a warning.
        page.Post("$imgAddSurgeon", "$hdnSurCode", "td1", "$txtSurgeon", "Dr. Rao")
        Assert.Empty(page.Messages())
        Assert.Equal(2, page.Labels("lblSurgeonName").Count)
    End Sub

    <Fact>
    Public Sub TheHiddenCodeListsFollowAddsAndDeletes()
        Dim page As SiteClient = OpenConfirmed()
        ' Surgeons and anaesthetists share hdnDocID, and both nurse lists share hdnNurseID.
        Assert.Equal({"TD1", "TD3"}, Codes(page.Value("hdnDocID")))
        Assert.Equal({"TN1", "TN2"}, Codes(page.Value("hdnNurseID")))
        Assert.Equal({"TU1"}, Codes(page.Value("hdnStaffID")))
        Assert.Equal({"TEQ2"}, Codes(page.Value("hdnEquipmentID")))

        page.Post("$imgAddSurgeon", "$hdnSurCode", "TD2", "$txtSurgeon", "Dr. Iyer")
        page.Post("$imgOtherStaffs", "$hdnOtherStaffsSlNo", "TE1", "$txtOtherStaffs", "Ravi Kumar")
        Assert.Equal({"TD1", "TD2", "TD3"}, Codes(page.Value("hdnDocID")))
        ' This is compared unsorted: staff codes are appended in order and comma-joined without
        ' spaces.
        Assert.Equal("TU1,TE1", page.Value("hdnStaffID"))

        ' This deletes each list's first row, which is the seeded saved one.
        For Each delete As String In {"RptSurgeons$ctl01$imgCloseSurgeon", "RptAnesthesiologists$ctl01$imgCloseAns", "rptScrubNurses$ctl01$imgCloseScrubNr",
                                      "rptCirculatoryNurses$ctl01$imgCloseCirNr", "rptOtherStaffs$ctl01$imgCloseOtherStaffs", "rptEquipments$ctl01$imgClose"}
            page.Post(delete)
        Next
        ' Deleted codes leave the hidden lists even though saved rows stay as removed rows.
        Assert.Equal({"TD2"}, Codes(page.Value("hdnDocID")))
        Assert.Empty(Codes(page.Value("hdnNurseID")))
        Assert.Equal("TE1", page.Value("hdnStaffID"))
        Assert.Equal("", page.Value("hdnEquipmentID"))
    End Sub

    <Fact>
    Public Sub TheDiagnosisAddRefusesWhatItsRulesForbid()
        Dim page As SiteClient = OpenConfirmed()

        ' A name with no picked code is refused as an error.
        page.Post("ctl02$imgDiagAdd", "ctl02$txtdiagname", "Gallstone")
        Assert.Equal({"Error: Please Add a Diagnosis"}, page.Messages())
        ' TK35 is already listed, so it is refused even at a different level.
        page.Post("ctl02$imgDiagAdd", "ctl02$txtdiagname", "Appendicitis", "ctl02$txticdcode", "TK35", "ctl02$hidDiagCode", "TK35", "ctl02$cmbDiagLevel", "2")
        Assert.Equal({"Error: Diagnosis Already added"}, page.Messages())
        ' Level 1 marks a principal; TK35 already is one, so TK80 as principal is refused.
        page.Post("ctl02$imgDiagAdd", "ctl02$txtdiagname", "Gallstone", "ctl02$txticdcode", "TK80", "ctl02$hidDiagCode", "TK80", "ctl02$cmbDiagLevel", "1")
        Assert.Equal({"Warning: You can choose only one diagnosis as Principal"}, page.Messages())
        ' No row was added, so ctl02 is still the add row.
        Assert.Throws(Of InvalidOperationException)(Function() page.Value("ctl02$hiDiagName"))

        ' With the only principal deleted, the add row moves to ctl01.
        page.Post("ctl01$imgDiagDelete")
        page.Post("ctl01$imgDiagAdd", "ctl01$txtdiagname", "Gallstone", "ctl01$txticdcode", "TK80", "ctl01$hidDiagCode", "TK80", "ctl01$cmbDiagLevel", "2")
        ' A secondary diagnosis with no principal is added, but the page warns that a principal is
        ' needed before save.
        Assert.Equal({"Warning: Add atleast one diagnosis as Principal before save"}, page.Messages())
        Assert.Equal("Gallstone", page.Value("ctl01$hiDiagName"))
    End Sub

#End Region

End Class
