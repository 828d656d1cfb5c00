Namespace Cylaza.Mediware.CAS.Domain

    ''' <summary>Bills.</summary>
    Public Class BillingBLL

        ''' <summary>The hospital, mobile number and patient name of the patient's bill.</summary>
        Public Function GetPatientDetailsFromBillno(ByVal PtNo As String, ByVal BmNo As String, ByVal MobileNo As String) As DataTable
            Return Query("SELECT b.mh_code, b.bmc_mobileno, p.ptc_name FROM bills b JOIN patients p ON p.pt_no = b.pt_no WHERE b.pt_no = @pt AND b.bm_no = @bm",
                         Param("pt", PtNo), Param("bm", BmNo))
        End Function

    End Class

End Namespace
