''' <summary>
''' The pickers: the page methods that the page script calls as the user types, through the
''' served site.
''' </summary>
Public Class PickerTests

    <Fact>
    Public Sub APrefixReturnsTheMatchingRowsWithTheFieldsThePageFills()
        Dim page As New SiteClient
        ' Open signs in first. The page methods below run in that same cookie session.
        page.Open(Fixture.NewBooking())

        ' PageMethod joins the named columns of each row with spaces. Equal checks both rows and
        ' their order for the prefix "Append".
        Assert.Equal({"TS1 Appendectomy TST1 Major", "TS2 Appendix drainage TST2 Minor"}, page.PageMethod("GetSurgeries", "{""prefix"":""Append""}", "SR_CODE", "SR_DESC", "ST_CODE", "STC_DESC"))
        Assert.Contains("TA2 Spinal", page.PageMethod("GetAnaesthesiaTypes", "{""prefix"":""spi""}", "AN_CODE", "ANC_DESC"))
        ' ICD codes match on a code prefix here and on a description prefix in the next call.
        Assert.Equal({"TK80 Gallstone 10"}, page.PageMethod("GetIcdCodes", "{""prefix"":""TK80""}", "IC_CODE", "ICC_DESC", "ICC_VERSION"))
        Assert.Contains("TK81 Cholecystitis 10", page.PageMethod("GetIcdCodes", "{""prefix"":""Cholecys""}", "IC_CODE", "ICC_DESC", "ICC_VERSION"))
        Dim doctors As List(Of String) = page.PageMethod("GetDoctors", "{""prefix"":""Dr. M""}", "DO_CODE", "DO_NAME", "SPECIALITY")
        Assert.Contains("TD4 Dr. Menon Anaesthesia", doctors)
        ' "Dr. M" must not match Dr. Rao, so matching starts at the beginning of the name rather
        ' than anywhere in it.
        Assert.DoesNotContain(doctors, Function(d) d.Contains("Dr. Rao"))
        Assert.Contains("TN3 Leela", page.PageMethod("GetNurses", "{""prefix"":""Le""}", "NR_SLNO", "NR_NAME"))
        Assert.Contains("TDS2 Attendant", page.PageMethod("GetDesignations", "{""prefix"":""Att""}", "DS_CODE", "DS_DESC"))
        Assert.Contains("TEQ3 Laparoscope Optical", page.PageMethod("GetEquipments", "{""prefix"":""Lap""}", "EQ_CODE", "EQ_NAME", "EQ_TYPE"))
    End Sub

    <Fact>
    Public Sub OtherStaffComeFromTheEmployeeMasterOnlyWhenTheBoxIsChecked()
        Dim page As New SiteClient
        page.Open(Fixture.NewBooking())

        ' An empty prefix lists everyone. fromEmployees picks the source the same way the "Y"/"N"
        ' setting does for booking reads.
        Dim employees As List(Of String) = page.PageMethod("GetOtherStaffs", "{""prefix"":"""",""fromEmployees"":true}", "US_CODE", "USERNAME", "DS_CODE", "DESIG", "ALIAS")
        Dim users As List(Of String) = page.PageMethod("GetOtherStaffs", "{""prefix"":"""",""fromEmployees"":false}", "US_CODE", "USERNAME", "DS_CODE", "DESIG", "ALIAS")

        Assert.Contains("TE1 Ravi Kumar TDS1 Technician Ravi", employees)
        ' Each list excludes the other source's codes, so the flag chooses a source and does not
        ' combine the two.
        Assert.DoesNotContain(employees, Function(s) s.StartsWith("TU1"))
        Assert.Contains("TU1 Suresh TDS2 Attendant Suri", users)
        Assert.DoesNotContain(users, Function(s) s.StartsWith("TE1"))
    End Sub

End Class
