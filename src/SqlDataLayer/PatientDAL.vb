Namespace Cylaza.Sysatro.CAS.SqlDataLayer
    Public Class PatientDAL
        ''' <summary>
        ''' The patient with that number, only when registered at that clinic.
        ''' </summary>
        Public Function GetPatient(ptNo As String, mhCode As String) As DataTable
            Return SqlHelper.GetDataTable("SELECT PT_NO, PTC_PTNAME, PTC_MOBILE, PTC_EMAIL FROM PATIENT WHERE PT_NO = @p0 AND PT_MHCODE = @p1", ptNo, mhCode)
        End Function
    End Class
End Namespace
