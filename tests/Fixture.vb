''' <summary>
''' Rows for the tests in the site's own database (site/App_Data/PostSurgery.db), under the test
''' hospital HT: master rows once, and a new booking for each test that asks.
''' </summary>
Public Module Fixture

    ''' <summary>
    ''' The test hospital; the SQL below writes 'HT' as a literal, so changing this constant alone
    ''' moves no rows.
    ''' </summary>
    Public Const Hospital As String = "HT"
    ''' <summary>
    ''' Keeps LoadMaster to one batch per test process.
    ''' </summary>
    Private masterLoaded As Boolean

    Private Function Open() As DbConnection
        ' Sets DataDirectory only if nothing has set it yet, to site/App_Data four directories
        ' above the test assembly, trailing slash included.
        If IsNothing(AppDomain.CurrentDomain.GetData("DataDirectory")) Then
            AppDomain.CurrentDomain.SetData("DataDirectory", IO.Path.GetFullPath(IO.Path.Combine(IO.Path.GetDirectoryName(GetType(Fixture).Assembly.Location), "../../../../site/App_Data")) & "/")
        End If
        ' The provider is taken from the PostSurgery setting's ProviderName; the caller owns the
        ' open connection and must dispose it.
        Dim setting As ConnectionStringSettings = ConfigurationManager.ConnectionStrings("PostSurgery")
        Dim connection As DbConnection = DbProviderFactories.GetFactory(setting.ProviderName).CreateConnection()
        connection.ConnectionString = setting.ConnectionString
        connection.Open()
        Return connection
    End Function

    ''' <summary>Runs the statements; returns the first value of the last statement that gives rows.</summary>
    Public Function Query(ByVal sql As String, ByVal ParamArray values() As Object) As String
        ' Each call uses its own connection, so last_insert_rowid() must run in the same batch as
        ' its INSERT, as it does in NewBooking.
        Using connection As DbConnection = Open(), command As DbCommand = connection.CreateCommand()
            command.CommandText = sql
            For i As Integer = 0 To values.Length - 1
                Dim parameter As DbParameter = command.CreateParameter()
                ' Values are bound by position as @p0, @p1 and so on; one value may be used many
                ' times, as @p0 is in NewBooking.
                parameter.ParameterName = "@p" & i
                ' Nothing becomes DBNull, so an omitted postSurgeryOf stores NULL.
                parameter.Value = If(IsNothing(values(i)), DBNull.Value, values(i))
                command.Parameters.Add(parameter)
            Next
            ' An empty or null result comes back as "", so calls that only insert return an empty
            ' string.
            Return Convert.ToString(command.ExecuteScalar())
        End Using
    End Function

    Private Sub LoadMaster()
        If masterLoaded Then Return
        ' INSERT OR IGNORE skips rows already present, so reruns on the same file don't fail; the
        ' template items use NOT EXISTS instead. Template 9002 gets no items, which
        ' ATemplateReplacesTheEquipmentUnlessItHasNoItems needs.
        Query("INSERT OR IGNORE INTO surgery_type VALUES ('TST1', 'Major'), ('TST2', 'Minor');" &
            "INSERT OR IGNORE INTO surgery VALUES ('TS1', 'Appendectomy', 'TST1', 'HT'), ('TS2', 'Appendix drainage', 'TST2', 'HT'), ('TS3', 'Cholecystectomy', 'TST1', 'HT');" &
            "INSERT OR IGNORE INTO anaesthesia_type VALUES ('TA1', 'General'), ('TA2', 'Spinal');" &
            "INSERT OR IGNORE INTO icd_code VALUES ('TK35', '10', 'Acute appendicitis'), ('TK80', '10', 'Gallstone'), ('TK81', '10', 'Cholecystitis');" &
            "INSERT OR IGNORE INTO doctor VALUES ('TD1', 'Dr. Rao', 'General Surgery'), ('TD2', 'Dr. Iyer', 'General Surgery'), ('TD3', 'Dr. Shah', 'Anaesthesia'), ('TD4', 'Dr. Menon', 'Anaesthesia');" &
            "INSERT OR IGNORE INTO nurse VALUES ('TN1', 'Mary'), ('TN2', 'Anita'), ('TN3', 'Leela');" &
            "INSERT OR IGNORE INTO designation VALUES ('TDS1', 'Technician'), ('TDS2', 'Attendant');" &
            "INSERT OR IGNORE INTO employee VALUES ('TE1', 'Ravi Kumar', 'TDS1', 'Ravi');" &
            "INSERT OR IGNORE INTO app_user VALUES ('TU1', 'Suresh', 'TDS2', 'Suri');" &
            "INSERT OR IGNORE INTO equipment VALUES ('TEQ1', 'Diathermy', 'Electrical'), ('TEQ2', 'Suction', 'General'), ('TEQ3', 'Laparoscope', 'Optical');" &
            "INSERT OR IGNORE INTO equipment_template VALUES (9001, 'Test laparoscopy set'), (9002, 'Test empty set');" &
            "INSERT INTO equipment_template_item SELECT * FROM (VALUES (9001, 'TEQ3', 1), (9001, 'TEQ1', 2))" &
            " WHERE NOT EXISTS (SELECT 1 FROM equipment_template_item WHERE ETN_SLNO = 9001)")
        ' Set only after the batch succeeds, so a failed load is retried.
        masterLoaded = True
    End Sub

    ''' <summary>
    ''' A booking of Appendectomy under General anaesthesia, 14/12/2026 09:00 to 10:30, with a
    ''' principal diagnosis TK35 and, when staffed, surgeon TD1 as chief, anaesthetist TD3, scrub
    ''' nurse TN1, circulating nurse TN2, other staff TU1 (a user) and TE1 (an employee), and
    ''' equipment TEQ2. Returns its number.
    ''' </summary>
    Public Function NewBooking(Optional ByVal staffed As Boolean = True, Optional ByVal postSurgeryOf As String = Nothing) As String
        LoadMaster()
        ' The booking number is the new row id from the second statement. A postSurgeryOf number
        ' in OLD_TB_SLNO makes the row a post-surgery record of that booking, which opens without
        ' the confirmation.
        Dim tbSlno As String = Query("INSERT INTO theatre_booking (OLD_TB_SLNO, HO_CODE, SR_SLNO, SR_CODE, AN_CODE, TH_CODE, OT_CODE, DO_CODE, SRC_PRIORITY, DURATION, BOOK_DATE, SCH_END_TIME, REMARKS)" &
            " VALUES (@p0, 'HT', 'R1', 'TS1', 'TA1', 'TH1', 'OT1', 'TD1', 'E', 90, '2026-12-14 09:00', '2026-12-14 10:30', 'Booked'); SELECT last_insert_rowid()", postSurgeryOf)
        ' This is the booking's only principal diagnosis; the diagnosis tests rely on that.
        Query("INSERT INTO booking_diagnosis VALUES (@p0, 'TK35', '10', '1', '1', 'TS1', 'R1', 'P1')", tbSlno)
        If staffed Then
            ' The two OT rows carry employee code, designation and alias. The list tests find only
            ' TU1 listed among other staff when the page opens.
            Query("INSERT INTO booking_staff VALUES (@p0, 'SR', 'TD1', NULL, NULL, NULL, NULL, 'CHEIFSURG', 1), (@p0, 'AN', 'TD3', NULL, NULL, NULL, NULL, 'FIRSTANAS', 1)," &
                " (@p0, 'SN', NULL, 'TN1', NULL, NULL, NULL, NULL, 1), (@p0, 'CN', NULL, 'TN2', NULL, NULL, NULL, NULL, 1)," &
                " (@p0, 'OT', NULL, NULL, 'TU1', 'TDS2', 'Suri', NULL, NULL), (@p0, 'OT', NULL, NULL, 'TE1', 'TDS1', 'Ravi', NULL, NULL);" &
                "INSERT INTO booking_equipment VALUES (@p0, 'TEQ2', 1)", tbSlno)
        End If
        Return tbSlno
    End Function

End Module
