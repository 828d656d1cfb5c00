Imports Npgsql

Namespace Cylaza.Mediware.CAS.Domain

    ''' <summary>
    ''' Data of the lab result print home: lab parameters, the bills and tests to print, their
    ''' print state, deliveries and patient calls.
    ''' </summary>
    Public Class LabResultBLL

        ''' <summary>
        ''' The hospital's lab parameters; a row for the counter wins over the hospital's own row.
        ''' Nothing when the hospital has none.
        ''' </summary>
        Public Function GetLabParameter(ByVal HoCode As String, ByVal CounterCode As String) As LABParameterSettingDTO
            Dim dt As DataTable = Query("SELECT * FROM lab_parameters WHERE mh_code = @ho AND (counter_code = @counter OR counter_code IS NULL) " &
                                        "ORDER BY counter_code NULLS LAST LIMIT 1", Param("ho", HoCode), Param("counter", CounterCode))
            If dt.Rows.Count = 0 Then Return Nothing
            Dim row As DataRow = dt.Rows(0)
            Return New LABParameterSettingDTO With {
                .ResltDelInResltPrint = row("resltdel_inresltprint"),
                .CallMode = row("call_mode"),
                .CallPatient = row("call_patient"),
                .OutsideResultEntry = row("outside_result_entry"),
                .DigitalBill = row("digital_bill"),
                .EnableSrvceNosearch = row("enable_srvceno_search")}
        End Function

        ''' <summary>How many days back the print home starts; 0 when the hospital has no row.</summary>
        Public Function GetLabBackdaysParameter(ByVal HoCode As String) As Integer
            Dim dt As DataTable = Query("SELECT back_days FROM lab_parameters WHERE mh_code = @ho AND counter_code IS NULL", Param("ho", HoCode))
            If dt.Rows.Count = 0 Then Return 0
            Return CInt(dt.Rows(0)("back_days"))
        End Function

        ''' <summary>The hospitals; an empty code gives all of them.</summary>
        Public Function GetMultiHospitals(ByVal MhCode As String) As DataTable
            Return Query("SELECT mh_code, mhc_desc FROM hospitals WHERE @code = '' OR mh_code = @code ORDER BY mh_code", Param("code", If(MhCode, "")))
        End Function

        ''' <summary>The procedure groups of the module that the user works with.</summary>
        Public Function GetProcedureGroups(ByVal ModuleCode As String, ByVal UserCode As String) As DataTable
            Return Query("SELECT g.pg_code, g.pgc_desc FROM procedure_groups g JOIN user_procedure_groups u ON u.pg_code = g.pg_code " &
                         "WHERE g.pgc_module = @module AND u.us_code = @user ORDER BY g.pgn_order, g.pgc_desc",
                         Param("module", ModuleCode), Param("user", UserCode))
        End Function

        ''' <summary>
        ''' The bills that have tests of the lab outlet in the procedure groups (a quoted list),
        ''' billed (DateType B) or with a test verified (DateType V) between the dates, one row for
        ''' each sample, print state and priority of a bill. VERIFY_STATUS counts the row's tests
        ''' not yet verified. The filter expression is for the caller's own Select on the rows.
        ''' </summary>
        Public Function GetDataForResultPrint(ByVal FromDate As DateTime, ByVal ToDate As DateTime, ByVal LbCode As String, ByVal PgCodes As String,
                                              ByVal DateType As String, ByVal FilterExpression As String, ByVal PatientNo As String) As DataTable
            Dim sql As String = "SELECT h.mhc_alias AS clinic, h.mhc_desc, b.bm_no, b.bmc_slno, b.bmd_date, b.pt_no, p.ptc_name, " &
                "b.bmc_mobileno AS mobile, b.bmc_ipop, p.ptc_pttype, t.tsc_urgent, p.ptc_mlc, t.tsc_printed, " &
                "count(*) FILTER (WHERE t.tsc_checked <> 'Y') AS verify_status, b.bmc_ptcode, b.mh_code, t.smc_slno, b.ip_no, p.ptc_servno " &
                "FROM bills b JOIN patients p ON p.pt_no = b.pt_no JOIN hospitals h ON h.mh_code = b.mh_code " &
                "JOIN bill_tests t ON t.bmc_slno = b.bmc_slno JOIN procedures d ON d.pd_code = t.pd_code " &
                "WHERE (t.tsc_laboutlet = @lbcode OR t.tsc_frlaboutlet = @lbcode) AND d.pg_code = ANY(@pgcodes) AND "
            If DateType = "V" Then
                sql &= "EXISTS (SELECT 1 FROM bill_tests v WHERE v.bmc_slno = b.bmc_slno AND v.tsc_verifydate BETWEEN @from AND @to)"
            Else
                sql &= "b.bmd_date BETWEEN @from AND @to"
            End If
            If Not String.IsNullOrEmpty(PatientNo) Then
                sql &= " AND b.pt_no = @ptno"
            End If
            sql &= " GROUP BY h.mh_code, b.bmc_slno, p.pt_no, t.tsc_urgent, t.tsc_printed, t.smc_slno"
            Return Query(sql, Param("lbcode", LbCode), Param("pgcodes", QuotedList(PgCodes)), Param("from", FromDate), Param("to", ToDate), Param("ptno", PatientNo))
        End Function

        ''' <summary>
        ''' The tests of the bills (a quoted list of bill serials) in the procedure groups (a quoted
        ''' list), of one sample when a sample number is given.
        ''' </summary>
        Public Function GetTestDataForPrint(ByVal BillSlnos As String, ByVal PgCodes As String, ByVal SampleNo As String) As DataTable
            Dim sql As String = "SELECT b.bm_no, b.pt_no, p.ptc_name, t.bmc_slno, t.smc_slno, t.tsc_printed, t.tsc_checked, t.tsc_entered, t.tgn_no " &
                "FROM bill_tests t JOIN bills b ON b.bmc_slno = t.bmc_slno JOIN patients p ON p.pt_no = b.pt_no JOIN procedures d ON d.pd_code = t.pd_code " &
                "WHERE t.bmc_slno = ANY(@slnos) AND d.pg_code = ANY(@pgcodes)"
            If Not String.IsNullOrEmpty(SampleNo) Then
                sql &= " AND t.smc_slno = @sample"
            End If
            Dim slnos As Integer() = QuotedList(BillSlnos).Select(Function(item) CInt(item)).ToArray()
            Return Query(sql & " ORDER BY b.bm_no, t.tgn_no", Param("slnos", slnos), Param("pgcodes", QuotedList(PgCodes)), Param("sample", SampleNo))
        End Function

        ''' <summary>The tests of one bill whose print state is in the quoted list.</summary>
        Public Function GetTestForPrint(ByVal BmcSlno As String, ByVal PrintStatuses As String) As DataTable
            Return Query("SELECT t.tsc_laboutlet AS laboutlet, t.tsc_frlaboutlet, t.tsc_checked, t.tsc_entered, d.pdc_nabl, d.pg_code, g.pgc_desc, g.pgn_order, " &
                "t.smc_slno, t.tgn_no, d.pdn_order, t.pd_code, t.tsc_pdcodesub, t.tsc_main_pdcodesub, m.pdc_desc AS resultgrptest, d.pdc_desc AS resulttest, " &
                "t.bmc_slno, t.bmc_cnt, b.bm_no, b.pt_no, t.tsc_resulthide, t.tsc_printed, t.tsc_testoutside, t.tsc_testoutsideremarks, t.bdc_docattached, " &
                "d.pdc_reptype, t.tsc_normtype, t.tsc_result, t.tsn_result " &
                "FROM bill_tests t JOIN bills b ON b.bmc_slno = t.bmc_slno JOIN procedures d ON d.pd_code = t.pd_code " &
                "JOIN procedure_groups g ON g.pg_code = d.pg_code LEFT JOIN procedures m ON m.pd_code = t.tsc_main_pdcodesub " &
                "WHERE t.bmc_slno = @slno AND t.tsc_printed = ANY(@statuses) ORDER BY t.tgn_no",
                Param("slno", CInt(BmcSlno)), Param("statuses", QuotedList(PrintStatuses)))
        End Function

        ''' <summary>Why a test's print was blocked, and by whom.</summary>
        Public Function GetPrintBlockDetails(ByVal BmcSlno As Integer, ByVal BmcCnt As Integer, ByVal PdCode As String, ByVal PdCodeSub As String) As DataTable
            Return Query("SELECT k.rbc_reason, u.usc_name AS blkusname FROM print_blocks k LEFT JOIN users u ON u.us_code = k.us_code " &
                         "WHERE k.bmc_slno = @slno AND k.bmc_cnt = @cnt AND k.pd_code = @pd AND k.tsc_pdcodesub = @sub",
                         Param("slno", BmcSlno), Param("cnt", BmcCnt), Param("pd", PdCode), Param("sub", PdCodeSub))
        End Function

        Public Function GetPatientFileCategory(ByVal CategoryType As String) As DataTable
            Return Query("SELECT phy_desc, phy_slno FROM patient_file_categories WHERE phy_type = @type ORDER BY phy_slno", Param("type", CategoryType))
        End Function

        ''' <summary>The files attached to an outside test under the file category.</summary>
        Public Function GetOutsideAttachedFile(ByVal BmcSlno As Integer, ByVal BmcCnt As Integer, ByVal PdCode As String, ByVal PdCodeSub As String, ByVal PhySlno As String) As DataTable
            Return Query("SELECT ftp_filename FROM outside_attached_files WHERE bmc_slno = @slno AND bmc_cnt = @cnt AND pd_code = @pd " &
                         "AND tsc_pdcodesub = @sub AND CAST(phy_slno AS text) = @category",
                         Param("slno", BmcSlno), Param("cnt", BmcCnt), Param("pd", PdCode), Param("sub", PdCodeSub), Param("category", PhySlno))
        End Function

        ''' <summary>
        ''' Sets the print state of each test in the rows (BmcSlno, BmcCnt, PdCode, PdSubCode).
        ''' True when done, else the error's text.
        ''' </summary>
        Public Function UpdatePrintStatus(ByVal Tests As DataTable, ByVal Status As String) As Object
            Try
                ExecuteEach("UPDATE bill_tests SET tsc_printed = @status WHERE bmc_slno = @slno AND bmc_cnt = @cnt AND pd_code = @pd AND tsc_pdcodesub = @sub",
                            TestKeys(Tests).Select(Function(keys) keys.Concat({Param("status", Status)}).ToArray()))
                Return True
            Catch ex As NpgsqlException
                Return ex.Message
            End Try
        End Function

        ''' <summary>Records that each test in the rows was printed again.</summary>
        Public Function InsertDupPrintLog(ByVal Tests As DataTable, ByVal Status As String) As Object
            Try
                ExecuteEach("INSERT INTO duplicate_print_log (bmc_slno, bmc_cnt, pd_code, tsc_pdcodesub) VALUES (@slno, @cnt, @pd, @sub)", TestKeys(Tests))
                Return True
            Catch ex As NpgsqlException
                Return ex.Message
            End Try
        End Function

        ''' <summary>Stores each delivery of the list; False when they could not be stored.</summary>
        Public Function UpdateResultDeliveryStatus(ByVal Results As ReadyToDeliverResults, ByVal DeliveredStatus As Char, ByVal MessageStatus As Char) As Boolean
            Try
                ExecuteEach("INSERT INTO result_deliveries (bmc_slno, bmc_cnt, pg_code, pd_codesub, pd_code, delivered_by, delivered_to, delivered_time, tsc_transmode, tsc_type) " &
                            "VALUES (@slno, @cnt, @pg, @sub, @pd, @by, @to, @time, @mode, @type)",
                            Results.ListItems.Select(Function(item) New NpgsqlParameter() {
                                Param("slno", item.BMCSlno), Param("cnt", item.BMCcnt), Param("pg", item.PGcode), Param("sub", item.PDcodeSub),
                                Param("pd", item.PDcode), Param("by", item.DeliveredBy), Param("to", item.DeliveredTo), Param("time", item.DeliveredTime),
                                Param("mode", item.TSCtransmode), Param("type", item.TSCtype)}).ToList())
                Return True
            Catch ex As NpgsqlException
                Return False
            End Try
        End Function

        ''' <summary>The display rooms of the hospital.</summary>
        Public Function GetRoomsforlabResult(ByVal HoCode As String) As DataTable
            Return Query("SELECT trn_slno FROM display_rooms WHERE mh_code = @ho ORDER BY trn_slno", Param("ho", HoCode))
        End Function

        ''' <summary>Queues the patient's call on the room's display.</summary>
        Public Function TV_SavePatient(ByVal PtNo As String, ByVal BillSlno As String, ByVal TrnSlno As Integer) As Boolean
            ExecuteEach("INSERT INTO patient_calls (pt_no, bmc_slno, trn_slno) VALUES (@pt, @slno, @room)",
                        {New NpgsqlParameter() {Param("pt", PtNo), Param("slno", CInt(BillSlno)), Param("room", TrnSlno)}})
            Return True
        End Function

    End Class

End Namespace
