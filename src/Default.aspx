<%@ Page AutoEventWireup="false" Inherits="test._Default" %>
<html>
<body>
<form id="form1" runat="server">
URL: <asp:TextBox ID="txtURL" runat="server" /><br />
Width: <asp:TextBox ID="txtWidth" runat="server" />
Height: <asp:TextBox ID="txtHeight" runat="server" /><br />
<asp:Button ID="Button1" runat="server" Text="Snap" /><br />
<asp:Label ID="Label1" runat="server" /><br />
<asp:Label ID="Label2" runat="server" />
</form>
</body>
</html>
