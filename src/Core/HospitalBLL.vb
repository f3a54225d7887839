Namespace Cylaza.Mediware.CAS.Core
    Public Class HospitalBLL
        ''' <summary>
        ''' The hospitals and clinics, a row each
        ''' </summary>
        Public Function RetrieveAsDt() As DataTable
            Return GetDataTable("SELECT mhcode, MHC_DESC FROM hospitals ORDER BY mhcode")
        End Function
    End Class
End Namespace
