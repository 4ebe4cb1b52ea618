Namespace ASP
Partial Public Class theatre_postsurgery_aspx
    Inherits Global.Theatre_PostSurgery

#Region " Page methods "

    ' The pickers of the page script call these as JSON (POST PostSurgery.aspx/<name>) with the text
    ' typed. Each returns the matching rows, as objects named by their columns.

    Private Shared Function Rows(ByVal dt As DataTable) As List(Of Dictionary(Of String, Object))
        ' Builds one dictionary per DataRow, keyed by column name, so the JSON serializer emits
        ' each row as an object. DBNull becomes Nothing so it serializes as null. For example, a
        ' table with columns DO_CODE and DOC_NAME and two rows yields a list of two dictionaries,
        ' each with those two keys. An empty table yields an empty list.
        Return dt.Rows.Cast(Of DataRow)().Select(Function(row) dt.Columns.Cast(Of DataColumn)().ToDictionary(Function(c) c.ColumnName, Function(c) If(IsDBNull(row(c)), Nothing, row(c)))).ToList()
    End Function

    ''' <summary>
    ''' Shared catch path for every page method. It logs the method name, message, request URL and
    ''' source through GenFunction, then returns an empty list. The picker therefore sees "no
    ''' matches" instead of an error response. It reads HttpContext.Current, which is set while a
    ''' page method is being served.
    ''' </summary>
    Private Shared Function Failed(ByVal methodName As String, ByVal ex As Exception) As List(Of Dictionary(Of String, Object))
        Call New GenFunction().AddToLogFile("Method Name : " & methodName & " , Exception Name: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl & " Exception Source : " & ex.Source, "", "", Nothing)
        Return New List(Of Dictionary(Of String, Object))
    End Function

    ''' <summary>Surgeries of the signed-in hospital, with their surgery type.</summary>
    <System.Web.Services.WebMethod(EnableSession:=True)> _
    Public Shared Function GetSurgeries(ByVal prefix As String) As List(Of Dictionary(Of String, Object))
        ' EnableSession on this method is what makes Session readable here. Without it,
        ' Session("HoCode") would fail and the call would end in Failed with an empty list.
        Try
            ' The first argument is passed as an empty string, and the hospital code comes from
            ' the session, not from the client.
            Return Rows(New IPSurgeryRequestBLL().GetSurgeryNameByType("", prefix, HttpContext.Current.Session("HoCode")))
        Catch ex As Exception
            ' GetCurrentMethod().Name yields the enclosing method's name, for example
            ' "GetSurgeries", which becomes the log entry's method name.
            Return Failed(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
        End Try
    End Function

    ''' <summary>
    ''' Session isn't enabled on this method or the ones below, so none of them may read Session.
    ''' </summary>
    <System.Web.Services.WebMethod()> _
    Public Shared Function GetAnaesthesiaTypes(ByVal prefix As String) As List(Of Dictionary(Of String, Object))
        Try
            Return Rows(New TheaterBLL().GetAnaesthesiaTypes(prefix))
        Catch ex As Exception
            Return Failed(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
        End Try
    End Function

    ''' <summary>
    ''' Same shape as the other pickers: the typed prefix goes straight to the BLL, and the rows
    ''' come back as objects.
    ''' </summary>
    <System.Web.Services.WebMethod()> _
    Public Shared Function GetIcdCodes(ByVal prefix As String) As List(Of Dictionary(Of String, Object))
        Try
            Return Rows(New TheaterBLL().GetIcdCodes(prefix))
        Catch ex As Exception
            Return Failed(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
        End Try
    End Function

    ''' <summary>Doctors, for the surgeons and the anaesthetists.</summary>
    <System.Web.Services.WebMethod()> _
    Public Shared Function GetDoctors(ByVal prefix As String) As List(Of Dictionary(Of String, Object))
        Try
            Return Rows(New TheaterBLL().GetDoctors(prefix))
        Catch ex As Exception
            Return Failed(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
        End Try
    End Function

    ''' <summary>Nurses, for the scrub and the circulating nurses.</summary>
    <System.Web.Services.WebMethod()> _
    Public Shared Function GetNurses(ByVal prefix As String) As List(Of Dictionary(Of String, Object))
        Try
            Return Rows(New TheaterBLL().GetNurses(prefix))
        Catch ex As Exception
            Return Failed(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
        End Try
    End Function

    ''' <summary>Other staff from the employee master when chkEmpMast is checked, else from the users.</summary>
    <System.Web.Services.WebMethod()> _
    Public Shared Function GetOtherStaffs(ByVal prefix As String, ByVal fromEmployees As Boolean) As List(Of Dictionary(Of String, Object))
        ' fromEmployees is passed through unchanged; the choice of source is made inside
        ' TheaterBLL.
        Try
            Return Rows(New TheaterBLL().GetOtherStaffs(prefix, fromEmployees))
        Catch ex As Exception
            Return Failed(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
        End Try
    End Function

    ''' <summary>
    ''' Any exception, including a failed BLL query, is logged and turned into an empty list.
    ''' </summary>
    <System.Web.Services.WebMethod()> _
    Public Shared Function GetDesignations(ByVal prefix As String) As List(Of Dictionary(Of String, Object))
        Try
            Return Rows(New TheaterBLL().GetDesignations(prefix))
        Catch ex As Exception
            Return Failed(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
        End Try
    End Function

    ''' <summary>
    ''' Like every method here, this returns a new list per call; nothing is cached between
    ''' requests.
    ''' </summary>
    <System.Web.Services.WebMethod()> _
    Public Shared Function GetEquipments(ByVal prefix As String) As List(Of Dictionary(Of String, Object))
        Try
            Return Rows(New TheaterBLL().GetEquipments(prefix))
        Catch ex As Exception
            Return Failed(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
        End Try
    End Function

#End Region

End Class
End Namespace
