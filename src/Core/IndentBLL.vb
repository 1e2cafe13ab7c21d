Imports Cylaza.Sysatro.CAS.SqlDataLayer

Namespace Cylaza.Sysatro.CAS.Core
    Public Class IndentBLL
        ''' <summary>
        ''' Every clinic, columns MH_CODE and MHC_DESC. The page passes three empty strings and
        ''' always gets the whole list.
        ''' </summary>
        Public Function GetMultiHospitalList(param1 As String, param2 As String, param3 As String) As DataTable
            Return New HospitalDAL().GetMultiHospitalList()
        End Function
    End Class
End Namespace
