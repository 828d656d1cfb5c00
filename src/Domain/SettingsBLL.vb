Namespace Cylaza.Mediware.CAS.Domain

    ''' <summary>The hospital's settings.</summary>
    Public Class SettingsBLL

        ''' <summary>Where scanned files are kept; empty texts when nothing is set.</summary>
        Public Function GetHospitalSettings() As HospitalSettingsDto
            Dim settings As New HospitalSettingsDto
            ' Only one row is read; with no ORDER BY, which row that is when the table holds
            ' several is left to the database.
            Dim dt As DataTable = Query("SELECT * FROM hospital_settings LIMIT 1")
            ' With no row, the defaults of HospitalSettingsDto, all empty texts, are returned
            ' unchanged.
            If dt.Rows.Count > 0 Then
                settings.FtpImagePath = dt.Rows(0)("ftp_image_path")
                settings.FtpUserName = dt.Rows(0)("ftp_user_name")
                settings.FtpPassword = dt.Rows(0)("ftp_password")
                settings.WebImagePath = dt.Rows(0)("web_image_path")
            End If
            Return settings
        End Function

    End Class

End Namespace
