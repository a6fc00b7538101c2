<%@ Page AutoEventWireup="false" Inherits="ListGPA" %>
<!DOCTYPE html>
<html>
<head><meta charset="utf-8" /><title>รายชื่อนักเรียน</title></head>
<body>
    <form id="form1" runat="server">
        <h2><asp:Label ID="HeaderTxt" runat="server" /></h2>
        <p><asp:Label ID="Label1" runat="server" Text="จำนวนนักเรียน" /> <asp:Label ID="MessageLabel" runat="server" /></p>
        <asp:GridView ID="TeacView" runat="server" AutoGenerateColumns="False">
            <Columns>
                <asp:TemplateField HeaderText="ที่"><ItemTemplate><%# Container.DataItemIndex + 1 %></ItemTemplate></asp:TemplateField>
                <asp:BoundField DataField="cData1" HeaderText="รหัส" />
                <asp:BoundField DataField="cData2" HeaderText="ชื่อ" />
                <asp:BoundField DataField="cData3" HeaderText="นามสกุล" />
                <asp:BoundField DataField="cData4" HeaderText="เลขประจำตัวประชาชน" />
                <asp:BoundField DataField="cData5" HeaderText="โรงเรียน" />
                <asp:BoundField DataField="cData6" HeaderText="จังหวัด" />
                <asp:BoundField DataField="cData7" HeaderText="ชั้น/ห้อง" />
                <asp:BoundField DataField="cData8" HeaderText="ข้อมูล" />
            </Columns>
        </asp:GridView>
        <asp:SqlDataSource ID="SqlDataSource1" runat="server" />
    </form>
</body>
</html>
