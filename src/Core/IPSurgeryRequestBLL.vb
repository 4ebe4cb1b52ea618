Namespace Cylaza.Mediware.CAS.Core

    ''' <summary>
    ''' The surgery master of a hospital and its surgery types.
    ''' </summary>
    Public Class IPSurgeryRequestBLL

        ''' <summary>
        ''' Surgeries of the hospital whose name starts with surgeryName, the exact name first: SR_CODE,
        ''' SR_DESC, ST_CODE and STC_DESC. A surgery type code other than "" keeps only surgeries of
        ''' that type.
        ''' </summary>
        Public Function GetSurgeryNameByType(ByVal stCode As String, ByVal surgeryName As String, ByVal hoCode As String) As DataTable
            Return DataAccess.GetTable("SELECT s.SR_CODE, s.SR_DESC, s.ST_CODE, t.STC_DESC FROM surgery s LEFT JOIN surgery_type t ON t.ST_CODE = s.ST_CODE" &
                " WHERE s.HO_CODE = @p0 AND s.SR_DESC LIKE @p1 || '%' AND (@p2 = '' OR s.ST_CODE = @p2) ORDER BY s.SR_DESC LIMIT 20", hoCode, surgeryName, stCode)
        End Function

        ''' <summary>
        ''' The surgery type: ST_CODE and STC_DESC.
        ''' </summary>
        Public Function GetSurgeryType(ByVal stCode As String) As DataTable
            Return DataAccess.GetTable("SELECT ST_CODE, STC_DESC FROM surgery_type WHERE ST_CODE = @p0", stCode)
        End Function

    End Class

End Namespace
