Imports System.IO
Imports System.Net
Imports System.Net.Http
Imports System.Text.RegularExpressions
Imports System.Xml.Linq
Imports MySqlConnector

''' <summary>
''' The site that start.sh started: its database, its log and its page, through a signed-in client
''' </summary>
Public Class Site
    Implements IDisposable

    ''' <summary>
    ''' Four levels up from the test binaries' folder, then into src, the site's root.
    ''' </summary>
    Public Shared ReadOnly SrcFolder As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "src"))
    Public Shared ReadOnly BaseUrl As String = "http://127.0.0.1:" & If(Environment.GetEnvironmentVariable("PORT"), "8080")
    Public Shared ReadOnly LogFile As String = Path.Combine(SrcFolder, "App_Data", "ErrorLog.log")
    ''' <summary>
    ''' The first add element under connectionStrings in the site's web.config, so the tests use the
    ''' site's own database.
    ''' </summary>
    Public Shared ReadOnly ConnectionString As String = XDocument.Load(Path.Combine(SrcFolder, "web.config")).Root.Element("connectionStrings").Element("add").Attribute("connectionString").Value
    ''' <summary>
    ''' Initialised before the constructor body runs, so the client signs in before the rows are
    ''' seeded.
    ''' </summary>
    Public ReadOnly Client As HttpClient = SignedInClient()
    ''' <summary>
    ''' Every test row's key starts with TP, TD or TH, so this clears them, including leftovers from
    ''' an interrupted run.
    ''' </summary>
    Private Const RemoveTestRows As String = "DELETE FROM visits WHERE pt_no LIKE 'TP%'; DELETE FROM doctors WHERE DoCode LIKE 'TD%';
        DELETE FROM doctor_settings WHERE DoCode LIKE 'TD%'; DELETE FROM hospitals WHERE mhcode LIKE 'TH%';"

    ''' <summary>
    ''' Clears first so each run starts from the same rows; 904 tests the patient filter, 903 the
    ''' doctor filter, and 905's zero date the failing load.
    ''' </summary>
    Public Sub New()
        Execute(RemoveTestRows & "
            INSERT INTO hospitals VALUES ('TH1', 'Test Hospital'), ('TH2', 'Test Clinic & Lab');
            INSERT INTO doctors VALUES ('TD1', 'Dr.', 'Test One', 'Brain & Spine'), ('TD2', 'Dr.', 'Test Two', NULL);
            INSERT INTO doctor_settings VALUES ('TD1', 'Consultant:');
            INSERT INTO visits VALUES (901, 1, 'TP1', 'TD1', '2026-11-02 10:00', 'TH1'), (902, 2, 'TP1', 'TD1', '2026-12-01 09:30', 'TH2'),
                (903, 1, 'TP1', 'TD2', '2026-12-05 08:00', NULL), (904, 1, 'TP2', 'TD1', '2026-12-07 11:00', 'TH1'),
                (905, 1, 'TPZ', 'TD1', '0000-00-00', 'TH1');")
    End Sub

    Public Shared Sub Execute(ByVal sql As String, ByVal ParamArray values() As Object)
        Using con As New MySqlConnection(ConnectionString)
            con.Open()
            Using cmd As New MySqlCommand(sql, con)
                ' Value i is bound as @pi, so the SQL names them @p0, @p1 and so on in argument
                ' order.
                For i As Integer = 0 To values.Length - 1
                    cmd.Parameters.AddWithValue("@p" & i, values(i))
                Next
                cmd.ExecuteNonQuery()
            End Using
        End Using
    End Sub

    Public Shared Function SignedInClient() As HttpClient
        Dim client As New HttpClient(New HttpClientHandler With {.CookieContainer = New CookieContainer})
        ' The handler stores the user in the session and redirects to TP0's page; the
        ' CookieContainer keeps the session cookie for later requests.
        client.GetStringAsync(BaseUrl & "/Login.aspx?UserName=tester&ReturnUrl=" & Uri.EscapeDataString("/EMR/ERSummary.aspx?pt_no=TP0&DoCode=TD1")).Wait()
        Return client
    End Function

    Public Function Page(ByVal query As String) As String
        Return Client.GetStringAsync(BaseUrl & "/EMR/ERSummary.aspx?" & query).Result
    End Function

    ''' <summary>
    ''' The text of the element with this id, or Nothing where the page has no such element
    ''' </summary>
    Public Shared Function Text(ByVal html As String, ByVal id As String) As String
        ' Captures the text after the first element with this id, up to the next '<':
        ' 'id="spnDoctor">Dr. Test Two<' gives 'Dr. Test Two'.
        Dim m As Match = Regex.Match(html, "id=""" & id & """[^>]*>([^<]*)<")
        Return If(m.Success, m.Groups(1).Value, Nothing)
    End Function

    Public Shared Function Rows(ByVal html As String) As String()
        ' Non-greedy, so each <tr>…</tr> is its own match; without Singleline, a row spanning
        ' lines or a tr with attributes is not found.
        Return Regex.Matches(html, "<tr>(.*?)</tr>").Cast(Of Match)().Select(Function(m) m.Groups(1).Value).ToArray()
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Execute(RemoveTestRows)
        Client.Dispose()
    End Sub
End Class
