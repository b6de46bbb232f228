<%@ Page AutoEventWireup="false" Inherits="admin_sitelocations_edit" %>
<%@ Register TagPrefix="telerik" Namespace="Telerik.Web.UI" Assembly="Telerik.Web.UI" %>
<!DOCTYPE html>
<html>
<head id="Head1" runat="server">
    <title>Edit Site Location</title>
    <asp:Literal ID="litHead" runat="server" />
</head>
<body>
    <form id="form1" runat="server">
    <p><asp:Label ID="Label3" runat="server" Text="Site ID:" /> <asp:Label ID="SiteID" runat="server" /></p>
    <p><asp:Label ID="Label1" runat="server" Text="Site Location:" /> <asp:TextBox ID="SiteLocation" runat="server" /></p>
    <p><asp:Label ID="Label2" runat="server" Text="In Transit Key:" /> <asp:TextBox ID="InTransitKey" runat="server" Columns="70" />
        <asp:LinkButton ID="GenerateNewKeyButton" runat="server" Text="Generate New Key" CausesValidation="false" /></p>
    <p><asp:Label ID="Label5" runat="server" Text="Poll Frequency (minutes):" />
        <telerik:RadComboBox ID="PollFrequency" runat="server">
<asp:ListItem>1</asp:ListItem>
<asp:ListItem>5</asp:ListItem>
<asp:ListItem>15</asp:ListItem>
<asp:ListItem>30</asp:ListItem>
<asp:ListItem>60</asp:ListItem>
        </telerik:RadComboBox></p>
    <p><asp:Label ID="Label4" runat="server" Text="Maintenance Start and Finish:" />
        <telerik:RadComboBox ID="MaintenanceStart" runat="server">
<asp:ListItem>00:00</asp:ListItem>
<asp:ListItem>01:00</asp:ListItem>
<asp:ListItem>02:00</asp:ListItem>
<asp:ListItem>03:00</asp:ListItem>
<asp:ListItem>04:00</asp:ListItem>
<asp:ListItem>05:00</asp:ListItem>
<asp:ListItem>06:00</asp:ListItem>
<asp:ListItem>07:00</asp:ListItem>
<asp:ListItem>08:00</asp:ListItem>
<asp:ListItem>09:00</asp:ListItem>
<asp:ListItem>10:00</asp:ListItem>
<asp:ListItem>11:00</asp:ListItem>
<asp:ListItem>12:00</asp:ListItem>
<asp:ListItem>13:00</asp:ListItem>
<asp:ListItem>14:00</asp:ListItem>
<asp:ListItem>15:00</asp:ListItem>
<asp:ListItem>16:00</asp:ListItem>
<asp:ListItem>17:00</asp:ListItem>
<asp:ListItem>18:00</asp:ListItem>
<asp:ListItem>19:00</asp:ListItem>
<asp:ListItem>20:00</asp:ListItem>
<asp:ListItem>21:00</asp:ListItem>
<asp:ListItem>22:00</asp:ListItem>
<asp:ListItem>23:00</asp:ListItem>
        </telerik:RadComboBox>
        <telerik:RadComboBox ID="MaintenanceFinish" runat="server">
<asp:ListItem>00:00</asp:ListItem>
<asp:ListItem>01:00</asp:ListItem>
<asp:ListItem>02:00</asp:ListItem>
<asp:ListItem>03:00</asp:ListItem>
<asp:ListItem>04:00</asp:ListItem>
<asp:ListItem>05:00</asp:ListItem>
<asp:ListItem>06:00</asp:ListItem>
<asp:ListItem>07:00</asp:ListItem>
<asp:ListItem>08:00</asp:ListItem>
<asp:ListItem>09:00</asp:ListItem>
<asp:ListItem>10:00</asp:ListItem>
<asp:ListItem>11:00</asp:ListItem>
<asp:ListItem>12:00</asp:ListItem>
<asp:ListItem>13:00</asp:ListItem>
<asp:ListItem>14:00</asp:ListItem>
<asp:ListItem>15:00</asp:ListItem>
<asp:ListItem>16:00</asp:ListItem>
<asp:ListItem>17:00</asp:ListItem>
<asp:ListItem>18:00</asp:ListItem>
<asp:ListItem>19:00</asp:ListItem>
<asp:ListItem>20:00</asp:ListItem>
<asp:ListItem>21:00</asp:ListItem>
<asp:ListItem>22:00</asp:ListItem>
<asp:ListItem>23:00</asp:ListItem>
        </telerik:RadComboBox></p>
    <p><asp:Label ID="Label6" runat="server" Text="Gateway URL:" /> <asp:TextBox ID="GatewayURL" runat="server" Columns="50" /></p>
    <p><asp:Label ID="Label7" runat="server" Text="Purge Session Recordings (days):" /> <asp:TextBox ID="PurgeSessionRecordings" runat="server" /></p>
    <p>Allowed IP Ranges (one a line):<br /><asp:TextBox ID="AllowedIPRanges" runat="server" TextMode="MultiLine" Rows="6" /></p>
    <asp:RequiredFieldValidator ID="RequiredFieldValidator1" runat="server" ControlToValidate="SiteLocation" ErrorMessage="Site Location is required." Display="None" />
    <asp:RequiredFieldValidator ID="RequiredFieldValidator2" runat="server" ControlToValidate="InTransitKey" ErrorMessage="In Transit Key is required." Display="None" />
    <asp:RegularExpressionValidator ID="RegularExpressionValidator49" runat="server" ControlToValidate="PurgeSessionRecordings" ValidationExpression="\d+" ErrorMessage="Purge Session Recordings must be a whole number of days." Display="None" />
    <asp:ValidationSummary ID="ValidationSummary1" runat="server" />
    <p><asp:LinkButton ID="SaveButton" runat="server" Text="Save" CssClass="stLink2" />
        <asp:LinkButton ID="CancelButton" runat="server" Text="Cancel" CssClass="stLink2" CausesValidation="false" /></p>
    </form>
</body>
</html>
