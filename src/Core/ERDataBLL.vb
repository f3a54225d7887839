Imports MySqlConnector

Namespace Cylaza.Mediware.CAS.Core
    Public Class ERDataBLL
        ''' <summary>
        ''' The patient's visits to the doctor, newest first
        ''' </summary>
        Public Function GetPatientVisits(ByVal pt_no As String, ByVal DoCode As String) As DataTable
            ' The inner join drops visits whose DoCode has no doctors row. The left join keeps
            ' visits with a null or unknown opc_mhcode and leaves their MHC_DESC null. VisitSlNo
            ' breaks ties between visits at the same VISITDATE, so the newest visit is row 0.
            Return GetDataTable("SELECT v.OPN_KEY, v.VisitSlNo, v.VISITDATE, v.DoCode, d.DOCTOR, d.SalutAlieas, d.Speciality, h.MHC_DESC, v.opc_mhcode" &
                                " FROM visits v JOIN doctors d ON d.DoCode = v.DoCode LEFT JOIN hospitals h ON h.mhcode = v.opc_mhcode" &
                                " WHERE v.pt_no = @pt_no AND v.DoCode = @DoCode ORDER BY v.VISITDATE DESC, v.VisitSlNo DESC",
                                New MySqlParameter("@pt_no", pt_no), New MySqlParameter("@DoCode", DoCode))
        End Function
    End Class
End Namespace
