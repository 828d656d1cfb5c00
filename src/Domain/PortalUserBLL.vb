Namespace Cylaza.Mediware.CAS.Domain

    ''' <summary>What the patient portal and the chatbot need: settings and the results to send.</summary>
    Public Class PortalUserBLL

        Public Function GetMobAppSettings() As DataTable
            Return Query("SELECT msc_hostipaddress, msc_chatbotsendurl FROM mobile_app_settings")
        End Function

        ''' <summary>The verified tests of the patient's bill in the hospital, one row each.</summary>
        Public Function GetLabBillDetailsChatbot(ByVal BmNo As String, ByVal PtNo As String, ByVal BmcSlno As String, ByVal HoCode As String,
                                                 ByVal PdCode As String, ByVal FromDate As String, ByVal ToDate As String, ByVal Mode As String) As DataTable
            Return Query("SELECT DISTINCT t.pd_code, t.bmc_slno FROM bill_tests t JOIN bills b ON b.bmc_slno = t.bmc_slno " &
                         "WHERE b.bm_no = @bm AND b.pt_no = @pt AND b.mh_code = @ho AND t.tsc_checked = 'Y' ORDER BY t.pd_code",
                         Param("bm", BmNo), Param("pt", PtNo), Param("ho", HoCode))
        End Function

        ''' <summary>The verified tests of the patient's bill, with the bill's e-mail address.</summary>
        Public Function GetLabDetailsForEmail(ByVal BmcSlno As String, ByVal PtNo As String) As DataTable
            Return Query("SELECT t.bmc_cnt, t.pd_code, t.tsc_pdcodesub, d.pdc_reptype AS pdc_testreptype, g.pgc_desc, b.bmc_email " &
                         "FROM bill_tests t JOIN bills b ON b.bmc_slno = t.bmc_slno JOIN procedures d ON d.pd_code = t.pd_code " &
                         "JOIN procedure_groups g ON g.pg_code = d.pg_code WHERE t.bmc_slno = @slno AND b.pt_no = @pt AND t.tsc_checked = 'Y' ORDER BY t.tgn_no",
                         Param("slno", CInt(BmcSlno)), Param("pt", PtNo))
        End Function

    End Class

End Namespace
