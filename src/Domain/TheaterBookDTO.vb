Namespace Cylaza.Mediware.CAS.Domain

    ''' <summary>
    ''' The master fields of a theatre booking.
    ''' </summary>
    Public Class TheaterBookDTO
        Public Property AnCode As String
        Public Property Do_Code As String
        Public Property TH_CODE As String
        ''' <summary>The operating table (OT_CODE).</summary>
        Public Property TablSlno As String
        Public Property SrcPriority As String
        Public Property SrCode As String
        ''' <summary>Minutes.</summary>
        Public Property Duration As Double
        ''' <summary>The surgery start.</summary>
        Public Property BookDate As Date
        ''' <summary>The surgery end.</summary>
        Public Property AproxSchEndTime As Date
        Public Property Remarks As String
        Public Property IC_CODE As String
        Public Property DiagnosisList As List(Of SurgeryDignosisDTO)
    End Class

End Namespace
