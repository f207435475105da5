<%@ Page Inherits="ASP.ns_releasebeds" AutoEventWireup="false" %>
<!DOCTYPE html>
<html>
<head>
    <title>Occupied Beds</title>
</head>
<body>
    <form id="form1" runat="server">
        <asp:Label ID="lblmessage" runat="server" />
        <asp:DropDownList ID="Drpwardrelease" runat="server" />
        <asp:Label ID="lbluserid" runat="server" />
        <asp:TextBox ID="Txtdate" runat="server" />
        <asp:Label ID="ErrDatepickerFalloutcode" runat="server" />
        <table>
            <tr>
                <th>Sl No</th>
                <th>Bed</th>
                <th>Occupied By</th>
                <th>Occupied Date</th>
                <th></th>
            </tr>
            <asp:PlaceHolder ID="PlhBeds" runat="server" />
            <tr id="trpagenumber" runat="server">
                <td colspan="5">
                    <div id="paging_placeholder" runat="server"></div>
                </td>
            </tr>
        </table>
        <asp:HiddenField ID="PageIndex" runat="server" />
        <asp:Label ID="lblcontenticu" runat="server" />
    </form>
</body>
</html>
