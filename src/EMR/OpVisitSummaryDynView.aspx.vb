Imports System.Web.Configuration
Imports System.Reflection
Imports System
Imports System.Text
Imports System.Data.SqlClient
Imports System.IO
Imports System.Web
Imports System.Web.UI.WebControls
Imports System.Web.UI
Imports System.Globalization
Imports System.Web.SessionState
Imports Cylaza.Sysatro.CAS.Domain
Imports Cylaza.Sysatro.CAS.Core

''' <summary>
''' Renders a patient's visit summary on the first GET and keeps a copy of its HTML in session.
''' Three page methods answer the page's script: one returns the stored summary, and two build lab
''' and radiology tables on demand.
''' </summary>
Public Class EMR_OpVisitSummaryDynView
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState

    Protected WithEvents Head1 As Global.System.Web.UI.HtmlControls.HtmlHead
    ''' <summary>
    ''' Receives the summary row's Osn_slno as a number; Val turns an empty value into 0.
    ''' </summary>
    Protected WithEvents hdnOsnSlno As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hdndivHeight As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents imgPrint As Global.System.Web.UI.HtmlControls.HtmlImage
    Protected WithEvents imgbtnclose As Global.System.Web.UI.HtmlControls.HtmlImage
    Protected WithEvents divTools1 As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    ''' <summary>
    ''' Receives the whole summary HTML; the same string is stored in session for GetOPVisitSummary.
    ''' </summary>
    Protected WithEvents DivVisitSumm As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    ''' <summary>
    ''' Receives only the doctor's name-and-signature block, which the session copy does not
    ''' include.
    ''' </summary>
    Protected WithEvents DivApproved As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents frmDisSummary As Global.System.Web.UI.HtmlControls.HtmlForm

    ''this is for script registration purpose
    Private Sub RunScript(ByVal Script As String, Optional ByVal addScriptTag As Boolean = False)
        ' With addScriptTag the script is deferred to jQuery's document-ready, so it runs after
        ' the elements it names exist.
        If addScriptTag = True Then
            Script = "$(document).ready(function() {   " + Script + "});"
        End If
        ' RegisterClientScriptBlock emits only one block per type and key, so the key joins the
        ' current second with a random number to let several calls in one request each be emitted.
        ScriptManager.RegisterClientScriptBlock(Me, Me.GetType(), DateTime.Now.ToString("yyyyMMddHHmmss") & Rnd(1500), Script, True)
    End Sub

    ''' <summary>
    ''' Builds the hospital header, patient table and template-driven sections into one HTML string,
    ''' then hands it to DivVisitSumm, the session and DivApproved; any exception is logged and
    ''' those assignments are skipped.
    ''' </summary>
    Sub LoadOpVisitSumm()

        Dim DtHospital As New DataTable
        Dim BLLHospital As New HospitalBLL
        Dim DtVisitSumm As New DataTable
        Dim BLLInvestigation As InvestigationBLL
        Dim BLLOpVisitSummary As OpVisitSummaryBLL
        Dim sbSummHtml As New StringBuilder
        Dim sbdoctorSigndocHtml As New StringBuilder
        Dim DoctorName As String
        Dim Salutation As String = ""
        Dim DtOpSumDept As New DataTable
        Dim DtOpSumTemp As New DataTable
        Dim DtPtDetails As New DataTable
        Dim DtSignatureList As New DataTable
        Dim AdviceFlag As Boolean = False

        Dim docdep As String = ""
        Dim DtDocList As New DataTable
        Dim DoctorBLL As DoctorBLL
        Dim DtDocSpec As DataTable
        Dim CritSpec As New Criteria
        Dim SpecName As String = ""

        Dim DocHospAddress As String = ""
        Dim BLLDischSumm As DischargeSummaryBLL
        Dim DocSumHospName As String = ""
        Dim DtHospCode As New DataTable
        Dim HospitalCode As String = ""
        Dim Hospitaladdress As String = ""


        DoctorBLL = New DoctorBLL
        DtDocSpec = New DataTable

        BLLDischSumm = New DischargeSummaryBLL
        BLLInvestigation = New InvestigationBLL
        BLLOpVisitSummary = New OpVisitSummaryBLL
        sbSummHtml.Append("")

        Try

            ' Only the first Hospital row is read; an empty table makes Rows(0) throw, which the
            ' Catch below logs.
            DtHospital = BLLHospital.RetrieveAsDt()

            DocSumHospName = DtHospital.Rows(0).Item("HospitalName")

            ' Joins the non-null address lines with ', ', then adds the phone after a <br/> and
            ' the email after ', '; for example lines 'A', null, 'B' give 'A, B', and a phone P
            ' then gives 'A, B<br/>Phone : P'.
            If Not IsDBNull(DtHospital.Rows(0).Item("HospitalAddress1")) Then
                Hospitaladdress = DtHospital.Rows(0).Item("HospitalAddress1")
            End If
            If Not IsDBNull(DtHospital.Rows(0).Item("HospitalAddress2")) Then
                If Hospitaladdress.Trim.Length > 0 Then
                    Hospitaladdress = Hospitaladdress + ", " & DtHospital.Rows(0).Item("HospitalAddress2")
                Else
                    Hospitaladdress = DtHospital.Rows(0).Item("HospitalAddress2")
                End If
            End If
            If Not IsDBNull(DtHospital.Rows(0).Item("HospitalAddress3")) Then
                If Hospitaladdress.Trim.Length > 0 Then
                    Hospitaladdress = Hospitaladdress + ", " & DtHospital.Rows(0).Item("HospitalAddress3")
                Else
                    Hospitaladdress = DtHospital.Rows(0).Item("HospitalAddress3")
                End If
            End If
            If Not IsDBNull(DtHospital.Rows(0).Item("HospitalAddress4")) Then
                If Hospitaladdress.Trim.Length > 0 Then
                    Hospitaladdress = Hospitaladdress + ", " & DtHospital.Rows(0).Item("HospitalAddress4")
                Else
                    Hospitaladdress = DtHospital.Rows(0).Item("HospitalAddress4")
                End If
            End If
            ' The Trim test only decides whether a separator is needed; an all-null address starts
            ' the text with the phone or email instead.
            If Not IsDBNull(DtHospital.Rows(0).Item("HospitalPhone")) Then
                If Hospitaladdress.Trim.Length > 0 Then
                    Hospitaladdress = Hospitaladdress + "<br/>Phone : " & DtHospital.Rows(0).Item("HospitalPhone")
                Else
                    Hospitaladdress = "<br/>Phone: " & DtHospital.Rows(0).Item("HospitalPhone")
                End If
            End If
            If Not IsDBNull(DtHospital.Rows(0).Item("HospitalEmail")) Then
                If Hospitaladdress.Trim.Length > 0 Then
                    Hospitaladdress = Hospitaladdress + ", Email : " & DtHospital.Rows(0).Item("HospitalEmail")
                Else
                    Hospitaladdress = "Email : " & DtHospital.Rows(0).Item("HospitalEmail")

                End If
            End If

            ' The three query values select the summary; no row leads to the 'not prepared'
            ' message below and no signature block.
            DtVisitSumm = BLLOpVisitSummary.GetOpvisitSummary(Request("Pt_no"), Request("VisitNo"), Request("DoCode"))

            If DtVisitSumm.Rows.Count > 0 Then

                hdnOsnSlno.Value = Val(DtVisitSumm.Rows(0).Item("Osn_slno").ToString)
                ' Quotes in DoCode are doubled so they stay inside the SQL literal; an unknown
                ' doctor yields '' and the signature then reads just 'Dr.'.
                DoctorName = BLLOpVisitSummary.GetSpField("doc_name", "doctor", "do_code='" & Replace(Request("DoCode"), "'", "''") & "'", "N")

                sbSummHtml.AppendLine("<div id='DivDischargeSub' Style='height: 96%;width=100%;padding:4px'>")
                sbSummHtml.AppendLine("<div id='DivDisTopMargin' style='margin-top:25px;'></div>")

                sbSummHtml.AppendLine("<div id='DivOpSumTopHeader' Style='width=100%;'>")
                sbSummHtml.AppendLine("<table class='TableData FS11'  id='TblOpVSumLogo'  width='10%'  style='float: left'>")
                sbSummHtml.AppendLine("<tr style='height:30px;font-size: 23px;'>")
                sbSummHtml.AppendLine("<th width='8%'>")
                sbSummHtml.AppendLine("<img alt='' style='padding-right: 10px;' src='../img/HospitalLogo.png' width='74' height='87'>")
                sbSummHtml.AppendLine("</th>")
                sbSummHtml.AppendLine("</tr>")
                sbSummHtml.AppendLine("</table>")

                sbSummHtml.AppendLine("<table class='TableData FS11'  id='TblOpVSumHosp'  width='84%' style='float: right' >")
                sbSummHtml.AppendLine("<tr style='height:30px;font-size: 23px;'>")
                sbSummHtml.AppendLine("<th style='text-align:left;' >" & DocSumHospName & "</th>")
                sbSummHtml.AppendLine("</tr>")
                sbSummHtml.AppendLine("<tr style='height:30px;font-size: 15px;'>")
                sbSummHtml.AppendLine("<th style='text-align:left;'>" & Hospitaladdress & "</th>")
                sbSummHtml.AppendLine("</tr>")
                sbSummHtml.AppendLine("</table>")
                sbSummHtml.AppendLine("</div>")


                sbSummHtml.AppendLine("<table width='100%' border='0' class='HeadStyle' cellspacing='0' cellpadding='1'> <tbody>")

                sbSummHtml.AppendLine("<tr >")
                ' EntryFrom=CA titles the page Discharge Summary; any other value, or none, gives
                ' Visit Summary.
                If Request("EntryFrom") = "CA" Then
                    sbSummHtml.AppendLine("<th style='text-align:center;font-size: medium;' colspan='6'>Discharge Summary</th>")
                Else
                    sbSummHtml.AppendLine("<th style='text-align:center;font-size: medium;' colspan='6'>Visit Summary</th>")
                End If

                sbSummHtml.AppendLine("</table>")
                sbSummHtml.AppendLine("</tr>")
                sbSummHtml.AppendLine("</tbody></table>")
                ' AppendLine returns the same builder, so the assignment changes nothing; if the
                ' patient table fails, Nothing comes back and only a line break is appended.
                sbSummHtml = sbSummHtml.AppendLine(GenarateIpPatientInfo())

                Dim tmpcodeDep As New DataTable

                ' Request's keys match without regard to case, so 'doCode' reads the same DoCode
                ' value used above.
                tmpcodeDep = BLLDischSumm.GetDepartmentCode(Request("doCode"))

                Dim colname As String = ""

                ' tmpcodeDep first holds the doctor's department row and is then replaced by that
                ' department's template rows; an unknown doctor leaves it empty, so no sections
                ' are written.
                If tmpcodeDep.Rows.Count > 0 Then
                    tmpcodeDep = BLLOpVisitSummary.GetOpSumTemp(tmpcodeDep.Rows.Item(0).Item("dp_code"), "", "", "")

                End If

                ' Each template row names a summary column, its heading and its text type, in
                ' OTC_SLNO order; a column missing from the summary row makes Item throw, which
                ' ends the whole build in the Catch.
                For i = 0 To tmpcodeDep.Rows.Count - 1
                    colname = ""
                    colname = tmpcodeDep.Rows(i)("OTC_DBCOLUMNNAME")
                    colname = colname.ToUpper()

                    ' A blank or whitespace-only value skips both the heading and the text, so an
                    ' unused section leaves no empty heading.
                    If DtVisitSumm.Rows(0).Item(colname).ToString.Trim() <> "" Then

                        sbSummHtml.AppendLine("<p Class='DisHead''>" & HttpUtility.HtmlEncode(tmpcodeDep.Rows(i)("OTC_DISPLAYDESC").ToString) & "</p>")


                        ' Date-type values are converted to Date and printed day first with
                        ' two-digit day and month, using the invariant culture so the server's
                        ' culture cannot change the format.
                        If tmpcodeDep.Rows(i)("OTC_TEXTTYPE") = "D" Then
                            Dim DateFormat As Date = DtVisitSumm.Rows(0).Item(colname)
                            Dim DateString As String = DateFormat.ToString("dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture)
                            sbSummHtml.AppendLine("<p style='text-align:justify;white-space: pre-wrap;word-break: break-word;'>" & DateString.ToString() & " </p>")
                        Else
                            ' Free text is HTML-encoded so characters like < and & show as
                            ' written; pre-wrap keeps its line breaks.
                            sbSummHtml.AppendLine("<p style='text-align:justify;white-space: pre-wrap;word-break: break-word;'>" & HttpUtility.HtmlEncode(DtVisitSumm.Rows(0).Item(colname).ToString()) & " </p>")
                        End If


                    End If

                Next
                ' Closes DivDischargeSub, opened at the start of the summary, so the stored HTML
                ' has matching div tags.
                sbSummHtml.AppendLine("</div>")

                'To add doctor name and signature

                sbdoctorSigndocHtml.AppendLine("<div id='divDocSign' style='float: Right; height: 50px; margin-right: 5%; font-weight: bold; margin-top: 5%;' ><p style='text-align:justify;white-space: pre-wrap;word-break: break-word;'>Doctor Name & Signature :  Dr." & DoctorName & " </p></div>")

            Else
                ' Without a summary row only a message is written, chosen by EntryFrom the same
                ' way as the heading.
                If Request("EntryFrom") = "CA" Then
                    sbSummHtml.AppendLine("<div class='cssNoContent'>Discharge summary not prepared</div>")

                Else
                    sbSummHtml.AppendLine("<div class='cssNoContent'>Visit summary not prepared</div>")

                End If

            End If

            ' All three assignments come after the build, so an exception anywhere above skips
            ' them and the session keeps whatever an earlier load stored.
            DivVisitSumm.InnerHtml = sbSummHtml.ToString()
            Session("OpVisitSummHtml") = DivVisitSumm.InnerHtml
            DivApproved.InnerHtml = sbdoctorSigndocHtml.ToString()


            RunScript("$('DashContent').hide();", True)


        Catch ex As Exception
            Dim gF As New GenFunction

            ' The log line names this method, so failures here can be told apart from those in
            ' GenarateIpPatientInfo.
            gF.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod.Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")

        End Try


    End Sub
    ''' <summary>
    ''' Returns the patient table HTML: ID with gender and age, name with phone, and address with
    ''' mobile; Nothing if anything throws.
    ''' </summary>
    Function GenarateIpPatientInfo() As String
        Dim BLLInPatient As New InPatientBLL
        Dim dtPatientDetail As New DataTable
        Dim DtIpDischarge As New DataTable
        Dim g As GenFunction
        Dim _dtDischargeSugg As DataTable
        Dim DtIpDischSugg As New DataTable

        Dim BlDischarge As IPDischargeBLL
        Dim blpatient As PatientBLL

        g = New GenFunction
        _dtDischargeSugg = New DataTable

        BlDischarge = New IPDischargeBLL
        blpatient = New PatientBLL

        Dim StrPrevAdv As String = ""
        Dim AdmAgainAdv As String = ""


        Try

            StrPrevAdv = ""

            StrPrevAdv = StrPrevAdv + "<table width='100%' id='TblDisPatInfo' class='CommonTable  TableData LeftPanelPt' style='padding: 1px;margin-top:0px;'>"
            StrPrevAdv = StrPrevAdv + "<tbody><tr>"
            StrPrevAdv = StrPrevAdv + "<td bgcolor='#F5F5F5' class='style1'>Patient ID</td>"

            ' The patient number is placed inside a SQL literal with its quotes doubled; an absent
            ' Pt_No makes ToString throw, and the Catch returns Nothing.
            dtPatientDetail = blpatient.GetPatientList(("PT_NO='" + (Replace(Request("Pt_No").ToString, "'", "''") + "'")))

            StrPrevAdv = StrPrevAdv + "<td><strong>" & HttpUtility.HtmlEncode(Request("Pt_No").ToString) & "</strong></td>"

            ' The rows after the ID cell are added only when a patient row is found.
            If (dtPatientDetail.Rows.Count > 0) Then
                StrPrevAdv = (StrPrevAdv + "<td bgcolor='#F5F5F5'>Gender / Age</td>")
                ' PtAge is null when the date of birth is null, and then the cell is empty. It
                ' counts whole years, one fewer than the year difference while this year's
                ' birthday is still ahead.
                If ((Not IsDBNull(dtPatientDetail.Rows(0).Item("PTC_SEX")) And _
                            Not IsDBNull(dtPatientDetail.Rows(0).Item("PtAge")))) Then
                    StrPrevAdv = StrPrevAdv + "<td><strong>" & HttpUtility.HtmlEncode(dtPatientDetail.Rows(0).Item("PTC_SEX").ToString) & " / " & dtPatientDetail.Rows(0).Item("PtAge").ToString + " </strong></td>"
                Else
                    StrPrevAdv = StrPrevAdv + ("<td><strong></strong></td>")
                End If
                StrPrevAdv = (StrPrevAdv + "</tr>")
                StrPrevAdv = (StrPrevAdv + "<tr>")

                ' Name
                StrPrevAdv = (StrPrevAdv + "<td width='10%' bgcolor='#F5F5F5'>Patient Name</td>")
                If (Not IsDBNull(dtPatientDetail.Rows(0).Item("PTC_PTNAME"))) Then
                    ' Any dots in the salutation are removed and one is appended, so 'Mr.' and
                    ' 'Mr' both give 'Mr.'; the name is uppercased, and a null salutation adds
                    ' nothing.
                    StrPrevAdv = StrPrevAdv + "<td width='37%'><strong>" & HttpUtility.HtmlEncode(If(IsDBNull(dtPatientDetail.Rows(0).Item("Salutation")), "", _
                        (Replace(CType(dtPatientDetail.Rows(0).Item("Salutation"), String), ".", "") + ".")) & dtPatientDetail.Rows(0).Item("PTC_PTNAME").ToString.ToUpper) & "</strong></td>"
                Else
                    StrPrevAdv = (StrPrevAdv + "<td width='37%'><strong></strong></td>")
                End If


                StrPrevAdv = (StrPrevAdv + "<td bgcolor='#F5F5F5' class='style1'>Phone No</td>")
                If (Not IsDBNull(dtPatientDetail.Rows(0).Item("PTC_LOPHONE"))) Then
                    StrPrevAdv = StrPrevAdv + " <td><strong>" & HttpUtility.HtmlEncode(dtPatientDetail.Rows(0).Item("PTC_LOPHONE").ToString) & "</strong></td>"
                Else
                    StrPrevAdv = (StrPrevAdv + " <td><strong></strong></td>")
                End If
                StrPrevAdv = (StrPrevAdv + "</tr>")

                StrPrevAdv = (StrPrevAdv + " <tr>")
                StrPrevAdv = (StrPrevAdv + "<td bgcolor='#F5F5F5' class='style1'>Address</td>")
                ' Address lines one and two are each followed by a comma and line three is not, so
                ' lines A, B, C give 'A,B,C' and line one alone gives 'A,'.
                StrPrevAdv = StrPrevAdv + " <td><strong>" & IIf(IsDBNull(dtPatientDetail.Rows(0).Item("PTC_LOADD1")), "", HttpUtility.HtmlEncode(dtPatientDetail.Rows(0).Item("PTC_LOADD1").ToString) & ",")

                StrPrevAdv = StrPrevAdv + "" & IIf(IsDBNull(dtPatientDetail.Rows(0).Item("PTC_LOADD2")), "", HttpUtility.HtmlEncode(dtPatientDetail.Rows(0).Item("PTC_LOADD2").ToString) & ",")
                StrPrevAdv = StrPrevAdv + "" & IIf(IsDBNull(dtPatientDetail.Rows(0).Item("PTC_LOADD3")), "", HttpUtility.HtmlEncode(dtPatientDetail.Rows(0).Item("PTC_LOADD3").ToString)) & "</strong></td>"

                StrPrevAdv = (StrPrevAdv + "<td bgcolor='#F5F5F5' class='style1'>Mobile No</td>")
                If (Not IsDBNull(dtPatientDetail.Rows(0).Item("PTC_MOBILE"))) Then
                    StrPrevAdv = StrPrevAdv + " <td><strong>" & HttpUtility.HtmlEncode(dtPatientDetail.Rows(0).Item("PTC_MOBILE").ToString) & "</strong></td>"
                Else
                    StrPrevAdv = (StrPrevAdv + " <td><strong></strong></td>")
                End If
                StrPrevAdv = (StrPrevAdv + "</tbody></table>")

            End If

            Return StrPrevAdv
        Catch ex As Exception
            g.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod.Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
            ' The caller appends this result, so a failure shows no patient table rather than
            ' stopping the page.
            Return Nothing
        End Try
    End Function
    ''the page's script asks these three after it loads
    <WebMethod(EnableSession:=True)>
    <ScriptMethod(UseHttpGet:=True)>
    Public Shared Function GetOPVisitSummary(ByVal OPIP As String) As String
        ' Returns the HTML that the last LoadOpVisitSumm stored in this session, or Nothing before
        ' any load; EnableSession is what lets it read the session.
        Return HttpContext.Current.Session("OpVisitSummHtml")
    End Function

    ''' <summary>
    ''' Reads only its arguments and not the session, so it answers without a signed-in session.
    ''' </summary>
    <WebMethod()>
    <ScriptMethod(UseHttpGet:=True)>
    Public Shared Function GetOPLabResults(ByVal pt_no As String, ByVal VisitNo As String, ByVal DoCode As String) As String
        Return GenarateInvestigationHtml("Lab Results", Function() New InvestigationBLL().GetOpLabResults(pt_no, VisitNo, DoCode))
    End Function

    <WebMethod()>
    <ScriptMethod(UseHttpGet:=True)>
    Public Shared Function GetOPRadiologyResults(ByVal pt_no As String, ByVal VisitNo As String, ByVal DoCode As String) As String
        Return GenarateInvestigationHtml("Radiology Results", Function() New InvestigationBLL().GetOpRadiologyResults(pt_no, VisitNo, DoCode))
    End Function

    ''a heading and a table of the results, or "" when there are none
    Private Shared Function GenarateInvestigationHtml(ByVal Heading As String, ByVal GetResults As Func(Of DataTable)) As String
        Dim sbHtml As New StringBuilder
        Try
            ' The query runs inside the Try, so a failing query is logged under the heading and
            ' the method returns an empty string.
            Dim DtResults As DataTable = GetResults()
            If DtResults.Rows.Count > 0 Then
                sbHtml.AppendLine("<p Class='DisHead'>" & Heading & "</p>")
                sbHtml.AppendLine("<table width='100%' class='CommonTable TableData' style='padding: 1px;'><tbody><tr>")
                For Each Col As DataColumn In DtResults.Columns
                    ' Header cells are the column names, which the InvestigationBLL queries alias
                    ' to reader headings such as Test and Normal Range.
                    sbHtml.AppendLine("<td bgcolor='#F5F5F5'>" & Col.ColumnName & "</td>")
                Next
                sbHtml.AppendLine("</tr>")
                For Each Row As DataRow In DtResults.Rows
                    sbHtml.AppendLine("<tr>")
                    For Each Value As Object In Row.ItemArray
                        ' Each value is HTML-encoded and a null value prints as an empty cell, so
                        ' a result like <5 shows as written.
                        sbHtml.AppendLine("<td style='white-space: pre-wrap;'>" & HttpUtility.HtmlEncode(Value.ToString()) & "</td>")
                    Next
                    sbHtml.AppendLine("</tr>")
                Next
                sbHtml.AppendLine("</tbody></table>")
            End If
        Catch ex As Exception
            Dim gF As New GenFunction
            gF.AddToLogFile("Method : " & Heading & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
        Return sbHtml.ToString()
    End Function

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Runs only on the first GET; for a signed-out user, CheckSession's Redirect ends the
        ' request before the summary is built.
        If Not IsPostBack Then

            Dim GF As New GenFunction

            GF.CheckSession()

            LoadOpVisitSumm()
            ' The close icon is hidden once the document is ready.
            RunScript("$('#imgbtnclose').hide();", True)
        End If
    End Sub


End Class
