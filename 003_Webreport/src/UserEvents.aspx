<%@ Page Language="C#" AutoEventWireup="false" Inherits="Web_report.frmUserEvents" %>

<!DOCTYPE html>
<html>
<head runat="server">
    <title>Web report</title>
</head>
<body>
    <form id="form1" runat="server">
        <asp:ScriptManager ID="ScriptManager1" runat="server" />
        <div>
            <asp:Image ID="imgLang" runat="server" />
            <asp:DropDownList ID="ddlLanguage" runat="server" AutoPostBack="True">
                <asp:ListItem Value="1">English</asp:ListItem>
                <asp:ListItem Value="2">Italiano</asp:ListItem>
                <asp:ListItem Value="3">Español</asp:ListItem>
                <asp:ListItem Value="4">Nederlands</asp:ListItem>
                <asp:ListItem Value="5">Français</asp:ListItem>
                <asp:ListItem Value="6">Deutsch</asp:ListItem>
                <asp:ListItem Value="7">Македонски</asp:ListItem>
                <asp:ListItem Value="8">Čeština</asp:ListItem>
                <asp:ListItem Value="9">Polski</asp:ListItem>
                <asp:ListItem Value="10">Português</asp:ListItem>
                <asp:ListItem Value="11">Shqip</asp:ListItem>
            </asp:DropDownList>
        </div>
        <h3><asp:Label ID="lblBasicFilter" runat="server" /></h3>
        <asp:UpdatePanel ID="pnlTimeSQLAjax" runat="server">
            <ContentTemplate>
                <asp:Panel ID="pnlTimeSQL" runat="server">
                    <asp:Label ID="lblFrom" runat="server" />
                    <asp:TextBox ID="txtCalendarFrom" runat="server" />
                    <ajaxToolkit:CalendarExtender ID="txtCalendarFrom_CalendarExtender" runat="server" TargetControlID="txtCalendarFrom" />
                    <asp:Label ID="lblTo" runat="server" />
                    <asp:TextBox ID="txtCalendarTo" runat="server" />
                    <ajaxToolkit:CalendarExtender ID="txtCalendarTo_CalendarExtender" runat="server" TargetControlID="txtCalendarTo" />
                    <br />
                    <asp:Label ID="lblSelectHour" runat="server" />
                    <asp:TextBox ID="txtFromHour" runat="server" Text="00:00" />
                    <ajaxToolkit:MaskedEditExtender ID="txtFromHour_MaskedEditExtender" runat="server" TargetControlID="txtFromHour" Mask="99:99" MaskType="Time" />
                    <asp:TextBox ID="txtToHour" runat="server" Text="23:59" />
                    <ajaxToolkit:MaskedEditExtender ID="txtToHour_MaskedEditExtender" runat="server" TargetControlID="txtToHour" Mask="99:99" MaskType="Time" />
                    <asp:CheckBox ID="checkRepeatDaily" runat="server" />
                </asp:Panel>
            </ContentTemplate>
        </asp:UpdatePanel>
        <asp:UpdatePanel ID="pnlAccessBasic" runat="server">
            <ContentTemplate>
                <ajaxToolkit:TabContainer ID="tabBasic" runat="server" ActiveTabIndex="0">
                    <ajaxToolkit:TabPanel ID="tabUser" runat="server">
                        <ContentTemplate>
                            <asp:DropDownList ID="listUsers" runat="server" />
                            <asp:CheckBox ID="chkAllUsers" runat="server" />
                            <asp:CheckBox ID="chkUnknownID" runat="server" />
                        </ContentTemplate>
                    </ajaxToolkit:TabPanel>
                    <ajaxToolkit:TabPanel ID="tabDepartment" runat="server">
                        <ContentTemplate>
                            <asp:DropDownList ID="listDepartment" runat="server" />
                        </ContentTemplate>
                    </ajaxToolkit:TabPanel>
                </ajaxToolkit:TabContainer>
            </ContentTemplate>
        </asp:UpdatePanel>
        <h3><asp:Label ID="lblAccessReports" runat="server" /></h3>
        <asp:CheckBox ID="chkUseAccFilter" runat="server" />
        <asp:UpdatePanel ID="pnlAccessAdvanced" runat="server">
            <ContentTemplate>
                <ajaxToolkit:TabContainer ID="TabContainer1" runat="server" ActiveTabIndex="0">
                    <ajaxToolkit:TabPanel ID="tabReader" runat="server">
                        <ContentTemplate>
                            <asp:DropDownList ID="ddlReaders" runat="server" />
                        </ContentTemplate>
                    </ajaxToolkit:TabPanel>
                    <ajaxToolkit:TabPanel ID="tabDoot" runat="server">
                        <ContentTemplate>
                            <asp:DropDownList ID="ddlDoors" runat="server" />
                        </ContentTemplate>
                    </ajaxToolkit:TabPanel>
                    <ajaxToolkit:TabPanel ID="tabArea" runat="server">
                        <ContentTemplate>
                            <asp:DropDownList ID="ddlAreas" runat="server" />
                        </ContentTemplate>
                    </ajaxToolkit:TabPanel>
                </ajaxToolkit:TabContainer>
            </ContentTemplate>
        </asp:UpdatePanel>
        <p><asp:LinkButton ID="lbAccessBasicFilter" runat="server" /></p>
        <h3><asp:Label ID="lblTAReports" runat="server" /></h3>
        <asp:CheckBox ID="chkTAFilter" runat="server" />
        <asp:UpdatePanel ID="UpdatePanel1" runat="server">
            <ContentTemplate>
                <ajaxToolkit:TabContainer ID="tcTAFilter" runat="server" ActiveTabIndex="0">
                    <ajaxToolkit:TabPanel ID="TabPanel4" runat="server">
                        <ContentTemplate>
                            <asp:CheckBoxList ID="cblPeriods" runat="server" RepeatColumns="3" />
                        </ContentTemplate>
                    </ajaxToolkit:TabPanel>
                    <ajaxToolkit:TabPanel ID="TabPanel5" runat="server">
                        <ContentTemplate>
                            <asp:CheckBoxList ID="cblTADays" runat="server" RepeatColumns="3" />
                        </ContentTemplate>
                    </ajaxToolkit:TabPanel>
                    <ajaxToolkit:TabPanel ID="TabPanel6" runat="server">
                        <ContentTemplate>
                            <asp:CheckBoxList ID="cblTAEvents" runat="server" RepeatColumns="3" />
                        </ContentTemplate>
                    </ajaxToolkit:TabPanel>
                </ajaxToolkit:TabContainer>
            </ContentTemplate>
        </asp:UpdatePanel>
        <p>
            <asp:LinkButton ID="lbTADetail" runat="server" /> |
            <asp:LinkButton ID="lbTAShort" runat="server" /> |
            <asp:LinkButton ID="lbTAEvents" runat="server" /> |
            <asp:LinkButton ID="lbTAMonthly" runat="server" /> |
            <asp:LinkButton ID="lbFirstLast" runat="server" /> |
            <asp:LinkButton ID="lbTAEventsManual" runat="server" /> |
            <asp:LinkButton ID="lbMaster" runat="server" /> |
            <asp:LinkButton ID="lblInOut" runat="server" /> |
            <asp:LinkButton ID="lblSummary" runat="server" /> |
            <asp:LinkButton ID="lblAttendance" runat="server" /> |
            <asp:LinkButton ID="lblAbsences2" runat="server" /> |
            <asp:LinkButton ID="lblMaster2" runat="server" />
        </p>
    </form>
</body>
</html>
