<%@ Page Language="VB" AutoEventWireup="false" CodeFile="OpVisitSummaryDynView.aspx.vb"
    Inherits="EMR_OpVisitSummaryDynView" %>

<!DOCTYPE html PUBLIC "-//W3C//DTD XHTML 1.0 Transitional//EN" "http://www.w3.org/TR/xhtml1/DTD/xhtml1-transitional.dtd">

<html xmlns="http://www.w3.org/1999/xhtml">
<head id="Head1" runat="server">
    <title></title>
    <link href="../CSS/StyleReport.css" rel="stylesheet" type="text/css" />
    <link href="../CSS/EMRPatientRecord.css" rel="Stylesheet" type="text/css" />
    <script type="text/javascript" src="../jqueryui/js/jquery-1.9.0.js"></script>
    <link rel="stylesheet" href="../css/EMRStyle.css" type="text/css" />
    <script type="text/javascript" src="../jqueryui/js/date.js"></script>
    <script src="../jqueryui/js/jquery.datetimepicker.js" type="text/javascript"></script>
    <link href="../CSS/jquery.datetimepicker.css" rel="stylesheet" type="text/css" />
    <script type="text/javascript">
        $(document).ready(function () {
            var strpool = '';
            $.ajax({
                type: "GET",
                url: "OpVisitSummaryDynView.aspx/GetOPVisitSummary",
                data: "OPIP=" + '<%=HttpUtility.JavaScriptStringEncode(Request("OPIP"))%>',
                contentType: "application/json; charset=utf-8",
                dataType: "json",
                success: function (response, status) {
                    strpool = response.d;
                    $("[id*=DivVisitSumm]").html(strpool);
                    $('#divOpLabResults').empty();
                    $('#divOPRadiologyResults').empty();

                    $.ajax({
                        type: "GET",
                        url: "OpVisitSummaryDynView.aspx/GetOPLabResults",
                        data: "pt_no=" + '<%=HttpUtility.JavaScriptStringEncode(Request("pt_no"))%>' + "&VisitNo=" + '<%=HttpUtility.JavaScriptStringEncode(Request("VisitNo"))%>' + "&DoCode=" + '<%=HttpUtility.JavaScriptStringEncode(Request("DoCode"))%>',
                        contentType: "application/json; charset=utf-8",
                        dataType: "json",
                        success: function (response, status) {
                            strpool = response.d;
                            $("#divOpLabResults").html(strpool);
                            $.ajax({
                                type: "GET",
                                url: "OpVisitSummaryDynView.aspx/GetOPRadiologyResults",
                                data: "pt_no=" + '<%=HttpUtility.JavaScriptStringEncode(Request("pt_no"))%>' + "&VisitNo=" + '<%=HttpUtility.JavaScriptStringEncode(Request("VisitNo"))%>' + "&DoCode=" + '<%=HttpUtility.JavaScriptStringEncode(Request("DoCode"))%>',
                                contentType: "application/json; charset=utf-8",
                                dataType: "json",
                                success: function (response, status) {
                                    strpool = response.d;
                                    $("#divOPRadiologyResults").html(strpool);
                                }
                            });
                        }
                    })

                },

                failure: function (response) {
                    alert("Error in service:");
                }

            });
        });
    </script>
</head>
<body>
    <form id="frmDisSummary" runat="server">
    <input type="hidden" id="hdnOsnSlno" runat="server" />
    <input type="hidden" id="hdndivHeight" runat="server" />
    <div id="divTools1" runat="server" class="tblReportTools" style="vertical-align: middle; margin-right: 121px;">
        <a href="javascript:window.print();">
            <img src="../Img/Icon_Print.jpg" alt="Print" title="Print Report"
                style="border: none;" id="imgPrint" runat="server" /></a> <a href="javascript:$('#imgbtnclose').click();">
                    <img id="imgbtnclose" alt="Close" title="Close" src="../img/Icon_Close.jpg" style="border: none;"
                onclick="" runat="server" /></a>
    </div>

    <div id="DivVisitSumm" runat="server" style="width: 100%; padding: 0px; float: right;">
    </div>
    <div class="DashContent" style="margin-bottom: 0px; overflow: visible;">
        <div id="divOpLabResults">
        </div>
        <div id="divOPRadiologyResults">
        </div>
    </div>
    <div id="DivApproved" runat="server" style="width: 100%; padding: 0px; float: left;">
    </div>
    </form>
</body>
</html>
