<%@ Page Language="vb" AutoEventWireup="false"  Inherits="NS_MEWSChart" CodeFile="MEWSChart.aspx.vb"  %>

<!DOCTYPE html>
<html>
<head runat="server"><link href="../css/Mews.css" rel="stylesheet" type="text/css" /><link href="../css/EMRStyle.css" rel="stylesheet" type="text/css" /><link href="../css/EMRPatientRecord.css" rel="stylesheet" type="text/css" /><link href="../jqueryui/css/cupertino/jquery-ui-1.10.0.custom.css" rel="stylesheet" />


    <link rel="stylesheet" href="../CSS/jquery.datetimepicker.css" type="text/css" /><title>MEWS CHART</title>
<script src="../js/lib/jquery.min.js" type="text/javascript"></script>
<script src="../js/lib/jquery-ui.min.js" type="text/javascript"></script>
<script src="../js/lib/php-date-formatter.min.js" type="text/javascript"></script>
<script src="../js/lib/jquery.mousewheel.min.js" type="text/javascript"></script>
<script src="../js/lib/jquery.datetimepicker.min.js" type="text/javascript"></script>
<script src="../js/MEWSChart.js" type="text/javascript"></script>
   
<script type="text/javascript">

    $(document).ready(function () {
            $.datetimepicker.setLocale('gb');

            var querystring = '<%=HttpUtility.JavaScriptStringEncode(Request("Pt_No"))%>' + "&IPNo=" + '<%=HttpUtility.JavaScriptStringEncode(Request("IpNo"))%>' + "&DoCode=" + '<%=HttpUtility.JavaScriptStringEncode(Request("DoCode"))%>';

            $('#txtsearchfrom').datetimepicker({
                dayOfWeekStart: 0,
                lang: 'en',
                scrollMonth: 0,
                format: 'd/m/Y h:i:s A',
                value: formatcurrentdate(querystring)
            });

            $('#txtsearchto').datetimepicker({
                dayOfWeekStart: 0,
                lang: 'en',
                scrollMonth: 0,
                format: 'd/m/Y h:i:s A',
                value: formatcurrentdate(querystring)

            });
            getCurrentdateAjax();

       

    });
</script>
</head>
<body>
    <form id="form_mewschart" runat="server">
    <asp:ScriptManager ID="ScriptManager1" runat="server">
    </asp:ScriptManager>
    <div id="div_main" runat="server">
        <div id="DivHead" class="TitleDisplay" style="text-align: left;">
            Modified Early Warning Score (MEWS) Chart
        </div>
        <asp:UpdatePanel ID="UpdatePanel2" UpdateMode="Conditional" runat="server">
            <ContentTemplate>
                <table style="margin-top:10px; margin-bottom:8px; width:98%">
                    <tr>
                        
                        <td class="TextDisplay" style="width:30%">
                            Search Between Date/Time
                            <input id="txtsearchfrom" class="txtdate" type="text" placeholder="dd/mm/yyyy hh:mm:ss AM/PM"
                                runat="server" />
                            &nbsp; And Date/Time
                            <input id="txtsearchto" class="txtdate" type="text" placeholder="dd/mm/yyyy hh:mm:ss AM/PM"
                                runat="server" />
                                                &nbsp;&nbsp;
                                            </td>
                                            <td>
                                                <asp:Button ID="btnsearch" runat="server" CssClass="NewButton" Text="Show [Alt+H] "
                                AccessKey="h" UseSubmitBehavior="false" />
                                            </td>
                                            <td>
                                                <asp:Button ID="btnprintmews" runat="server" CssClass="NewButton" Text="Print [Alt+P]"
                                AccessKey="p" Visible="true" UseSubmitBehavior="false" />
                                            </td>
                                            <td>
                                                <asp:Button ID="btnshowinfo" runat="server" CssClass="btnmewsinfo NewButton" Text="MEWS Info [Alt+E] "
                                AccessKey="e" Visible="true" UseSubmitBehavior="false"  />
                        </td>
                    </tr>
                </table>
            </ContentTemplate>
            <Triggers>
                <asp:AsyncPostBackTrigger ControlID="btnsearch" EventName="Click" />
            </Triggers>
        </asp:UpdatePanel>
            <asp:UpdatePanel ID="UpdatePanel1" UpdateMode="Conditional" runat="server">
            <ContentTemplate>
                    <div id="datatext" runat="server" class="cssNoContent">
                    </div>
                    <div id="div_mewschartscroll" runat="server">
                    </div>
                    <input type="hidden" id="hidipno" runat="server" />
                    <asp:HiddenField ID="hdnallvitalreq" runat="server" Value="" />
                    <input type="hidden" id="hdnCurrentDate" runat="server" />
                    <input type="hidden" id="hiddocode" runat="server" />
                    <input type="hidden" id="hidcol_limit" runat="server" />
                    <input type="hidden" id="hidchartstatus" runat="server" />
                    <input type="hidden" id="hidchartscorestatus" runat="server" />
                    <asp:HiddenField ID="hidheight" runat="server" />  
                    <div id="Mewsdialog" runat="server" style="display: none; overflow-y: auto; font-size: 13px;
        width: 100%;">        
    </div>
                </ContentTemplate>
            <Triggers>
                <asp:AsyncPostBackTrigger ControlID="btnsearch" EventName="Click" />
                <asp:AsyncPostBackTrigger ControlID="btnprintmews" EventName="Click" />
            </Triggers>
        </asp:UpdatePanel>
    </div>    
    </form>
</body>
</html>
