''' <summary>
''' Opening a booking, through the served page, and the rules of the reads behind it.
''' </summary>
Public Class OpenBookingTests

    ''' <summary>
    ''' Each test opens its own SiteClient, so each has a separate cookie session. Each test also
    ''' starts from a fresh booking made by Fixture.NewBooking.
    ''' </summary>
    <Fact>
    Public Sub OpeningABookingShowsItsValues()
        Dim page As New SiteClient
        page.Open(Fixture.NewBooking())
        ' A name without "$" is posted as __EVENTTARGET. The values below are read from the page
        ' that answers this confirm postback, not from the first page served.
        page.Post("btnConfYes")

        Assert.Equal("Appendectomy", page.Value("txtSurgery"))
        Assert.Equal("TS1", page.Value("hidSurgCode"))
        Assert.Equal("Major", page.Value("lblSurgeryType"))
        Assert.Equal("General", page.Value("txtAnesthType"))
        Assert.Equal("14/12/2026 09:00 AM", page.Value("txtSurStartTime"))
        Assert.Equal("14/12/2026 10:30 AM", page.Value("txtSurEndTime"))
        Assert.Equal("90", page.Value("txtSurgeryDuration"))
        Assert.Equal("Booked", page.Value("txtSurRemarks"))
        Assert.Equal("E", page.Value("cmbPriority"))
        ' Name resolves an ending to the one field name ending with it. Single throws if the
        ' ending matches no field or more than one.
        Assert.Equal("Acute appendicitis", page.Value("$hiDiagName"))
        Assert.Equal("TK35", page.Value("$ctl01$hidDiagCode"))
        ' Labels returns the text of every span whose ID contains the given ID, in page order. A
        ' one-item array therefore also asserts that there is exactly one such label.
        Assert.Equal({"Dr. Rao"}, page.Labels("lblSurgeonName"))
        Assert.Equal("CHEIFSURG", page.Value("$DdlSurPriority"))
        Assert.Equal({"Dr. Shah"}, page.Labels("lblAnsName"))
        Assert.Equal({"Mary"}, page.Labels("lblSrubNurseName"))
        Assert.Equal({"Anita"}, page.Labels("lblCirNurseName"))
        Assert.Equal({"Suresh"}, page.Labels("lblOtherStaffs"))
        Assert.Equal({"Attendant"}, page.Labels("lbldesig"))
        Assert.Equal({"Suction"}, page.Labels("lblEquipmentName"))
        ' Fields only yields an option's value, so the visible text of the option is checked in
        ' the raw HTML instead.
        Assert.Contains(">Test laparoscopy set</option>", page.Html)
    End Sub

    <Fact>
    Public Sub ARequestWithoutASessionIsSentToSignIn()
        Dim page As New SiteClient
        ' Get is called without Open, so the cookie container holds no sign-in. HttpClient follows
        ' the redirect, which makes Url the final address rather than the one requested.
        page.Get("/Theatre/PostSurgery.aspx?TbSlno=1&Pt_No=P1")

        Assert.Contains("/SignIn.axd?ReturnUrl=", page.Url)
        Assert.Contains("Sign in", page.Html)
        ' The surgery field is absent, which shows that the booking form was not rendered at all.
        Assert.DoesNotContain("txtSurgery", page.Html)
    End Sub

#Region " Rules of the reads "

    <Fact>
    Public Sub TheOtherStaffSettingChoosesEmployeesOrUsers()
        Dim tbSlno As String = Fixture.NewBooking()

        ' The second argument chooses where the OT rows come from: "Y" reads them from employees,
        ' "N" from users.
        Dim fromEmployees As DataTable = New TheaterBLL().GetResourceAssignmentsByTb_Slno(tbSlno, "Y")
        Dim fromUsers As DataTable = New TheaterBLL().GetResourceAssignmentsByTb_Slno(tbSlno, "N")

        ' DataTable.Select filters to OT rows. The LINQ Select then joins code and name for
        ' comparison.
        Assert.Equal({"TE1 Ravi Kumar"}, fromEmployees.Select("TBC_TYPE = 'OT'").Select(Function(r) r("US_CODE") & " " & r("USERNAME")))
        Assert.Equal({"TU1 Suresh"}, fromUsers.Select("TBC_TYPE = 'OT'").Select(Function(r) r("US_CODE") & " " & r("USERNAME")))
        ' The count covers every row of the read, not only the OT row.
        Assert.Equal(5, fromUsers.Rows.Count)
    End Sub

    <Fact>
    Public Sub TheQuotedBookingLiteralBindsTheNumberItStandsFor()
        Dim tbSlno As String = Fixture.NewBooking()

        ' The method takes the booking number as a quoted literal. Wrapped in single quotes, it
        ' finds exactly the one booking.
        Assert.Equal(1, New TheaterBLL().GetBookingDetailsWithTbslno("'" & tbSlno & "'", Fixture.Hospital).Rows.Count)
        ' The appended text, with its doubled quotes, must not widen the match. The whole argument
        ' stays one value and matches no booking.
        Assert.Equal(0, New TheaterBLL().GetBookingDetailsWithTbslno("'" & tbSlno & "'' OR ''1''=''1'", Fixture.Hospital).Rows.Count)
        ' The same number under another hospital code finds nothing, so the read is scoped by
        ' hospital as well as by number.
        Assert.Equal(0, New TheaterBLL().GetBookingDetailsWithTbslno("'" & tbSlno & "'", "H-other").Rows.Count)
    End Sub

    <Fact>
    Public Sub ABookingWithNoRowsOfATypeShowsThatListEmptyAndOpenToAdds()
        Dim page As New SiteClient
        page.Open(Fixture.NewBooking(staffed:=False))
        page.Post("btnConfYes")

        Assert.Equal("Appendectomy", page.Value("txtSurgery"))
        Assert.Empty(page.Labels("lblSurgeonName"))
        Assert.Empty(page.Labels("lblEquipmentName"))
        ' With no rows of a type, the hidden ID fields are posted as empty strings.
        Assert.Equal("", page.Value("hdnDocID"))
        Assert.Equal("", page.Value("hdnEquipmentID"))

        ' A source containing "$" is posted as an image-button click with .x/.y coordinates. The
        ' two name/value pairs fill the nurse's hidden number and the text box before the add.
        page.Post("$imgScrubNurse", "$hdnScrubNurseSlNo", "TN3", "$txtScrubNurses", "Leela")
        Assert.Equal({"Leela"}, page.Labels("lblSrubNurseName"))
    End Sub

#End Region

End Class
