Option Strict On
Option Explicit On

Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP

    <System.Runtime.CompilerServices.CompilerGlobalScope()>
    Public Class ns_mewschart_aspx
        Inherits Global.NS_MEWSChart

        Private Shared __initialized As Boolean
        Private Shared __stringResource As Object
        Private Shared __fileDependencies As Object

        <System.Diagnostics.DebuggerNonUserCode()>
        Public Sub New()
            MyBase.New()
            Me.AppRelativeVirtualPath = "~/NS/MEWSChart.aspx"
            If Not __initialized Then
                __stringResource = Me.ReadStringResource()
                Dim dependencies(1) As String
                dependencies(0) = "~/NS/MEWSChart.aspx"
                dependencies(1) = "~/NS/MEWSChart.aspx.vb"
                __fileDependencies = Me.GetWrappedFileDependencies(dependencies)
                __initialized = True
            End If
            Me.Server.ScriptTimeout = 30000000
        End Sub

        Protected Overrides ReadOnly Property SupportAutoEvents() As Boolean
            Get
                Return False
            End Get
        End Property

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control3() As HtmlLink
            Dim link As New HtmlLink()
            link.Href = "../css/Mews.css"
            CType(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            CType(link, IAttributeAccessor).SetAttribute("type", "text/css")
            Return link
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control4() As HtmlLink
            Dim link As New HtmlLink()
            link.Href = "../css/EMRStyle.css"
            CType(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            CType(link, IAttributeAccessor).SetAttribute("type", "text/css")
            Return link
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control5() As HtmlLink
            Dim link As New HtmlLink()
            link.Href = "../css/EMRPatientRecord.css"
            CType(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            CType(link, IAttributeAccessor).SetAttribute("type", "text/css")
            Return link
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control6() As HtmlLink
            Dim link As New HtmlLink()
            link.Href = "../jqueryui/css/cupertino/jquery-ui-1.10.0.custom.css"
            CType(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            Return link
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control7() As HtmlLink
            Dim link As New HtmlLink()
            link.Href = "../CSS/jquery.datetimepicker.css"
            CType(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            CType(link, IAttributeAccessor).SetAttribute("type", "text/css")
            Return link
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control8() As HtmlTitle
            Dim title As New HtmlTitle()
            Dim parser As IParserAccessor = title
            parser.AddParsedSubObject(New LiteralControl("MEWS CHART"))
            Return title
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control2() As HtmlHead
            Dim head As New HtmlHead("head")
            Dim mewsLink As HtmlLink = __BuildControl__control3()
            Dim styleLink As HtmlLink
            Dim recordLink As HtmlLink
            Dim jqueryUiLink As HtmlLink
            Dim pickerLink As HtmlLink
            Dim title As HtmlTitle
            Dim parser As IParserAccessor = head
            parser.AddParsedSubObject(mewsLink)
            styleLink = __BuildControl__control4()
            parser.AddParsedSubObject(styleLink)
            recordLink = __BuildControl__control5()
            parser.AddParsedSubObject(recordLink)
            jqueryUiLink = __BuildControl__control6()
            parser.AddParsedSubObject(jqueryUiLink)
            pickerLink = __BuildControl__control7()
            parser.AddParsedSubObject(pickerLink)
            title = __BuildControl__control8()
            parser.AddParsedSubObject(title)
            head.SetRenderMethodDelegate(New RenderMethod(AddressOf Me.__Render__control2))
            Return head
        End Function

        Private Sub __Render__control2(ByVal __w As HtmlTextWriter, ByVal parameterContainer As Control)
            parameterContainer.Controls(0).RenderControl(__w)
            parameterContainer.Controls(1).RenderControl(__w)
            parameterContainer.Controls(2).RenderControl(__w)
            parameterContainer.Controls(3).RenderControl(__w)
            Me.WriteUTF8ResourceString(__w, 444, 7, True)
            parameterContainer.Controls(4).RenderControl(__w)
            parameterContainer.Controls(5).RenderControl(__w)
            Me.WriteUTF8ResourceString(__w, 557, 614, True)
            __w.Write(System.Web.HttpUtility.JavaScriptStringEncode(Request("Pt_No")))
            __w.Write("' + ""&IPNo="" + '")
            __w.Write(System.Web.HttpUtility.JavaScriptStringEncode(Request("IpNo")))
            __w.Write("' + ""&DoCode="" + '")
            __w.Write(System.Web.HttpUtility.JavaScriptStringEncode(Request("DoCode")))
            Me.WriteUTF8ResourceString(__w, 1376, 576, True)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlScriptManager1() As ScriptManager
            Dim manager As New ScriptManager()
            ScriptManager1 = manager
            manager.ID = "ScriptManager1"
            Return manager
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtsearchfrom() As HtmlInputText
            Dim input As New HtmlInputText()
            txtsearchfrom = input
            input.TemplateControl = Me
            input.ID = "txtsearchfrom"
            CType(input, IAttributeAccessor).SetAttribute("class", "txtdate")
            CType(input, IAttributeAccessor).SetAttribute("type", "text")
            CType(input, IAttributeAccessor).SetAttribute("placeholder", "dd/mm/yyyy hh:mm:ss AM/PM")
            Return input
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtsearchto() As HtmlInputText
            Dim input As New HtmlInputText()
            txtsearchto = input
            input.TemplateControl = Me
            input.ID = "txtsearchto"
            CType(input, IAttributeAccessor).SetAttribute("class", "txtdate")
            CType(input, IAttributeAccessor).SetAttribute("type", "text")
            CType(input, IAttributeAccessor).SetAttribute("placeholder", "dd/mm/yyyy hh:mm:ss AM/PM")
            Return input
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlbtnsearch() As Button
            Dim button As New Button()
            btnsearch = button
            button.TemplateControl = Me
            button.ApplyStyleSheetSkin(Me)
            button.ID = "btnsearch"
            button.CssClass = "NewButton"
            button.Text = "Show [Alt+H] "
            button.AccessKey = "h"
            button.UseSubmitBehavior = False
            Return button
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlbtnprintmews() As Button
            Dim button As New Button()
            btnprintmews = button
            button.TemplateControl = Me
            button.ApplyStyleSheetSkin(Me)
            button.ID = "btnprintmews"
            button.CssClass = "NewButton"
            button.Text = "Print [Alt+P]"
            button.AccessKey = "p"
            button.Visible = True
            button.UseSubmitBehavior = False
            Return button
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlbtnshowinfo() As Button
            Dim button As New Button()
            btnshowinfo = button
            button.TemplateControl = Me
            button.ApplyStyleSheetSkin(Me)
            button.ID = "btnshowinfo"
            button.CssClass = "btnmewsinfo NewButton"
            button.Text = "MEWS Info [Alt+E] "
            button.AccessKey = "e"
            button.Visible = True
            button.UseSubmitBehavior = False
            Return button
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control9(ByVal __ctrl As Control)
            Dim searchFrom As HtmlInputText
            Dim searchTo As HtmlInputText
            Dim searchButton As Button
            Dim printButton As Button
            Dim infoButton As Button
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(2392, 277, True))
            searchFrom = __BuildControltxtsearchfrom()
            parser.AddParsedSubObject(searchFrom)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(2812, 78, True))
            searchTo = __BuildControltxtsearchto()
            parser.AddParsedSubObject(searchTo)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                &nbsp;&nbsp;" & vbCrLf & "                                            </td>" & vbCrLf & "                                            <td>" & vbCrLf & "                                                "))
            searchButton = __BuildControlbtnsearch()
            parser.AddParsedSubObject(searchButton)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            </td>" & vbCrLf & "                                            <td>" & vbCrLf & "                                                "))
            printButton = __BuildControlbtnprintmews()
            parser.AddParsedSubObject(printButton)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            </td>" & vbCrLf & "                                            <td>" & vbCrLf & "                                                "))
            infoButton = __BuildControlbtnshowinfo()
            parser.AddParsedSubObject(infoButton)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(4063, 94, True))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control11() As AsyncPostBackTrigger
            Dim trigger As New AsyncPostBackTrigger()
            trigger.ControlID = "btnsearch"
            trigger.EventName = "Click"
            Return trigger
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control10(ByVal __ctrl As UpdatePanelTriggerCollection)
            Dim searchTrigger As AsyncPostBackTrigger = __BuildControl__control11()
            __ctrl.Add(searchTrigger)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlUpdatePanel2() As UpdatePanel
            Dim panel As New UpdatePanel()
            UpdatePanel2 = panel
            panel.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control9))
            panel.ID = "UpdatePanel2"
            panel.UpdateMode = UpdatePanelUpdateMode.Conditional
            __BuildControl__control10(panel.Triggers)
            Return panel
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControldatatext() As HtmlGenericControl
            Dim div As New HtmlGenericControl("div")
            datatext = div
            div.TemplateControl = Me
            div.ID = "datatext"
            CType(div, IAttributeAccessor).SetAttribute("class", "cssNoContent")
            Dim parser As IParserAccessor = div
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            Return div
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControldiv_mewschartscroll() As HtmlGenericControl
            Dim div As New HtmlGenericControl("div")
            div_mewschartscroll = div
            div.TemplateControl = Me
            div.ID = "div_mewschartscroll"
            Dim parser As IParserAccessor = div
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            Return div
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhidipno() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hidipno = hidden
            hidden.TemplateControl = Me
            hidden.ID = "hidipno"
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            Return hidden
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhdnallvitalreq() As HiddenField
            Dim field As New HiddenField()
            hdnallvitalreq = field
            field.TemplateControl = Me
            field.ID = "hdnallvitalreq"
            field.Value = ""
            Return field
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhdnCurrentDate() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hdnCurrentDate = hidden
            hidden.TemplateControl = Me
            hidden.ID = "hdnCurrentDate"
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            Return hidden
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhiddocode() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hiddocode = hidden
            hidden.TemplateControl = Me
            hidden.ID = "hiddocode"
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            Return hidden
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhidcol_limit() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hidcol_limit = hidden
            hidden.TemplateControl = Me
            hidden.ID = "hidcol_limit"
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            Return hidden
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhidchartstatus() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hidchartstatus = hidden
            hidden.TemplateControl = Me
            hidden.ID = "hidchartstatus"
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            Return hidden
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhidchartscorestatus() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hidchartscorestatus = hidden
            hidden.TemplateControl = Me
            hidden.ID = "hidchartscorestatus"
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            Return hidden
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhidheight() As HiddenField
            Dim field As New HiddenField()
            hidheight = field
            field.TemplateControl = Me
            field.ID = "hidheight"
            Return field
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlMewsdialog() As HtmlGenericControl
            Dim div As New HtmlGenericControl("div")
            Mewsdialog = div
            div.TemplateControl = Me
            div.ID = "Mewsdialog"
            CType(div, IAttributeAccessor).SetAttribute("style", "display: none; overflow-y: auto; font-size: 13px;" & vbCrLf & "        width: 100%;")
            Dim parser As IParserAccessor = div
            parser.AddParsedSubObject(New LiteralControl("        " & vbCrLf & "    "))
            Return div
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control12(ByVal __ctrl As Control)
            Dim dataText As HtmlGenericControl
            Dim heightField As HiddenField
            Dim dialog As HtmlGenericControl
            Dim chartScroll As HtmlGenericControl
            Dim ipNo As HtmlInputHidden
            Dim allVitalReq As HiddenField
            Dim currentDate As HtmlInputHidden
            Dim doCode As HtmlInputHidden
            Dim colLimit As HtmlInputHidden
            Dim chartStatus As HtmlInputHidden
            Dim chartScoreStatus As HtmlInputHidden
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            dataText = __BuildControldatatext()
            parser.AddParsedSubObject(dataText)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            chartScroll = __BuildControldiv_mewschartscroll()
            parser.AddParsedSubObject(chartScroll)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            ipNo = __BuildControlhidipno()
            parser.AddParsedSubObject(ipNo)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            allVitalReq = __BuildControlhdnallvitalreq()
            parser.AddParsedSubObject(allVitalReq)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            currentDate = __BuildControlhdnCurrentDate()
            parser.AddParsedSubObject(currentDate)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            doCode = __BuildControlhiddocode()
            parser.AddParsedSubObject(doCode)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            colLimit = __BuildControlhidcol_limit()
            parser.AddParsedSubObject(colLimit)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            chartStatus = __BuildControlhidchartstatus()
            parser.AddParsedSubObject(chartStatus)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            chartScoreStatus = __BuildControlhidchartscorestatus()
            parser.AddParsedSubObject(chartScoreStatus)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            heightField = __BuildControlhidheight()
            parser.AddParsedSubObject(heightField)
            parser.AddParsedSubObject(New LiteralControl("  " & vbCrLf & "                    "))
            dialog = __BuildControlMewsdialog()
            parser.AddParsedSubObject(dialog)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control14() As AsyncPostBackTrigger
            Dim trigger As New AsyncPostBackTrigger()
            trigger.ControlID = "btnsearch"
            trigger.EventName = "Click"
            Return trigger
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control15() As AsyncPostBackTrigger
            Dim trigger As New AsyncPostBackTrigger()
            trigger.ControlID = "btnprintmews"
            trigger.EventName = "Click"
            Return trigger
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control13(ByVal __ctrl As UpdatePanelTriggerCollection)
            Dim searchTrigger As AsyncPostBackTrigger = __BuildControl__control14()
            __ctrl.Add(searchTrigger)
            Dim printTrigger As AsyncPostBackTrigger = __BuildControl__control15()
            __ctrl.Add(printTrigger)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlUpdatePanel1() As UpdatePanel
            Dim panel As New UpdatePanel()
            UpdatePanel1 = panel
            panel.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control12))
            panel.ID = "UpdatePanel1"
            panel.UpdateMode = UpdatePanelUpdateMode.Conditional
            __BuildControl__control13(panel.Triggers)
            Return panel
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControldiv_main() As HtmlGenericControl
            Dim div As New HtmlGenericControl("div")
            div_main = div
            div.ID = "div_main"
            Dim searchPanel As UpdatePanel
            Dim chartPanel As UpdatePanel
            Dim parser As IParserAccessor = div
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        <div id=""DivHead"" class=""TitleDisplay"" style=""text-align: left;"">" & vbCrLf & "            Modified Early Warning Score (MEWS) Chart" & vbCrLf & "        </div>" & vbCrLf & "        "))
            searchPanel = __BuildControlUpdatePanel2()
            parser.AddParsedSubObject(searchPanel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            chartPanel = __BuildControlUpdatePanel1()
            parser.AddParsedSubObject(chartPanel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
            Return div
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlform_mewschart() As HtmlForm
            Dim form As New HtmlForm()
            form_mewschart = form
            form.ID = "form_mewschart"
            Dim manager As ScriptManager
            Dim mainDiv As HtmlGenericControl
            Dim parser As IParserAccessor = form
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
            manager = __BuildControlScriptManager1()
            parser.AddParsedSubObject(manager)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
            mainDiv = __BuildControldiv_main()
            parser.AddParsedSubObject(mainDiv)
            parser.AddParsedSubObject(New LiteralControl("    " & vbCrLf & "    "))
            Return form
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControlTree(ByVal __ctrl As ns_mewschart_aspx)
            Me.InitializeCulture()
            Dim head As HtmlHead
            Dim form As HtmlForm
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "<!DOCTYPE html>" & vbCrLf & "<html>" & vbCrLf))
            head = __BuildControl__control2()
            parser.AddParsedSubObject(head)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "<body>" & vbCrLf & "    "))
            form = __BuildControlform_mewschart()
            parser.AddParsedSubObject(form)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "</body>" & vbCrLf & "</html>" & vbCrLf))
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
            Return -2003458214
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Public Overrides Sub ProcessRequest(ByVal context As System.Web.HttpContext)
            MyBase.ProcessRequest(context)
        End Sub
    End Class
End Namespace
