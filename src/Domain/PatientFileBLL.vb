Namespace Cylaza.Mediware.CAS.Domain

    ''' <summary>Patients' scanned files.</summary>
    Public Class PatientFileBLL

        ''' <summary>Where the patient's scanned files are kept, when not in the hospital's place.</summary>
        Public Function GetScannedFilePath(ByVal PtNo As String) As DataTable
            Return Query("SELECT sfc_ftppath, sfc_ftppathusname, sfc_ftppathpwd, sfc_httppath FROM scan_locations WHERE pt_no = @pt", Param("pt", PtNo))
        End Function

    End Class

End Namespace
