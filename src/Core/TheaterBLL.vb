Namespace Cylaza.Mediware.CAS.Core

    ''' <summary>
    ''' Theatre bookings: a booking with its diagnoses, staff and equipment, the equipment templates,
    ''' and the post-surgery record made from a booking. Times come back as text in the page's format
    ''' dd/MM/yyyy hh:mm tt; codes come back as text.
    ''' </summary>
    Public Class TheaterBLL

        ''' <summary>How the database stores times.</summary>
        Friend Const StoredTimeFormat As String = "yyyy-MM-dd HH:mm"
        ''' <summary>How the page shows and posts times.</summary>
        Friend Const PageTimeFormat As String = "dd/MM/yyyy hh:mm tt"

#Region " Booking "

        ''' <summary>
        ''' The booking's header: SurgCode, SugeryName, ScheStrTime, ScheEndTime, Duration, Remarks,
        ''' ANC_DESC, AN_CODE, SRC_PRIORITY, SR_SLNO, TH_CODE, OT_CODE and DO_CODE. The booking number
        ''' comes as a quoted SQL literal ('A''1' for A'1); the number it stands for is bound.
        ''' </summary>
        Public Function GetBookingDetailsWithTbslno(ByVal tbSlno As String, ByVal hoCode As String) As DataTable
            Dim number As String = tbSlno.Substring(1, tbSlno.Length - 2).Replace("''", "'")
            Dim dt As DataTable = DataAccess.GetTable("SELECT b.SR_CODE AS SurgCode, s.SR_DESC AS SugeryName, b.BOOK_DATE AS ScheStrTime, b.SCH_END_TIME AS ScheEndTime," &
                " b.DURATION AS Duration, b.REMARKS AS Remarks, a.ANC_DESC, b.AN_CODE, b.SRC_PRIORITY, b.SR_SLNO, b.TH_CODE, b.OT_CODE, b.DO_CODE" &
                " FROM theatre_booking b LEFT JOIN surgery s ON s.SR_CODE = b.SR_CODE LEFT JOIN anaesthesia_type a ON a.AN_CODE = b.AN_CODE" &
                " WHERE b.TB_SLNO = @p0 AND b.HO_CODE = @p1", number, hoCode)
            For Each row As DataRow In dt.Rows
                row("ScheStrTime") = Date.ParseExact(row("ScheStrTime"), StoredTimeFormat, CultureInfo.InvariantCulture).ToString(PageTimeFormat, CultureInfo.InvariantCulture)
                row("ScheEndTime") = Date.ParseExact(row("ScheEndTime"), StoredTimeFormat, CultureInfo.InvariantCulture).ToString(PageTimeFormat, CultureInfo.InvariantCulture)
            Next
            Return dt
        End Function

        ''' <summary>
        ''' The booking's diagnoses in the order they were stored: ICC_desc, ic_code, ICC_VERSION,
        ''' sdn_primary and sdn_report.
        ''' </summary>
        Public Function GetDiagnosisByTbSlno(ByVal tbSlno As String) As DataTable
            Return DataAccess.GetTable("SELECT i.ICC_DESC AS ICC_desc, d.IC_CODE AS ic_code, d.ICC_VERSION, d.SDN_PRIMARY AS sdn_primary, d.SDN_REPORT AS sdn_report" &
                " FROM booking_diagnosis d LEFT JOIN icd_code i ON i.IC_CODE = d.IC_CODE AND i.ICC_VERSION = d.ICC_VERSION" &
                " WHERE d.TB_SLNO = @p0 ORDER BY d.rowid", tbSlno)
        End Function

        ''' <summary>
        ''' The booking's staff, one row each, with TBC_TYPE SR, AN, SN, CN or OT and the columns the
        ''' lists bind: DO_CODE, DOC_NAME and SPECIALITY for doctors, nr_slno and nr_name for nurses,
        ''' US_CODE, USERNAME, DS_CODE, DESIG and ALIAS for other staff, with Priority,
        ''' ResourcePriority, Saved 1 and Removed 0. Other staff are codes of the employee master when
        ''' otherStaffs is "Y", else of the users; a row whose code is not there is left out.
        ''' </summary>
        Public Function GetResourceAssignmentsByTb_Slno(ByVal tbSlno As String, ByVal otherStaffs As String) As DataTable
            Dim staffJoin As String = If(otherStaffs = "Y",
                " LEFT JOIN employee p ON r.TBC_TYPE = 'OT' AND p.EMP_CODE = r.US_CODE",
                " LEFT JOIN app_user p ON r.TBC_TYPE = 'OT' AND p.US_CODE = r.US_CODE")
            Dim staffName As String = If(otherStaffs = "Y", "p.EMP_NAME", "p.US_NAME")
            Return DataAccess.GetTable("SELECT r.TBC_TYPE, r.DO_CODE, d.DO_NAME AS DOC_NAME, d.SPECIALITY, r.NR_SLNO AS nr_slno, n.NR_NAME AS nr_name," &
                " r.US_CODE, " & staffName & " AS USERNAME, r.DS_CODE, g.DS_DESC AS DESIG, r.EMP_ALIAS AS ALIAS," &
                " r.PRIORITY_ORDER AS Priority, r.RESOURCE_PRIORITY AS ResourcePriority, 1 AS Saved, 0 AS Removed" &
                " FROM booking_staff r LEFT JOIN doctor d ON d.DO_CODE = r.DO_CODE LEFT JOIN nurse n ON n.NR_SLNO = r.NR_SLNO" &
                " LEFT JOIN designation g ON g.DS_CODE = r.DS_CODE" & staffJoin &
                " WHERE r.TB_SLNO = @p0 AND (r.TBC_TYPE <> 'OT' OR " & staffName & " IS NOT NULL)" &
                " ORDER BY r.rowid", tbSlno)
        End Function

        ''' <summary>
        ''' The booking's equipment: EQ_CODE, EQ_NAME, EQ_TYPE, Priority, Saved 1 and Removed 0.
        ''' </summary>
        Public Function GetEquipmentAssignmentsByTb_Slno(ByVal hoCode As String, ByVal tbSlno As String) As DataTable
            Return DataAccess.GetTable("SELECT e.EQ_CODE, q.EQ_NAME, q.EQ_TYPE, e.PRIORITY_ORDER AS Priority, 1 AS Saved, 0 AS Removed" &
                " FROM booking_equipment e JOIN theatre_booking b ON b.TB_SLNO = e.TB_SLNO LEFT JOIN equipment q ON q.EQ_CODE = e.EQ_CODE" &
                " WHERE e.TB_SLNO = @p0 AND b.HO_CODE = @p1 ORDER BY e.rowid", tbSlno, hoCode)
        End Function

        ''' <summary>
        ''' Rows only when the booking is itself a post-surgery record.
        ''' </summary>
        Public Function CheckForPostSurgery(ByVal tbSlno As String, ByVal hoCode As String) As DataTable
            Return DataAccess.GetTable("SELECT TB_SLNO, OLD_TB_SLNO FROM theatre_booking WHERE TB_SLNO = @p0 AND HO_CODE = @p1 AND OLD_TB_SLNO IS NOT NULL", tbSlno, hoCode)
        End Function

#End Region

#Region " Equipment templates "

        ''' <summary>
        ''' The templates: ETN_SLNO and ETC_DESC.
        ''' </summary>
        Public Function GetEquipmentTemplateMaster() As DataTable
            Return DataAccess.GetTable("SELECT ETN_SLNO, ETC_DESC FROM equipment_template ORDER BY ETC_DESC")
        End Function

        ''' <summary>
        ''' A template's items as unsaved equipment rows: EQ_CODE, EQ_NAME, EQ_TYPE, Priority, Saved 0
        ''' and Removed 0.
        ''' </summary>
        Public Function GetEquipmentTemplateDetails(ByVal templateNo As Integer) As DataTable
            Return DataAccess.GetTable("SELECT t.EQ_CODE, q.EQ_NAME, q.EQ_TYPE, t.ETD_ORDER AS Priority, 0 AS Saved, 0 AS Removed" &
                " FROM equipment_template_item t JOIN equipment q ON q.EQ_CODE = t.EQ_CODE WHERE t.ETN_SLNO = @p0 ORDER BY t.ETD_ORDER", templateNo)
        End Function

#End Region

#Region " Pickers "

        ' Each returns at most 20 rows whose name (or code) starts with the text typed.

        ''' <summary>AN_CODE and ANC_DESC.</summary>
        Public Function GetAnaesthesiaTypes(ByVal text As String) As DataTable
            Return DataAccess.GetTable("SELECT AN_CODE, ANC_DESC FROM anaesthesia_type WHERE ANC_DESC LIKE @p0 || '%' ORDER BY ANC_DESC LIMIT 20", text)
        End Function

        ''' <summary>IC_CODE, ICC_DESC and ICC_VERSION, by code or by description.</summary>
        Public Function GetIcdCodes(ByVal text As String) As DataTable
            Return DataAccess.GetTable("SELECT IC_CODE, ICC_DESC, ICC_VERSION FROM icd_code WHERE IC_CODE LIKE @p0 || '%' OR ICC_DESC LIKE @p0 || '%' ORDER BY ICC_DESC LIMIT 20", text)
        End Function

        ''' <summary>DO_CODE, DO_NAME and SPECIALITY.</summary>
        Public Function GetDoctors(ByVal text As String) As DataTable
            Return DataAccess.GetTable("SELECT DO_CODE, DO_NAME, SPECIALITY FROM doctor WHERE DO_NAME LIKE @p0 || '%' ORDER BY DO_NAME LIMIT 20", text)
        End Function

        ''' <summary>NR_SLNO and NR_NAME.</summary>
        Public Function GetNurses(ByVal text As String) As DataTable
            Return DataAccess.GetTable("SELECT NR_SLNO, NR_NAME FROM nurse WHERE NR_NAME LIKE @p0 || '%' ORDER BY NR_NAME LIMIT 20", text)
        End Function

        ''' <summary>
        ''' Other staff from the employee master or from the users: US_CODE, USERNAME, DS_CODE, DESIG and
        ''' ALIAS.
        ''' </summary>
        Public Function GetOtherStaffs(ByVal text As String, ByVal fromEmployees As Boolean) As DataTable
            Return DataAccess.GetTable(If(fromEmployees,
                "SELECT p.EMP_CODE AS US_CODE, p.EMP_NAME AS USERNAME, p.DS_CODE, g.DS_DESC AS DESIG, p.EMP_ALIAS AS ALIAS FROM employee p",
                "SELECT p.US_CODE, p.US_NAME AS USERNAME, p.DS_CODE, g.DS_DESC AS DESIG, p.US_ALIAS AS ALIAS FROM app_user p") &
                " LEFT JOIN designation g ON g.DS_CODE = p.DS_CODE WHERE USERNAME LIKE @p0 || '%' ORDER BY USERNAME LIMIT 20", text)
        End Function

        ''' <summary>DS_CODE and DS_DESC.</summary>
        Public Function GetDesignations(ByVal text As String) As DataTable
            Return DataAccess.GetTable("SELECT DS_CODE, DS_DESC FROM designation WHERE DS_DESC LIKE @p0 || '%' ORDER BY DS_DESC LIMIT 20", text)
        End Function

        ''' <summary>EQ_CODE, EQ_NAME and EQ_TYPE.</summary>
        Public Function GetEquipments(ByVal text As String) As DataTable
            Return DataAccess.GetTable("SELECT EQ_CODE, EQ_NAME, EQ_TYPE FROM equipment WHERE EQ_NAME LIKE @p0 || '%' ORDER BY EQ_NAME LIMIT 20", text)
        End Function

#End Region

#Region " Post surgery "

        ''' <summary>
        ''' Stores, in one transaction, a new booking that is the post-surgery record of dto.OldTbSlno:
        ''' the master fields, the diagnoses, and every staff and equipment row that is not removed.
        ''' Returns the DTO with NewTbSlno set, or False with nothing written.
        ''' </summary>
        Public Function SavePostSurgery(ByVal dto As PostSurgeryDTO) As Object
            Try
                Using connection As DbConnection = DataAccess.OpenConnection(), transaction As DbTransaction = connection.BeginTransaction()
                    DataAccess.Execute(connection, transaction, "INSERT INTO theatre_booking (OLD_TB_SLNO, HO_CODE, ENTRY_USER, SR_CODE, AN_CODE, TH_CODE, OT_CODE, DO_CODE," &
                        " SRC_PRIORITY, DURATION, BOOK_DATE, SCH_END_TIME, REMARKS, IC_CODE) VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, @p9, @p10, @p11, @p12, @p13)",
                        MasterValues(dto))
                    Dim tbSlno As String
                    Using command As DbCommand = DataAccess.CreateCommand(connection, transaction, "SELECT last_insert_rowid()")
                        tbSlno = Convert.ToString(command.ExecuteScalar(), CultureInfo.InvariantCulture)
                    End Using
                    AddDiagnoses(connection, transaction, tbSlno, dto.PostSurgeryMaster.DiagnosisList)
                    For Each row As ResourcesAssignmentDto In dto.PostSurgeryDetail
                        If row.Removed = 0 Then
                            AddDetail(connection, transaction, tbSlno, row)
                        End If
                    Next
                    transaction.Commit()
                    dto.NewTbSlno = tbSlno
                    Return dto
                End Using
            Catch ex As Exception
                Call New GenFunction().AddToLogFile("Method Name : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception Name: " & ex.Message, "", "", ex)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Updates, in one transaction, the post-surgery record dto.OldTbSlno: its master fields, its
        ''' diagnoses replaced by the list, and each staff and equipment row by its flags. Unsaved and
        ''' not removed is added, saved and removed is taken off, saved and not removed keeps its place
        ''' with its role and order updated, unsaved and removed is nothing. Returns True, or False
        ''' with nothing written.
        ''' </summary>
        Public Function UpdatePostSurgery(ByVal dto As PostSurgeryDTO) As Object
            Try
                Using connection As DbConnection = DataAccess.OpenConnection(), transaction As DbTransaction = connection.BeginTransaction()
                    DataAccess.Execute(connection, transaction, "UPDATE theatre_booking SET ENTRY_USER = @p2, SR_CODE = @p3, AN_CODE = @p4, TH_CODE = @p5, OT_CODE = @p6, DO_CODE = @p7," &
                        " SRC_PRIORITY = @p8, DURATION = @p9, BOOK_DATE = @p10, SCH_END_TIME = @p11, REMARKS = @p12, IC_CODE = @p13 WHERE TB_SLNO = @p0 AND HO_CODE = @p1",
                        MasterValues(dto))
                    DataAccess.Execute(connection, transaction, "DELETE FROM booking_diagnosis WHERE TB_SLNO = @p0", dto.OldTbSlno)
                    AddDiagnoses(connection, transaction, dto.OldTbSlno, dto.PostSurgeryMaster.DiagnosisList)
                    For Each row As ResourcesAssignmentDto In dto.PostSurgeryDetail
                        If row.Saved = 0 And row.Removed = 0 Then
                            AddDetail(connection, transaction, dto.OldTbSlno, row)
                        ElseIf row.Saved = 1 And row.Removed = 1 Then
                            ChangeDetail(connection, transaction, "DELETE FROM", "", dto.OldTbSlno, row)
                        ElseIf row.Saved = 1 Then
                            ChangeDetail(connection, transaction, "UPDATE", If(row.ResourceType = "EQ", " SET PRIORITY_ORDER = @p5",
                                " SET RESOURCE_PRIORITY = @p6, PRIORITY_ORDER = IFNULL(@p5, PRIORITY_ORDER)"), dto.OldTbSlno, row)
                        End If
                    Next
                    transaction.Commit()
                    Return True
                End Using
            Catch ex As Exception
                Call New GenFunction().AddToLogFile("Method Name : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception Name: " & ex.Message, "", "", ex)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' The values @p0 to @p13 of the booking's insert and update: the booking it is made from (or the
        ''' one updated), hospital, user and the master fields.
        ''' </summary>
        Private Shared Function MasterValues(ByVal dto As PostSurgeryDTO) As Object()
            Dim master As TheaterBookDTO = dto.PostSurgeryMaster
            Return {dto.OldTbSlno, dto.MultiHospitalCode, dto.UserCode, master.SrCode, master.AnCode, master.TH_CODE, master.TablSlno, master.Do_Code,
                master.SrcPriority, master.Duration, master.BookDate.ToString(StoredTimeFormat, CultureInfo.InvariantCulture),
                master.AproxSchEndTime.ToString(StoredTimeFormat, CultureInfo.InvariantCulture), master.Remarks, master.IC_CODE}
        End Function

        Private Shared Sub AddDiagnoses(ByVal connection As DbConnection, ByVal transaction As DbTransaction, ByVal tbSlno As String, ByVal diagnoses As List(Of SurgeryDignosisDTO))
            For Each diagnosis As SurgeryDignosisDTO In diagnoses
                DataAccess.Execute(connection, transaction, "INSERT INTO booking_diagnosis (TB_SLNO, IC_CODE, ICC_VERSION, SDN_PRIMARY, SDN_REPORT, SR_CODE, SUR_SLNO, PT_NO)" &
                    " VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7)", tbSlno, diagnosis.ICCode, diagnosis.ICCVersion, diagnosis.SdnPrimary, diagnosis.SdnReport,
                    diagnosis.SrCode, diagnosis.SrSlno, diagnosis.Ptno)
            Next
        End Sub

        ''' <summary>
        ''' Equipment (EQ) goes to booking_equipment; SR and AN doctors with role and order, SN and CN
        ''' nurses with order, and OT staff with designation and alias go to booking_staff.
        ''' </summary>
        Private Shared Sub AddDetail(ByVal connection As DbConnection, ByVal transaction As DbTransaction, ByVal tbSlno As String, ByVal row As ResourcesAssignmentDto)
            If row.ResourceType = "EQ" Then
                DataAccess.Execute(connection, transaction, "INSERT INTO booking_equipment (TB_SLNO, EQ_CODE, PRIORITY_ORDER) VALUES (@p0, @p1, @p2)",
                    tbSlno, row.EquipmentCode, row.PriorityOrder)
            Else
                DataAccess.Execute(connection, transaction, "INSERT INTO booking_staff (TB_SLNO, TBC_TYPE, DO_CODE, NR_SLNO, US_CODE, DS_CODE, EMP_ALIAS, RESOURCE_PRIORITY, PRIORITY_ORDER)" &
                    " VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8)", tbSlno, row.ResourceType, row.DocCode, row.NurseSlNo, row.Empcode, row.dscode, row.Empalias,
                    row.ResourcePriority, row.PriorityOrder)
            End If
        End Sub

        ''' <summary>
        ''' Runs "verb table change WHERE" on the stored row that has the detail's type and code.
        ''' </summary>
        Private Shared Sub ChangeDetail(ByVal connection As DbConnection, ByVal transaction As DbTransaction, ByVal verb As String, ByVal change As String, ByVal tbSlno As String, ByVal row As ResourcesAssignmentDto)
            DataAccess.Execute(connection, transaction, verb & If(row.ResourceType = "EQ", " booking_equipment" & change & " WHERE TB_SLNO = @p0 AND EQ_CODE = @p4",
                " booking_staff" & change & " WHERE TB_SLNO = @p0 AND TBC_TYPE = @p1 AND (DO_CODE = @p2 OR NR_SLNO = @p3 OR US_CODE = @p4)"),
                tbSlno, row.ResourceType, row.DocCode, row.NurseSlNo, If(row.ResourceType = "EQ", row.EquipmentCode, row.Empcode), row.PriorityOrder, row.ResourcePriority)
        End Sub

#End Region

    End Class

End Namespace
