''' <summary>
''' The save of the served page, the checks before it, and the rules of the business layer's
''' save and update that the page does not reach.
''' </summary>
Public Class SaveTests

    ''' <summary>
    ''' Returns the comma-joined numbers of the records whose OLD_TB_SLNO is the given booking. The
    ''' tests read an empty string when there are none.
    ''' </summary>
    Private Shared Function PostSurgeryRecords(ByVal tbSlno As String) As String
        Return Fixture.Query("SELECT group_concat(TB_SLNO) FROM theatre_booking WHERE OLD_TB_SLNO = @p0", tbSlno)
    End Function

    <Fact>
    Public Sub AFirstSaveStoresAPostSurgeryRecordAndOpensIt()
        Dim tbSlno As String = Fixture.NewBooking()
        Dim page As New SiteClient
        page.Open(tbSlno)
        page.Post("btnConfYes")
        page.Post("$imgScrubNurse", "$hdnScrubNurseSlNo", "TN3", "$txtScrubNurses", "Leela")
        ' The "$" makes this an image-button click. It closes the first circulating nurse, which
        ' is why that list is empty on reopen.
        page.Post("ctl01$imgCloseCirNr")

        page.Post("BtnTempSave", "txtSurRemarks", "Done")

        Assert.Equal({"Info: Data saved successfully"}, page.Messages())
        Dim newTbSlno As String = PostSurgeryRecords(tbSlno)
        ' After the first save the page holds the new record's number. A later save from this page
        ' therefore targets that record.
        Assert.Equal(newTbSlno, page.Value("hidTheatBookSlno"))
        Dim reopened As New SiteClient
        reopened.Open(newTbSlno)
        Assert.Equal("Done", reopened.Value("txtSurRemarks"))
        Assert.Equal("14/12/2026 09:00 AM", reopened.Value("txtSurStartTime"))
        Assert.Equal("TK35", reopened.Value("ctl01$hidDiagCode"))
        Assert.Equal({"Dr. Rao"}, reopened.Labels("lblSurgeonName"))
        Assert.Equal("CHEIFSURG", reopened.Value("ctl01$DdlSurPriority"))
        Assert.Equal({"Mary", "Leela"}, reopened.Labels("lblSrubNurseName"))
        ' Leela, added in this session, is the second repeater item (ctl02) and comes back marked
        ' as saved.
        Assert.Equal("1", reopened.Value("rptScrubNurses$ctl02$hidScrubNrSaved"))
        Assert.Empty(reopened.Labels("lblCirNurseName"))
        Assert.Equal({"Suresh"}, reopened.Labels("lblOtherStaffs"))
        Assert.Equal({"Suction"}, reopened.Labels("lblEquipmentName"))

        ' A second save from the same page updates the record it made. There is still only the one
        ' post-surgery number, and it now holds the new remarks.
        page.Post("BtnTempSave", "txtSurRemarks", "Checked")
        Assert.Equal(newTbSlno, PostSurgeryRecords(tbSlno))
        Assert.Equal("Checked", Fixture.Query("SELECT REMARKS FROM theatre_booking WHERE TB_SLNO = @p0", newTbSlno))
    End Sub

    <Fact>
    Public Sub SavingAPostSurgeryRecordUpdatesIt()
        ' postSurgeryOf makes this booking a post-surgery record of another booking, so saving it
        ' updates in place.
        Dim tbSlno As String = Fixture.NewBooking(postSurgeryOf:=Fixture.NewBooking())
        Dim page As New SiteClient
        page.Open(tbSlno)
        page.Post("$imgAddSurgeon", "$hdnSurCode", "TD2", "$txtSurgeon", "Dr. Iyer")
        ' Closing the first surgeon and making the second item chief leaves Dr. Iyer alone as
        ' chief surgeon, which the reopen confirms at ctl01.
        page.Post("RptSurgeons$ctl01$imgCloseSurgeon", "ctl02$DdlSurPriority", "CHEIFSURG")
        page.Post("$imgScrubNurse", "$hdnScrubNurseSlNo", "TN3", "$txtScrubNurses", "Leela")

        ' "45 min" is stored as 45, so the save reads the number from the typed text.
        page.Post("BtnTempSave", "txtSurgeryDuration", "45 min")

        ' An update shows no message, unlike the "Data saved successfully" info of a first save.
        Assert.Empty(page.Messages())
        Assert.Equal("45", Fixture.Query("SELECT DURATION FROM theatre_booking WHERE TB_SLNO = @p0", tbSlno))
        ' Updating a post-surgery record never creates another record from it.
        Assert.Equal("", PostSurgeryRecords(tbSlno))
        Dim reopened As New SiteClient
        reopened.Open(tbSlno)
        Assert.Equal({"Dr. Iyer"}, reopened.Labels("lblSurgeonName"))
        Assert.Equal("CHEIFSURG", reopened.Value("ctl01$DdlSurPriority"))
        Assert.Equal({"Mary", "Leela"}, reopened.Labels("lblSrubNurseName"))
    End Sub

    <Fact>
    Public Sub TheChecksRefuseASaveOneMessageAtATime()
        Dim tbSlno As String = Fixture.NewBooking()
        Dim page As New SiteClient
        page.Open(tbSlno)
        page.Post("btnConfYes")
        ' Each entry gives a field, a value that breaks one check, and the warning expected. The
        ' last entry gives no surgeon the chief role.
        For Each check As String() In New String()() {
            New String() {"txtSurgery", "", "Please select surgery name"},
            New String() {"txtAnesthType", " ", "Please select anesthesia type"},
            New String() {"txtSurStartTime", "", "Please enter surgery start time"},
            New String() {"txtSurEndTime", "", "Please enter surgery end time"},
            New String() {"txtSurgeryDuration", "", "Please enter surgery duration"},
            New String() {"txtSurgeryDuration", "0", "surgery duration must be greater than 0"},
            New String() {"txtSurRemarks", "", "Please enter remarks"},
            New String() {"ctl01$DdlSurPriority", "ASTSURG01", "Please select chief surgeon"}}
            ' The current value is kept so it can be restored after the refused save.
            Dim typed As String = page.Value(check(0))
            page.Post("BtnTempSave", check(0), check(1))
            ' Exactly one warning is shown per refusal, for the one field that breaks.
            Assert.Equal({"Warning: " & check(2)}, page.Messages())
            ' Posting hidActivetab as the event target puts the good value back without saving.
            ' Each later check then fails only on its own field.
            page.Post("hidActivetab", check(0), typed)
        Next
        ' No refused attempt stored a post-surgery record.
        Assert.Equal("", PostSurgeryRecords(tbSlno))
    End Sub

#Region " Rules of the business layer "

    ''' <summary>
    ''' Only the code field matching the type (SR, SN or EQ) is set. PriorityOrder is always "5", so
    ''' it shows as ":5" in Staff.
    ''' </summary>
    Private Shared Function Detail(ByVal type As String, ByVal code As String, ByVal saved As Integer, ByVal removed As Integer, Optional ByVal role As String = Nothing) As ResourcesAssignmentDto
        Return New ResourcesAssignmentDto With {.ResourceType = type, .DocCode = If(type = "SR", code, Nothing), .NurseSlNo = If(type = "SN", code, Nothing),
            .EquipmentCode = If(type = "EQ", code, Nothing), .ResourcePriority = role, .PriorityOrder = "5", .Saved = saved, .Removed = removed}
    End Function

    Private Shared Function Dto(ByVal tbSlno As String, ByVal ParamArray details() As ResourcesAssignmentDto) As PostSurgeryDTO
        Return New PostSurgeryDTO With {.OldTbSlno = tbSlno, .MultiHospitalCode = Fixture.Hospital, .UserCode = "TU1",
            .PostSurgeryMaster = New TheaterBookDTO With {.SrCode = "TS3", .AnCode = "TA2", .TH_CODE = "TH1", .TablSlno = "OT1", .Do_Code = "TD1", .SrcPriority = "R",
                .Duration = 45, .BookDate = New Date(2026, 12, 15, 14, 0, 0), .AproxSchEndTime = New Date(2026, 12, 15, 14, 45, 0), .Remarks = "Changed", .IC_CODE = "TK81",
                .DiagnosisList = New List(Of SurgeryDignosisDTO) From {New SurgeryDignosisDTO With {.ICCode = "TK81", .ICCVersion = "10", .SdnPrimary = "1", .SdnReport = "2"}}},
            .PostSurgeryDetail = details.ToList()}
    End Function

    Private Shared Function Staff(ByVal tbSlno As String) As String
        ' Builds "TYPE:code:role:order" entries for SR and SN staff and "EQ:code::order" entries
        ' for equipment, sorted by ORDER BY 1. For example, EQ:TEQ2::5 sorts before
        ' SR:TD1:ASTSURG01:5.
        Return Fixture.Query("SELECT group_concat(c, ' ') FROM (SELECT TBC_TYPE || ':' || IFNULL(DO_CODE, NR_SLNO) || ':' || IFNULL(RESOURCE_PRIORITY, '') || ':' || PRIORITY_ORDER AS c" &
            " FROM booking_staff WHERE TB_SLNO = @p0 AND TBC_TYPE IN ('SR', 'SN') UNION ALL SELECT 'EQ:' || EQ_CODE || '::' || PRIORITY_ORDER FROM booking_equipment WHERE TB_SLNO = @p0 ORDER BY 1)", tbSlno)
    End Function

    <Fact>
    Public Sub UpdateAppliesEachRowByItsSavedAndRemovedFlags()
        Dim tbSlno As String = Fixture.NewBooking()

        ' Flags traced: TD1 is saved and not removed, so it is kept with its new role. TD2 and
        ' TEQ3 are neither, so they are added. TD4 is removed but never saved, so it is not
        ' stored. TN1 is both, so it is gone and no SN entry is left.
        Dim result As Object = New TheaterBLL().UpdatePostSurgery(Dto(tbSlno,
            Detail("SR", "TD1", 1, 0, "ASTSURG01"), Detail("SR", "TD2", 0, 0, "NONE"), Detail("SR", "TD4", 0, 1, "NONE"),
            Detail("SN", "TN1", 1, 1), Detail("EQ", "TEQ2", 1, 0), Detail("EQ", "TEQ3", 0, 0)))

        Assert.Equal(True, result)
        Assert.Equal("EQ:TEQ2::5 EQ:TEQ3::5 SR:TD1:ASTSURG01:5 SR:TD2:NONE:5", Staff(tbSlno))
        ' DURATION reads back as 45.0 and the dates as "yyyy-MM-dd HH:mm" text.
        Assert.Equal("TS3 TA2 R 45.0 2026-12-15 14:00 2026-12-15 14:45 Changed TK81", Fixture.Query("SELECT SR_CODE || ' ' || AN_CODE || ' ' || SRC_PRIORITY || ' ' || DURATION || ' ' ||" &
            " BOOK_DATE || ' ' || SCH_END_TIME || ' ' || REMARKS || ' ' || IC_CODE FROM theatre_booking WHERE TB_SLNO = @p0", tbSlno))
        ' Only the DTO's diagnosis TK81, with report 2, remains for the booking.
        Assert.Equal("TK81:2", Fixture.Query("SELECT group_concat(IC_CODE || ':' || SDN_REPORT) FROM booking_diagnosis WHERE TB_SLNO = @p0", tbSlno))
    End Sub

    <Fact>
    Public Sub ASaveOrUpdateThatFailsWritesNothing()
        Dim tbSlno As String = Fixture.NewBooking()
        Dim before As String = Staff(tbSlno)

        ' An EQ detail with no equipment code makes both the save and the update return False.
        Assert.Equal(False, New TheaterBLL().SavePostSurgery(Dto(tbSlno, Detail("SR", "TD2", 0, 0), Detail("EQ", Nothing, 0, 0))))
        Assert.Equal(False, New TheaterBLL().UpdatePostSurgery(Dto(tbSlno, Detail("SR", "TD2", 0, 0), Detail("EQ", Nothing, 0, 0))))

        Assert.Equal("", PostSurgeryRecords(tbSlno))
        ' Staff, remarks and diagnosis all match their earlier values, so a failed call leaves no
        ' partial write.
        Assert.Equal(before, Staff(tbSlno))
        Assert.Equal("Booked", Fixture.Query("SELECT REMARKS FROM theatre_booking WHERE TB_SLNO = @p0", tbSlno))
        Assert.Equal("TK35", Fixture.Query("SELECT group_concat(IC_CODE) FROM booking_diagnosis WHERE TB_SLNO = @p0", tbSlno))
    End Sub

#End Region

End Class
