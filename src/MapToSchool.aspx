<%@ Page AutoEventWireup="false" Inherits="MapToSchool" %>
<!DOCTYPE html>
<html>
<head><meta charset="utf-8" /><title>แผนที่</title></head>
<body>
    <form id="form1" runat="server">
        <h2><asp:Label ID="MapHeader" runat="server" /></h2>
        <p>จาก <asp:Label ID="FromGPS" runat="server" /> ไป <asp:Label ID="ToGPS" runat="server" /></p>
        <p><asp:HyperLink ID="MapLink" runat="server" Text="เส้นทางบนแผนที่" /></p>
    </form>
</body>
</html>
