<%@ Page AutoEventWireup="false" Inherits="InfoGPA" %>
<!DOCTYPE html>
<html>
<head><meta charset="utf-8" /><title>สารสนเทศผลการเรียน</title></head>
<body>
    <form id="form1" runat="server">
        <h2><asp:Label ID="VSchoolName" runat="server" /></h2>
        <table>
            <tr>
                <td style="vertical-align:top">
                    <asp:Label ID="Label3" runat="server" Text="โรงเรียน" />
                    <asp:TreeView ID="TreeView1" runat="server" />
                </td>
                <td style="vertical-align:top">
                    <asp:DropDownList ID="finformation" runat="server" AutoPostBack="True" />
                    <asp:GridView ID="GridView1" runat="server" DataSourceID="SqlDataSource1" AutoGenerateColumns="False">
                        <Columns>
                            <asp:BoundField DataField="sDescription" HeaderText="รายการ" />
                            <asp:BoundField DataField="NumbM" HeaderText="ชาย" />
                            <asp:BoundField DataField="NumbF" HeaderText="หญิง" />
                            <asp:HyperLinkField DataTextField="NumbS" HeaderText="รวม"
                                DataNavigateUrlFields="sch_id,sGroup,sCode,sDescription,NumbS"
                                DataNavigateUrlFormatString="ListGPA.aspx?data={0},{1},{2},{3},{4}" />
                        </Columns>
                    </asp:GridView>
                    <h3><asp:Label ID="ChartHeader" runat="server" /></h3>
                    <dcwc:Chart ID="Chart1" runat="server" Width="600px">
                        <Series>
                            <dcwc:Series Name="Series1" />
                            <dcwc:Series Name="Series2" />
                        </Series>
                    </dcwc:Chart>
                </td>
            </tr>
        </table>
        <asp:SqlDataSource ID="SqlDataSource1" runat="server" />
        <asp:Label ID="VSchoolCode" runat="server" Visible="False" />
        <asp:Label ID="vInfoCode" runat="server" Visible="False" />
        <asp:Label ID="lblProvider" runat="server" Visible="False" EnableViewState="False" />
    </form>
</body>
</html>
