Namespace Cylaza.Mediware.CAS.Domain

    ''' <summary>
    ''' One staff or equipment row of a booking. ResourceType says which code is set: SR and AN
    ''' DocCode, SN and CN NurseSlNo, OT Empcode, EQ EquipmentCode.
    ''' </summary>
    Public Class ResourcesAssignmentDto
        Public Property ResourceType As String
        Public Property DocCode As String
        Public Property NurseSlNo As String
        Public Property Empcode As String
        Public Property Empalias As String
        Public Property dscode As String
        Public Property designame As String
        Public Property EquipmentCode As String
        ''' <summary>The role of a surgeon or anaesthetist, such as CHEIFSURG.</summary>
        Public Property ResourcePriority As String
        Public Property PriorityOrder As String
        Public Property UserCode As String
        Public Property HoCode As String
        ''' <summary>1 when the row is stored on the booking.</summary>
        Public Property Saved As Integer
        ''' <summary>1 when the row was deleted on the page.</summary>
        Public Property Removed As Integer
    End Class

End Namespace
