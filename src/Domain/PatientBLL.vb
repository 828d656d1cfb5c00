Namespace Cylaza.Mediware.CAS.Domain

    ''' <summary>Patients.</summary>
    Public Class PatientBLL

        ''' <summary>
        ''' A typed patient number in its stored form: patient numbers are kept as ten digits, so a
        ''' number typed without its leading zeros gets them.
        ''' </summary>
        Public Function PatientNumberConvert(ByVal PatientNo As String) As String
            Return PatientNo.Trim().PadLeft(10, "0"c)
        End Function

        ''' <summary>The patients of the list (P1','P2 or 'P1','P2).</summary>
        Public Function GetPatientById(ByVal PatientNos As String, ByVal Name As String, ByVal MobileNo As String, ByVal ServiceNo As String, ByVal IpNo As String) As DataTable
            Return Query("SELECT pt_no, ptc_name, ptc_pttype, ptc_mlc, ptc_servno FROM patients WHERE pt_no = ANY(@ptnos)", Param("ptnos", QuotedList(PatientNos)))
        End Function

    End Class

End Namespace
