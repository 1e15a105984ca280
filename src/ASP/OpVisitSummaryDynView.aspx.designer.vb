Imports System.Runtime.CompilerServices
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.HtmlControls

Namespace ASP

    <CompilerGlobalScope()>
    Public Class emr_opvisitsummarydynview_aspx
        Inherits Global.EMR_OpVisitSummaryDynView

        Private Shared __initialized As Boolean
        Private Shared __stringResource As Object
        Private Shared __fileDependencies As Object

        <DebuggerNonUserCode()>
        Public Sub New()
            Me.AppRelativeVirtualPath = "~/EMR/OpVisitSummaryDynView.aspx"
            If Not __initialized Then
                __stringResource = Me.ReadStringResource()
                Dim dependencies(1) As String
                dependencies(0) = "~/EMR/OpVisitSummaryDynView.aspx"
                dependencies(1) = "~/EMR/OpVisitSummaryDynView.aspx.vb"
                __fileDependencies = GetWrappedFileDependencies(dependencies)
                __initialized = True
            End If
            Server.ScriptTimeout = 30000000
        End Sub

        Protected Overrides ReadOnly Property SupportAutoEvents() As Boolean
            Get
                Return False
            End Get
        End Property

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control2() As HtmlTitle
            Dim ctrl As HtmlTitle = New HtmlTitle()
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control3() As HtmlLink
            Dim ctrl As HtmlLink = New HtmlLink()
            ctrl.Href = "../CSS/StyleReport.css"
            CType(ctrl, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text/css")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control4() As HtmlLink
            Dim ctrl As HtmlLink = New HtmlLink()
            ctrl.Href = "../CSS/EMRPatientRecord.css"
            CType(ctrl, IAttributeAccessor).SetAttribute("rel", "Stylesheet")
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text/css")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control5() As HtmlLink
            Dim ctrl As HtmlLink = New HtmlLink()
            ctrl.Href = "../css/EMRStyle.css"
            CType(ctrl, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text/css")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control6() As HtmlLink
            Dim ctrl As HtmlLink = New HtmlLink()
            ctrl.Href = "../CSS/jquery.datetimepicker.css"
            CType(ctrl, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text/css")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlHead1() As HtmlHead
            Dim ctrl As HtmlHead = New HtmlHead("head")
            Head1 = ctrl
            ctrl.ID = "Head1"
            Dim title As HtmlTitle = __BuildControl__control2()
            Dim link1, link2, link3, link4 As HtmlLink
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(title)
            link1 = __BuildControl__control3()
            parser.AddParsedSubObject(link1)
            link2 = __BuildControl__control4()
            parser.AddParsedSubObject(link2)
            link3 = __BuildControl__control5()
            parser.AddParsedSubObject(link3)
            link4 = __BuildControl__control6()
            parser.AddParsedSubObject(link4)
            ctrl.SetRenderMethodDelegate(New RenderMethod(AddressOf __RenderHead1))
            Return ctrl
        End Function

        Private Sub __RenderHead1(ByVal __w As HtmlTextWriter, ByVal parameterContainer As Control)
            parameterContainer.Controls(0).RenderControl(__w)
            parameterContainer.Controls(1).RenderControl(__w)
            parameterContainer.Controls(2).RenderControl(__w)
            __w.Write(vbCrLf & "    <script type=""text/javascript"" src=""../jqueryui/js/jquery-1.9.0.js""></script>" & vbCrLf & "    ")
            parameterContainer.Controls(3).RenderControl(__w)
            __w.Write(vbCrLf & "    <script type=""text/javascript"" src=""../jqueryui/js/date.js""></script>" & vbCrLf & "    <script src=""../jqueryui/js/jquery.datetimepicker.js"" type=""text/javascript""></script>" & vbCrLf & "    ")
            parameterContainer.Controls(4).RenderControl(__w)
            Me.WriteUTF8ResourceString(__w, 0, 259, True)
            __w.Write(HttpUtility.JavaScriptStringEncode(Request("OPIP")))
            Me.WriteUTF8ResourceString(__w, 259, 549, True)
            __w.Write(HttpUtility.JavaScriptStringEncode(Request("pt_no")))
            __w.Write("' + ""&VisitNo="" + '")
            __w.Write(HttpUtility.JavaScriptStringEncode(Request("VisitNo")))
            __w.Write("' + ""&DoCode="" + '")
            __w.Write(HttpUtility.JavaScriptStringEncode(Request("DoCode")))
            Me.WriteUTF8ResourceString(__w, 808, 516, True)
            __w.Write(HttpUtility.JavaScriptStringEncode(Request("pt_no")))
            __w.Write("' + ""&VisitNo="" + '")
            __w.Write(HttpUtility.JavaScriptStringEncode(Request("VisitNo")))
            __w.Write("' + ""&DoCode="" + '")
            __w.Write(HttpUtility.JavaScriptStringEncode(Request("DoCode")))
            Me.WriteUTF8ResourceString(__w, 1324, 633, True)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnOsnSlno() As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            hdnOsnSlno = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdnOsnSlno"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdndivHeight() As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            hdndivHeight = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdndivHeight"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlimgPrint() As HtmlImage
            Dim ctrl As HtmlImage = New HtmlImage()
            imgPrint = ctrl
            ctrl.Src = "../Img/Icon_Print.jpg"
            ctrl.Alt = "Print"
            CType(ctrl, IAttributeAccessor).SetAttribute("title", "Print Report")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "border: none;")
            ctrl.ID = "imgPrint"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlimgbtnclose() As HtmlImage
            Dim ctrl As HtmlImage = New HtmlImage()
            imgbtnclose = ctrl
            ctrl.ID = "imgbtnclose"
            ctrl.Alt = "Close"
            CType(ctrl, IAttributeAccessor).SetAttribute("title", "Close")
            ctrl.Src = "../img/Icon_Close.jpg"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "border: none;")
            CType(ctrl, IAttributeAccessor).SetAttribute("onclick", "")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControldivTools1() As HtmlGenericControl
            Dim ctrl As HtmlGenericControl = New HtmlGenericControl("div")
            divTools1 = ctrl
            ctrl.ID = "divTools1"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "tblReportTools")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "vertical-align: middle; margin-right: 121px;")
            Dim printImage, closeImage As HtmlImage
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        <a href=""javascript:window.print();"">" & vbCrLf & "            "))
            printImage = __BuildControlimgPrint()
            parser.AddParsedSubObject(printImage)
            parser.AddParsedSubObject(New LiteralControl("</a> <a href=""javascript:$('#imgbtnclose').click();"">" & vbCrLf & "                    "))
            closeImage = __BuildControlimgbtnclose()
            parser.AddParsedSubObject(closeImage)
            parser.AddParsedSubObject(New LiteralControl("</a>" & vbCrLf & "    "))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlDivVisitSumm() As HtmlGenericControl
            Dim ctrl As HtmlGenericControl = New HtmlGenericControl("div")
            DivVisitSumm = ctrl
            ctrl.ID = "DivVisitSumm"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 100%; padding: 0px; float: right;")
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlDivApproved() As HtmlGenericControl
            Dim ctrl As HtmlGenericControl = New HtmlGenericControl("div")
            DivApproved = ctrl
            ctrl.ID = "DivApproved"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 100%; padding: 0px; float: left;")
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlfrmDisSummary() As HtmlForm
            Dim ctrl As HtmlForm = New HtmlForm()
            frmDisSummary = ctrl
            ctrl.ID = "frmDisSummary"
            Dim hidden1, hidden2 As HtmlInputHidden
            Dim tools, visitSummary, approved As HtmlGenericControl
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
            hidden1 = __BuildControlhdnOsnSlno()
            parser.AddParsedSubObject(hidden1)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
            hidden2 = __BuildControlhdndivHeight()
            parser.AddParsedSubObject(hidden2)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
            tools = __BuildControldivTools1()
            parser.AddParsedSubObject(tools)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "    "))
            visitSummary = __BuildControlDivVisitSumm()
            parser.AddParsedSubObject(visitSummary)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    <div class=""DashContent"" style=""margin-bottom: 0px; overflow: visible;"">" & vbCrLf & "        <div id=""divOpLabResults"">" & vbCrLf & "        </div>" & vbCrLf & "        <div id=""divOPRadiologyResults"">" & vbCrLf & "        </div>" & vbCrLf & "    </div>" & vbCrLf & "    "))
            approved = __BuildControlDivApproved()
            parser.AddParsedSubObject(approved)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControlTree(ByVal __ctrl As emr_opvisitsummarydynview_aspx)
            InitializeCulture()
            Dim head As HtmlHead
            Dim form As HtmlForm
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "<!DOCTYPE html PUBLIC ""-//W3C//DTD XHTML 1.0 Transitional//EN"" ""http://www.w3.org/TR/xhtml1/DTD/xhtml1-transitional.dtd"">" & vbCrLf & vbCrLf & "<html xmlns=""http://www.w3.org/1999/xhtml"">" & vbCrLf))
            head = __BuildControlHead1()
            parser.AddParsedSubObject(head)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "<body>" & vbCrLf & "    "))
            form = __BuildControlfrmDisSummary()
            parser.AddParsedSubObject(form)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "</body>" & vbCrLf & "</html>" & vbCrLf))
        End Sub

        <DebuggerNonUserCode()>
        Protected Overrides Sub FrameworkInitialize()
            MyBase.FrameworkInitialize()
            Me.SetStringResourcePointer(__stringResource, 0)
            __BuildControlTree(Me)
            AddWrappedFileDependencies(__fileDependencies)
            Request.ValidateInput()
        End Sub

        <DebuggerNonUserCode()>
        Public Overrides Function GetTypeHashCode() As Integer
            Return -1545688708
        End Function

        <DebuggerNonUserCode()>
        Public Overrides Sub ProcessRequest(ByVal context As HttpContext)
            MyBase.ProcessRequest(context)
        End Sub

    End Class

End Namespace
