<%@ Page AutoEventWireup="false" Inherits="Default2" %>
<!DOCTYPE html>
<html>
<head><meta charset="utf-8" /><title>การตั้งค่าแผนภูมิ</title></head>
<body>
    <form id="form1" runat="server">
        <h1><asp:Label ID="Label4" runat="server" Text="การเชื่อมต่อฐานข้อมูลและคำสั่งแผนภูมิ" /></h1>
        <p>ฐานข้อมูล: <asp:Label ID="Label1" runat="server" /></p>
        <p>แผนภูมิครู: <asp:Label ID="Label2" runat="server" /></p>
        <p>แผนภูมินักเรียน: <asp:Label ID="Label3" runat="server" /></p>
        <asp:TreeView ID="TreeView1" runat="server" />
    </form>
</body>
</html>
