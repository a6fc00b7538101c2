<%@ Page AutoEventWireup="false" Inherits="ListSubject" %>
<!DOCTYPE html>
<html>
<head><meta charset="utf-8" /><title>ผลการเรียนรายวิชา</title></head>
<body>
    <form id="form1" runat="server">
        <h1><asp:Label ID="Label3" runat="server" Text="ผลการเรียนรายวิชา" /></h1>
        <h2><asp:Label ID="VSchoolName" runat="server" /></h2>
        <table>
            <tr>
                <td style="vertical-align:top">
                    <asp:Label ID="Label1" runat="server" Text="ระดับชั้น" />
                    <asp:RadioButtonList ID="BtnSelectMO" runat="server" AutoPostBack="True">
                        <asp:ListItem Value="1" Text="ม.1" />
                        <asp:ListItem Value="2" Text="ม.2" />
                        <asp:ListItem Value="3" Text="ม.3" />
                        <asp:ListItem Value="4" Text="ม.4" />
                        <asp:ListItem Value="5" Text="ม.5" />
                        <asp:ListItem Value="6" Text="ม.6" Selected="True" />
                    </asp:RadioButtonList>
                    <asp:Label ID="Label2" runat="server" Text="โรงเรียน" />
                    <asp:TreeView ID="TreeView1" runat="server" />
                </td>
                <td style="vertical-align:top">
                    <asp:GridView ID="GridView1" runat="server" DataSourceID="SqlDataSource1" AutoGenerateColumns="False">
                        <Columns>
                            <asp:HyperLinkField Text="แผนภูมิ" DataNavigateUrlFields="SCH_ID,xMO,Code,Titles,Credits,tCounter"
                                DataNavigateUrlFormatString="listonesubj.aspx?data={0},{1},{2},{3},{4},{5}" />
                            <asp:BoundField DataField="Code" HeaderText="รหัสวิชา" />
                            <asp:BoundField DataField="Titles" HeaderText="ชื่อวิชา" />
                            <asp:BoundField DataField="Types" HeaderText="ประเภท" />
                            <asp:BoundField DataField="Credits" HeaderText="หน่วยกิต" />
                            <asp:BoundField DataField="Grade0" HeaderText="0" />
                            <asp:BoundField DataField="Grade1" HeaderText="1" />
                            <asp:BoundField DataField="Grade15" HeaderText="1.5" />
                            <asp:BoundField DataField="Grade2" HeaderText="2" />
                            <asp:BoundField DataField="Grade25" HeaderText="2.5" />
                            <asp:BoundField DataField="Grade3" HeaderText="3" />
                            <asp:BoundField DataField="Grade35" HeaderText="3.5" />
                            <asp:BoundField DataField="Grade4" HeaderText="4" />
                            <asp:BoundField DataField="Grade5" HeaderText="ร" />
                            <asp:BoundField DataField="Grade6" HeaderText="ผ" />
                            <asp:BoundField DataField="Grade7" HeaderText="มผ" />
                            <asp:BoundField DataField="Grade8" HeaderText="มส" />
                            <asp:BoundField DataField="Grade9" HeaderText="อื่น" />
                            <asp:BoundField DataField="GradeX" HeaderText="X" />
                            <asp:BoundField DataField="GradeT" HeaderText="รวม" />
                        </Columns>
                    </asp:GridView>
                </td>
            </tr>
        </table>
        <asp:SqlDataSource ID="SqlDataSource1" runat="server" />
        <asp:Label ID="VSchoolCode" runat="server" Visible="False" />
        <asp:Label ID="vInfoCode" runat="server" Visible="False" />
        <asp:Label ID="LblMo" runat="server" Visible="False" />
        <asp:Label ID="lblSchool" runat="server" Visible="False" />
        <asp:Label ID="lblProvider" runat="server" Visible="False" />
    </form>
</body>
</html>
