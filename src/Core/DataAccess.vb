Imports System.Configuration
Imports MySqlConnector

Namespace Cylaza.Mediware.CAS.Core
    ''' <summary>
    ''' Called by the BLL classes with SQL whose values come as @-named parameters.
    ''' </summary>
    Friend Module DataAccess
        ''' <summary>
        ''' Runs a query against the database named by the ERSummary connection string
        ''' </summary>
        Friend Function GetDataTable(ByVal sql As String, ByVal ParamArray parameters() As MySqlParameter) As DataTable
            Dim dt As New DataTable
            ' A new connection per call, disposed on return; Fill opens and closes it itself.
            Using con As New MySqlConnection(ConfigurationManager.ConnectionStrings("ERSummary").ConnectionString)
                Using cmd As New MySqlCommand(sql, con)
                    ' An empty ParamArray, as from HospitalBLL.RetrieveAsDt, adds nothing.
                    cmd.Parameters.AddRange(parameters)
                    Using da As New MySqlDataAdapter(cmd)
                        da.Fill(dt)
                    End Using
                End Using
            End Using
            Return dt
        End Function
    End Module
End Namespace
