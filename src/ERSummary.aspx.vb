Imports Cylaza.Mediware.CAS.Domain
Imports System.Math
Imports System.IO
Imports System.Web.UI
Imports Cylaza.Mediware.CAS.Core

Partial Public Class ERSummary
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Renders an ER summary page that, on first load only, checks the session and shows the
    ''' patient's previous visits, looked up by the pt_no and DoCode request values.
    ''' LoadPreviousVisits fills the header spans from the first visit row, picks the doctor caption
    ''' from doctor settings, and writes the visit list into divViewVisitDates as an HTML table,
    ''' along with two hidden treatment date fields. RunScript wraps client script in a jQuery ready
    ''' handler and registers it with ScriptManager; Page_Load uses it to hide the tools panel.
    ''' Errors while loading visits are logged, not shown.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If Not IsPostBack Then
            Dim genFun As New GenFunction
            genFun.CheckSession()
            LoadPreviousVisits()
            Dim objSettingsBL As New SettingsBLL
            Dim docSetDto As New DoctorSettingsDto
            docSetDto = objSettingsBL.GetDoctorSettings(Request("DoCode"))
            ' Passing True defers the hide until the DOM is ready, so the element exists when the
            ' script runs.
            RunScript("$('#divTools').hide();", True)
        End If
    End Sub
    Private Sub LoadPreviousVisits()
        Dim classFun As New ClassDbFunctions

        Dim _dt As New DataTable
        Dim _strVisits As String = ""
        Dim objhpbl As New HospitalBLL
        Dim dtHosp As New DataTable
        Dim objDocSet As New DoctorSettingsDto
        Dim objSettingsBL As New SettingsBLL
        Dim objERBll As New ERDataBLL
        Try
            _dt = objERBll.GetPatientVisits(Request("pt_no"), Request("DoCode"))

            dtHosp = objhpbl.RetrieveAsDt()
            ' With no visits, the header spans, hidden dates and visit table are all left as the
            ' markup set them.
            If _dt.Rows.Count = 0 Then

                Exit Sub
            Else
                ' The header date, doctor and hospital come from row 0 only.
                spnDate.InnerText = classFun.GetDateString(_dt.Rows(0)("VISITDATE"), "dd/MM/yyyy")
                objDocSet = objSettingsBL.GetDoctorSettings(Request("DoCode"))
                If objDocSet.DefaultDocLabel.Length > 0 Then
                    spnDocCaption.InnerText = objDocSet.DefaultDocLabel
                Else
                    spnDocCaption.InnerText = "Dr:"
                End If
                spnDoctor.InnerText = _dt.Rows(0)("SalutAlieas") & " " & _dt.Rows(0)("DOCTOR")
                If Not IsDBNull(_dt.Rows(0)("Speciality")) Then
                    spnDoctor.InnerText = spnDoctor.InnerText & ", " & _dt.Rows(0)("Speciality")
                End If
                ' The hospital name is shown only when more than one hospital exists; with a
                ' single hospital the spans are made visible but their text is not set here.
                If dtHosp.Rows.Count > 1 Then
                    If Not IsDBNull(_dt.Rows(0)("MHC_DESC")) Then
                        SpnHospital.InnerText = _dt.Rows(0)("MHC_DESC")
                    Else
                        SpnHospitalHead.Visible = False
                    End If
                Else
                    SpnHospitalHead.Visible = True
                    SpnHospital.Visible = True

                End If

                _strVisits = "<table style='width:100%; border:none;' cellpadding='5'>"
                For i As Integer = 0 To _dt.Rows.Count - 1
                    _strVisits = _strVisits + "<tr>"
                    ' Each row keeps its visit key and serial number in hidden inputs beside the
                    ' date.
                    _strVisits = _strVisits + "<td>" + classFun.GetDateString(_dt.Rows(i)("VISITDATE"), "dd/MM/yyyy") + " <input type='hidden' id='hdnVisitKey' value='" & _dt.Rows(i)("OPN_KEY") & "'/><input type='hidden' id='hdnVisitSlNo' value='" & _dt.Rows(i)("VisitSlNo") & "'/> </td>"
                    _strVisits = _strVisits + "<td>" & HttpUtility.HtmlEncode(_dt.Rows(i)("SalutAlieas")) & " " & HttpUtility.HtmlEncode(_dt.Rows(i)("DOCTOR")) & ", " & HttpUtility.HtmlEncode(_dt.Rows(i)("Speciality")) & "<input type='hidden' id='hdnDocCode' value='" & _dt.Rows(i)("DoCode") & "' > </td>"
                    ' For IP requests the hospital cell is added only when several hospitals
                    ' exist; otherwise it is added whenever the row has MHC_DESC, so rows can
                    ' differ in cell count.
                    If Request("OPIP") = "IP" Then
                        If dtHosp.Rows.Count > 1 Then
                            If Not IsDBNull(_dt.Rows(i)("MHC_DESC")) Then
                                _strVisits = _strVisits + "<td title='Hospital/Clinic'>" & HttpUtility.HtmlEncode(_dt.Rows(i)("MHC_DESC")) & " <input type='hidden' id='hdnHoCode' value='" & _dt.Rows(i)("opc_mhcode") & "'/> </td>"
                            End If
                        End If
                    ElseIf Not IsDBNull(_dt.Rows(i)("MHC_DESC")) Then
                        _strVisits = _strVisits + "<td title='Hospital/Clinic'>" & HttpUtility.HtmlEncode(_dt.Rows(i)("MHC_DESC")) & " <input type='hidden' id='hdnHoCode' value='" & _dt.Rows(i)("opc_mhcode") & "'/> </td>"
                    End If

                    _strVisits = _strVisits + "</tr>"
                Next
                If _dt.Rows.Count > 0 Then
                    ' With three visits, TDate takes row 0's date and FDate takes row 1's; with
                    ' one visit, both take row 0's date.
                    hidTreatmentTDate.Value = classFun.GetDateString(_dt.Rows(0)("VISITDATE"), "dd/MM/yyyy")
                    If _dt.Rows.Count > 1 Then
                        hidTreatmentFDate.Value = classFun.GetDateString(_dt.Rows(1)("VISITDATE"), "dd/MM/yyyy")
                    Else
                        hidTreatmentFDate.Value = classFun.GetDateString(_dt.Rows(0)("VISITDATE"), "dd/MM/yyyy")
                    End If

                End If
                _strVisits = _strVisits + "</table>"
                divViewVisitDates.InnerHtml = _strVisits

            End If

        Catch ex As Exception
            ' The log entry records the method name, the exception message and the raw request
            ' URL.
            Dim genFunction As New GenFunction
            genFunction.AddToLogFile("Method : " + System.Reflection.MethodBase.GetCurrentMethod().Name + " , Exception: " + ex.Message + " Exception Path : " + HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub
    ''' <summary>
    ''' To run a script in the js manner
    ''' </summary>
    ''' <param name="Script"></param>
    ''' <param name="addScriptTag"></param>
    ''' <remarks></remarks>
    Private Sub RunScript(ByVal Script As String, Optional ByVal addScriptTag As Boolean = False)
        ' For example, "$('#divTools').hide();" becomes "$(document).ready(function() {
        ' $('#divTools').hide();});".
        If addScriptTag Then Script = "$(document).ready(function() {   " + Script + "});"
        ' The key joins a timestamp to Rnd(1500), so two scripts registered in the same second are
        ' likely to get different keys and not be dropped as duplicates of the same type and key.
        ScriptManager.RegisterClientScriptBlock(Me, Me.GetType(), DateTime.Now.ToString("yyyyMMddHHmmss") & Rnd(1500), Script, True)
    End Sub
End Class
