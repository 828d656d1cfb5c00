Namespace Cylaza.Mediware.CAS.Domain

    ''' <summary>The lab parameters of a hospital or counter; flags are Y or N.</summary>
    Public Class LABParameterSettingDTO
        ''' <summary>
        ''' LabResultBLL.GetLabParameter fills each property from the lab_parameters column of the
        ''' like name, such as resltdel_inresltprint, taking the counter's row when there is one and
        ''' the hospital's own row otherwise.
        ''' </summary>
        Public Property ResltDelInResltPrint As String
        Public Property CallMode As String
        Public Property CallPatient As String
        Public Property OutsideResultEntry As String
        Public Property DigitalBill As String
        Public Property EnableSrvceNosearch As String
    End Class

    Public Class HospitalSettingsDto
        ''' <summary>
        ''' Each path starts as an empty text, so SettingsBLL.GetHospitalSettings hands back empty
        ''' texts rather than Nothing when no settings row exists.
        ''' </summary>
        Public Property FtpImagePath As String = ""
        Public Property FtpUserName As String = ""
        Public Property FtpPassword As String = ""
        Public Property WebImagePath As String = ""
    End Class

    ''' <summary>One test result handed over to the patient or their representative.</summary>
    Public Class ResultDelivery
        Public Property BMCSlno As Integer
        Public Property BMCcnt As Integer
        Public Property PGcode As String
        Public Property PDcodeSub As String
        Public Property PDcode As String
        Public Property DeliveredBy As String
        Public Property DeliveredTo As String
        Public Property DeliveredTime As DateTime
        Public Property TSCtransmode As String
        Public Property TSCtype As String
    End Class

    Public Class ReadyToDeliverResults
        ''' <summary>
        ''' UpdateResultDeliveryStatus stores every item of this list in one transaction; an empty
        ''' list writes no row and still returns True.
        ''' </summary>
        Public Property ListItems As List(Of ResultDelivery)
    End Class

End Namespace
