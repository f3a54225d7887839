Option Strict On
Option Explicit On

Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.HtmlControls

Namespace ASP
Public Class emr_ersummary_aspx
    Inherits Global.ERSummary
    Implements System.Web.SessionState.IRequiresSessionState

    Private Shared __initialized As Boolean
    Private Shared __stringResource As Object
    Private Shared __fileDependencies As Object

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        MyBase.New()
        Me.AppRelativeVirtualPath = "~/EMR/ERSummary.aspx"
        If Not __initialized Then
            __stringResource = Me.ReadStringResource()
            Dim dependencies(1) As String
            dependencies(0) = "~/EMR/ERSummary.aspx"
            dependencies(1) = "~/EMR/ERSummary.aspx.vb"
            __fileDependencies = Me.GetWrappedFileDependencies(dependencies)
            __initialized = True
        End If
    End Sub

    Protected Overrides ReadOnly Property SupportAutoEvents() As Boolean
        Get
            Return False
        End Get
    End Property

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlspnDate() As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("span")
        Me.spnDate = ctrl
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "padding-left: 5px; color: rgb(248, 248, 6);")
        ctrl.ID = "spnDate"
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlspnDocCaption() As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("span")
        Me.spnDocCaption = ctrl
        ctrl.ID = "spnDocCaption"
        CType(ctrl, IParserAccessor).AddParsedSubObject(New LiteralControl("Doctor :"))
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlspnDoctor() As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("span")
        Me.spnDoctor = ctrl
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "padding-left: 5px; color: rgb(248, 248, 6);")
        ctrl.ID = "spnDoctor"
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlSpnHospitalHead() As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("span")
        Me.SpnHospitalHead = ctrl
        ctrl.ID = "SpnHospitalHead"
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "font-size: 12px;")
        CType(ctrl, IParserAccessor).AddParsedSubObject(New LiteralControl("Hospital/Clinic:"))
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlSpnHospital() As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("span")
        Me.SpnHospital = ctrl
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "padding-left: 5px; color: rgb(248, 248, 6); font-size: 12px;")
        ctrl.ID = "SpnHospital"
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControldivViewVisitDates() As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("div")
        Me.divViewVisitDates = ctrl
        ctrl.ID = "divViewVisitDates"
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "LGShadow LGBorder")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "overflow-y: scroll;")
        CType(ctrl, IParserAccessor).AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhidTreatmentFDate() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        Me.hidTreatmentFDate = ctrl
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidTreatmentFDate"
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhidTreatmentTDate() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        Me.hidTreatmentTDate = ctrl
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidTreatmentTDate"
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhidOpnKey() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        Me.hidOpnKey = ctrl
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidOpnKey"
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhidVisitSlNo() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        Me.hidVisitSlNo = ctrl
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidVisitSlNo"
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhidmhcode() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        Me.hidmhcode = ctrl
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidmhcode"
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhdnPrintRights() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        Me.hdnPrintRights = ctrl
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnPrintRights"
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhdnMultiVitals() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        Me.hdnMultiVitals = ctrl
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnMultiVitals"
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControldivTreatmentPacs() As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("div")
        Me.divTreatmentPacs = ctrl
        ctrl.ID = "divTreatmentPacs"
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "float: right;")
        CType(ctrl, IParserAccessor).AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControldivAllergy() As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("div")
        Me.divAllergy = ctrl
        ctrl.ID = "divAllergy"
        CType(ctrl, IParserAccessor).AddParsedSubObject(New LiteralControl(vbCrLf & "        "))
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhdnDocSelEnable() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        Me.hdnDocSelEnable = ctrl
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnDocSelEnable"
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControlTree(ByVal __ctrl As emr_ersummary_aspx)
        Me.InitializeCulture()
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(Me.__BuildControlspnDate())
        parser.AddParsedSubObject(Me.__BuildControlspnDocCaption())
        parser.AddParsedSubObject(Me.__BuildControlspnDoctor())
        parser.AddParsedSubObject(Me.__BuildControlSpnHospitalHead())
        parser.AddParsedSubObject(Me.__BuildControlSpnHospital())
        parser.AddParsedSubObject(Me.__BuildControldivViewVisitDates())
        parser.AddParsedSubObject(Me.__BuildControlhidTreatmentFDate())
        parser.AddParsedSubObject(Me.__BuildControlhidTreatmentTDate())
        parser.AddParsedSubObject(Me.__BuildControlhidOpnKey())
        parser.AddParsedSubObject(Me.__BuildControlhidVisitSlNo())
        parser.AddParsedSubObject(Me.__BuildControlhidmhcode())
        parser.AddParsedSubObject(Me.__BuildControlhdnPrintRights())
        parser.AddParsedSubObject(Me.__BuildControlhdnMultiVitals())
        parser.AddParsedSubObject(Me.__BuildControldivTreatmentPacs())
        parser.AddParsedSubObject(Me.__BuildControldivAllergy())
        parser.AddParsedSubObject(Me.__BuildControlhdnDocSelEnable())
        __ctrl.SetRenderMethodDelegate(New RenderMethod(AddressOf Me.__Render__control1))
    End Sub

    Private Sub __Render__control1(ByVal __w As HtmlTextWriter, ByVal parameterContainer As Control)
        Me.WriteUTF8ResourceString(__w, 0, 5128, True)
        __w.Write(HttpUtility.JavaScriptStringEncode(Request("EntryFrom"), True))
        __w.Write(");" & vbCrLf & vbCrLf & "            $(""#divViewVisitDates"").hide();" & vbCrLf & vbCrLf & "            window.parent.$(""#divPageLoad"").hide();" & vbCrLf & "            window.parent.$(""#DivMainPage"").show();" & vbCrLf & "            var docId = window.parent.$(""#hdnDocCode"").val();" & vbCrLf & "            var NewDocId = '")
        __w.Write(HttpUtility.JavaScriptStringEncode(Request("DoCode")))
        __w.Write("';" & vbCrLf & "            if ('")
        __w.Write(HttpUtility.JavaScriptStringEncode(Request("OPIP")))
        Me.WriteUTF8ResourceString(__w, 5128, 2264, True)
        __w.Write(HttpUtility.JavaScriptStringEncode(Request("Page")))
        __w.Write("' == ""Dialysis"") {" & vbCrLf & "                //    alert('here');" & vbCrLf & "                $('#PGBorder').hide();" & vbCrLf & vbCrLf & "            }" & vbCrLf & "            if ('")
        __w.Write(HttpUtility.JavaScriptStringEncode(Request("From")))
        __w.Write("' == ""DL"") {" & vbCrLf & "                $('.TitleDisplay').hide();" & vbCrLf & "                $('#SummaryDiv').css('margin-top', '0px');" & vbCrLf & "                $(""#divTools"").css('top', '-20px');" & vbCrLf & "            }" & vbCrLf & vbCrLf & "            if ('")
        __w.Write(HttpUtility.JavaScriptStringEncode(Request("CallFrom")))
        Me.WriteUTF8ResourceString(__w, 7392, 2236, True)
        __w.Write(HttpUtility.JavaScriptStringEncode(Request("pt_no")))
        Me.WriteUTF8ResourceString(__w, 9628, 2101, True)
        __w.Write(HttpUtility.JavaScriptStringEncode(Request("pt_no")))
        __w.Write("' + '&VisitNo=' + '")
        __w.Write(HttpUtility.JavaScriptStringEncode(Request("VisitNo")))
        __w.Write("' + '&DoCode=' + '")
        __w.Write(HttpUtility.JavaScriptStringEncode(Request("DoCode")))
        Me.WriteUTF8ResourceString(__w, 11729, 1969, True)
        __w.Write(HttpUtility.JavaScriptStringEncode(Request("VisitNo")))
        __w.Write("' + '&VisitDate=' + '")
        __w.Write(HttpUtility.JavaScriptStringEncode(Request("VisitDate")))
        __w.Write("' + '&docode=' + '")
        __w.Write(HttpUtility.JavaScriptStringEncode(Request("docode")))
        __w.Write("';" & vbCrLf & "                var Dynurl = $(this).attr(""data-url"") + '&docode=' + '")
        __w.Write(HttpUtility.JavaScriptStringEncode(Request("docode")))
        __w.Write("';" & vbCrLf & "                if (('")
        __w.Write(HttpUtility.JavaScriptStringEncode(Request("reqFrom")))
        Me.WriteUTF8ResourceString(__w, 13698, 6211, True)
        __w.Write(HttpUtility.JavaScriptStringEncode(Request("pt_no")))
        __w.Write("' + ""&DoCode="" + '")
        __w.Write(HttpUtility.JavaScriptStringEncode(Request("DoCode")))
        __w.Write("' + ""&opn_key="" + $('#hdnVisitKey', '#divViewVisitDates:first').val() + ""&VisitDate="" + $('#hidTreatmentTDate').val() + ""&VisitNo="" + '")
        __w.Write(HttpUtility.JavaScriptStringEncode(Request("VisitNo")))
        Me.WriteUTF8ResourceString(__w, 19909, 2712, True)
        parameterContainer.Controls(0).RenderControl(__w)
        __w.Write(" ")
        parameterContainer.Controls(1).RenderControl(__w)
        parameterContainer.Controls(2).RenderControl(__w)
        __w.Write(vbCrLf & "                    ")
        parameterContainer.Controls(3).RenderControl(__w)
        __w.Write(vbCrLf & "                    ")
        parameterContainer.Controls(4).RenderControl(__w)
        Me.WriteUTF8ResourceString(__w, 22621, 924, True)
        parameterContainer.Controls(5).RenderControl(__w)
        __w.Write(vbCrLf & "                ")
        parameterContainer.Controls(6).RenderControl(__w)
        __w.Write(vbCrLf & "                ")
        parameterContainer.Controls(7).RenderControl(__w)
        __w.Write(vbCrLf & "                ")
        parameterContainer.Controls(8).RenderControl(__w)
        __w.Write(vbCrLf & "                ")
        parameterContainer.Controls(9).RenderControl(__w)
        __w.Write(vbCrLf & "                ")
        parameterContainer.Controls(10).RenderControl(__w)
        __w.Write(vbCrLf & "                ")
        parameterContainer.Controls(11).RenderControl(__w)
        __w.Write(vbCrLf & "                ")
        parameterContainer.Controls(12).RenderControl(__w)
        Me.WriteUTF8ResourceString(__w, 23545, 946, True)
        parameterContainer.Controls(13).RenderControl(__w)
        Me.WriteUTF8ResourceString(__w, 24491, 356, True)
        parameterContainer.Controls(14).RenderControl(__w)
        __w.Write(vbCrLf & "        ")
        parameterContainer.Controls(15).RenderControl(__w)
        __w.Write(vbCrLf & "        <!-- End Dashboard -->" & vbCrLf & "    </form>" & vbCrLf & "</body>" & vbCrLf & "</html>" & vbCrLf)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub FrameworkInitialize()
        MyBase.FrameworkInitialize()
        Me.SetStringResourcePointer(__stringResource, 0)
        Me.__BuildControlTree(Me)
        Me.AddWrappedFileDependencies(__fileDependencies)
        Me.Request.ValidateInput()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Overrides Function GetTypeHashCode() As Integer
        Return 798572138
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Overrides Sub ProcessRequest(ByVal context As System.Web.HttpContext)
        MyBase.ProcessRequest(context)
    End Sub
End Class
End Namespace
