<%@ Page Language="C#" AutoEventWireup="false" Inherits="Web_report._Default" %>

<!DOCTYPE html>
<html>
<head runat="server">
    <title>Web report</title>
</head>
<body>
    <form id="form1" runat="server">
        <div>
            <asp:Label ID="lblInvalidDatabase" runat="server" ForeColor="Red" />
            <asp:Login ID="loginPassword" runat="server" DestinationPageUrl="~/UserEvents.aspx" DisplayRememberMe="False" TitleText="Web report" />
        </div>
    </form>
</body>
</html>
