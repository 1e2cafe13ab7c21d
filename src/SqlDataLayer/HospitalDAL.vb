Namespace Cylaza.Sysatro.CAS.SqlDataLayer
    Public Class HospitalDAL
        Public Function GetMultiHospitalList() As DataTable
            ' Sorted by clinic name, so a list bound to it shows clinics alphabetically.
            Return SqlHelper.GetDataTable("SELECT MH_CODE, MHC_DESC FROM MULTI_HOSPITAL ORDER BY MHC_DESC")
        End Function
    End Class
End Namespace
