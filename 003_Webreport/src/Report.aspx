<%@ Page Language="C#" AutoEventWireup="false" Inherits="Web_report.Report" %>
<%@ Register Assembly="CrystalDecisions.CrystalReports.Engine" Namespace="CrystalDecisions.Web" TagPrefix="CR" %>

<!DOCTYPE html>
<html>
<head runat="server">
    <title>Web report</title>
</head>
<body>
    <form id="form1" runat="server">
        <div>
            <asp:Label ID="lblNoData" runat="server" />
            <CR:CrystalReportViewer ID="crViewer" runat="server" />
            <CR:CrystalReportSource ID="crSource" runat="server" />
        </div>
    </form>
</body>
</html>
