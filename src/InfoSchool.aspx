<%@ Page AutoEventWireup="false" Inherits="InfoSchool" %>
<!DOCTYPE html>
<html>
<head><meta charset="utf-8" /><title>ข้อมูลโรงเรียน</title></head>
<body>
    <form id="form1" runat="server">
        <h1><asp:Label ID="Label3" runat="server" Text="ข้อมูลพื้นฐานโรงเรียน" /></h1>
        <h2><asp:Label ID="Label1" runat="server" Text="สารสนเทศ" /> <asp:Label ID="VSchoolName" runat="server" /></h2>
        <table>
            <tr>
                <td style="vertical-align:top">
                    <asp:Label ID="Label2" runat="server" Text="โรงเรียน" />
                    <asp:TreeView ID="TreeView1" runat="server" />
                </td>
                <td style="vertical-align:top">
                    <asp:Label ID="LogoPict" runat="server" />
                    <asp:Label ID="SchoolPict" runat="server" />
                    <asp:Label ID="DirectPict" runat="server" />
                    <table>
                        <tr><td><asp:Label ID="Label4" runat="server" Text="ที่อยู่" /></td><td><asp:Label ID="lblAddress" runat="server" /></td></tr>
                        <tr><td>ผู้บริหาร</td><td><asp:Label ID="lblDirect" runat="server" /></td></tr>
                        <tr><td><asp:Label ID="ddpos1" runat="server" /></td><td><asp:Label ID="director1" runat="server" /></td></tr>
                        <tr><td><asp:Label ID="ddpos2" runat="server" /></td><td><asp:Label ID="director2" runat="server" /></td></tr>
                        <tr><td><asp:Label ID="ddpos3" runat="server" /></td><td><asp:Label ID="director3" runat="server" /></td></tr>
                        <tr><td><asp:Label ID="ddpos4" runat="server" /></td><td><asp:Label ID="director4" runat="server" /></td></tr>
                        <tr><td><asp:Label ID="Label16" runat="server" Text="วันก่อตั้ง" /></td><td><asp:Label ID="SchoolDate" runat="server" /></td></tr>
                        <tr><td><asp:Label ID="Label15" runat="server" Text="พื้นที่" /></td><td><asp:HyperLink ID="SchoolArea" runat="server" /></td></tr>
                        <tr><td><asp:Label ID="Label12" runat="server" Text="โทรศัพท์" /></td><td><asp:HyperLink ID="schooltel" runat="server" /></td></tr>
                        <tr><td><asp:Label ID="Label13" runat="server" Text="โทรสาร" /></td><td><asp:Label ID="schoolfax" runat="server" /></td></tr>
                        <tr><td><asp:Label ID="Label5" runat="server" Text="เว็บไซต์" /></td><td><asp:HyperLink ID="SchoolWeb" runat="server" /></td></tr>
                        <tr><td><asp:Label ID="Label6" runat="server" Text="อีเมล" /></td><td><asp:Label ID="SchoolEMail" runat="server" /></td></tr>
                        <tr><td><asp:Label ID="Label9" runat="server" Text="ละติจูด" /></td><td><asp:Label ID="GPS_N" runat="server" /></td></tr>
                        <tr><td><asp:Label ID="Label10" runat="server" Text="ลองจิจูด" /></td><td><asp:Label ID="GPS_E" runat="server" /></td></tr>
                    </table>
                    <p>
                        <asp:Button ID="Button1" runat="server" Text="แผนที่จาก สพฐ." />
                        <asp:Button ID="Button2" runat="server" Text="แผนที่จากศูนย์กลางจังหวัด" />
                        (<asp:Label ID="PROV_N" runat="server" />, <asp:Label ID="PROV_E" runat="server" />)
                    </p>
                    <h3><asp:Label ID="Label7" runat="server" Text="บุคลากรครู" /></h3>
                    <asp:GridView ID="GridView1" runat="server" DataSourceID="SqlDataSource1" AutoGenerateColumns="False">
                        <Columns>
                            <asp:BoundField DataField="sDescription" HeaderText="รายการ" />
                            <asp:BoundField DataField="NumbM" HeaderText="ชาย" />
                            <asp:BoundField DataField="NumbF" HeaderText="หญิง" />
                            <asp:BoundField DataField="NumbS" HeaderText="รวม" />
                        </Columns>
                    </asp:GridView>
                    <h3><asp:Label ID="Label8" runat="server" Text="นักเรียน" /></h3>
                    <asp:GridView ID="GridView2" runat="server" DataSourceID="SqlDataSource2" AutoGenerateColumns="False">
                        <Columns>
                            <asp:BoundField DataField="sDescription" HeaderText="ชั้น" />
                            <asp:BoundField DataField="NM10" HeaderText="ห้อง" />
                            <asp:BoundField DataField="NumbM" HeaderText="ชาย" />
                            <asp:BoundField DataField="NumbF" HeaderText="หญิง" />
                            <asp:BoundField DataField="NumbS" HeaderText="รวม" />
                        </Columns>
                    </asp:GridView>
                    <h3><asp:Label ID="Label11" runat="server" Text="ผลการเรียนเฉลี่ยกลุ่มสาระ ม.ต้น" /></h3>
                    <asp:GridView ID="GridView3" runat="server" DataSourceID="SqlDataSource3" AutoGenerateColumns="False">
                        <Columns>
                            <asp:BoundField DataField="sCode" HeaderText="ชั้น" />
                            <asp:BoundField DataField="DC1" HeaderText="ไทย" />
                            <asp:BoundField DataField="DC2" HeaderText="คณิต" />
                            <asp:BoundField DataField="DC3" HeaderText="วิทย์" />
                            <asp:BoundField DataField="DC4" HeaderText="สังคม" />
                            <asp:BoundField DataField="DC5" HeaderText="พละ" />
                            <asp:BoundField DataField="DC6" HeaderText="ศิลป" />
                            <asp:BoundField DataField="DC7" HeaderText="การงาน" />
                            <asp:BoundField DataField="DC8" HeaderText="ภาษา" />
                            <asp:BoundField DataField="DCC" HeaderText="เฉลี่ย" />
                        </Columns>
                    </asp:GridView>
                    <h3><asp:Label ID="Label14" runat="server" Text="ผลการเรียนเฉลี่ยกลุ่มสาระ ม.ปลาย" /></h3>
                    <asp:GridView ID="GridView4" runat="server" DataSourceID="SqlDataSource4" AutoGenerateColumns="False">
                        <Columns>
                            <asp:BoundField DataField="sCode" HeaderText="ชั้น" />
                            <asp:BoundField DataField="DC1" HeaderText="ไทย" />
                            <asp:BoundField DataField="DC2" HeaderText="คณิต" />
                            <asp:BoundField DataField="DC3" HeaderText="วิทย์" />
                            <asp:BoundField DataField="DC4" HeaderText="สังคม" />
                            <asp:BoundField DataField="DC5" HeaderText="พละ" />
                            <asp:BoundField DataField="DC6" HeaderText="ศิลป" />
                            <asp:BoundField DataField="DC7" HeaderText="การงาน" />
                            <asp:BoundField DataField="DC8" HeaderText="ภาษา" />
                            <asp:BoundField DataField="DCC" HeaderText="เฉลี่ย" />
                        </Columns>
                    </asp:GridView>
                </td>
            </tr>
        </table>
        <asp:SqlDataSource ID="SqlDataSource1" runat="server" />
        <asp:SqlDataSource ID="SqlDataSource2" runat="server" />
        <asp:SqlDataSource ID="SqlDataSource3" runat="server" />
        <asp:SqlDataSource ID="SqlDataSource4" runat="server" />
        <asp:Label ID="VSchoolCode" runat="server" Visible="False" />
        <asp:Label ID="lblProvider" runat="server" Visible="False" EnableViewState="False" />
    </form>
</body>
</html>
