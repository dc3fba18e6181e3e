<%@ Page Inherits="Example.SitePage" %>
<html>
<head runat="server"><title>cydaLor example</title></head>
<body>
<form id="form1" runat="server">
<asp:TextBox ID="txtName" runat="server" Text="old one" />
<asp:GridView ID="gvDoors" runat="server" />
<pre><asp:Literal ID="litValues" runat="server" /></pre>
</form>
</body>
</html>
