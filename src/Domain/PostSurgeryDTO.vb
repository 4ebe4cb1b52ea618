Namespace Cylaza.Mediware.CAS.Domain

    ''' <summary>
    ''' One post-surgery save: the booking it is made from, the master fields and every staff and
    ''' equipment row of the page.
    ''' </summary>
    Public Class PostSurgeryDTO
        ''' <summary>The booking the page was opened with.</summary>
        Public Property OldTbSlno As String
        ''' <summary>Set by the save to the number of the booking it created.</summary>
        Public Property NewTbSlno As String
        Public Property MultiHospitalCode As String
        Public Property UserCode As String
        Public Property PostSurgeryMaster As TheaterBookDTO
        Public Property PostSurgeryDetail As List(Of ResourcesAssignmentDto)
    End Class

End Namespace
