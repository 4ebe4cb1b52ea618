Namespace Cylaza.Mediware.CAS.Domain

    ''' <summary>
    ''' One diagnosis of a booking.
    ''' </summary>
    Public Class SurgeryDignosisDTO
        Public Property ICCode As String
        Public Property ICCVersion As String
        Public Property MultiHospitalCode As String
        Public Property Ptno As String
        ''' <summary>"1" principal, "2" secondary.</summary>
        Public Property SdnPrimary As String
        ''' <summary>"1" provisional, "2" final.</summary>
        Public Property SdnReport As String
        Public Property SrCode As String
        Public Property SrSlno As String
        Public Property UserCode As String
    End Class

End Namespace
