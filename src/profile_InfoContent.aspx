<%@ Page AutoEventWireup="false" Inherits="InfoContent" %>
<!DOCTYPE html>
<html>
<head><meta charset="utf-8" /><title>ผลการเรียนเฉลี่ยกลุ่มสาระการเรียนรู้</title></head>
<body>
    <form id="form1" runat="server">
        <h2><asp:Label ID="VSchoolName" runat="server" /></h2>
        <p>โรงเรียน <asp:DropDownList ID="fSchool" runat="server" AutoPostBack="True" /></p>
        <table>
            <tr>
                <td>
                    <asp:Label ID="Label1" runat="server" Text="ม.1" />
                    <dcwc:Chart ID="Chart1" runat="server" Width="300px">
                        <Series>
                            <dcwc:Series Name="Series1" LegendText="โรงเรียน" />
                            <dcwc:Series Name="Series2" LegendText="จังหวัด" />
                        </Series>
                    </dcwc:Chart>
                </td>
                <td>
                    <asp:Label ID="Label2" runat="server" Text="ม.2" />
                    <dcwc:Chart ID="Chart2" runat="server" Width="300px">
                        <Series>
                            <dcwc:Series Name="Series1" LegendText="โรงเรียน" />
                            <dcwc:Series Name="Series2" LegendText="จังหวัด" />
                        </Series>
                    </dcwc:Chart>
                </td>
                <td>
                    <asp:Label ID="Label4" runat="server" Text="ม.3" />
                    <dcwc:Chart ID="Chart3" runat="server" Width="300px">
                        <Series>
                            <dcwc:Series Name="Series1" LegendText="โรงเรียน" />
                            <dcwc:Series Name="Series2" LegendText="จังหวัด" />
                        </Series>
                    </dcwc:Chart>
                </td>
                <td>
                    <asp:Label ID="Label5" runat="server" Text="ม.ต้น" />
                    <dcwc:Chart ID="ChartJ" runat="server" Width="300px">
                        <Series>
                            <dcwc:Series Name="Series1" LegendText="โรงเรียน" />
                            <dcwc:Series Name="Series2" LegendText="จังหวัด" />
                        </Series>
                    </dcwc:Chart>
                </td>
            </tr>
            <tr>
                <td>
                    <asp:Label ID="Label6" runat="server" Text="ม.4" />
                    <dcwc:Chart ID="Chart4" runat="server" Width="300px">
                        <Series>
                            <dcwc:Series Name="Series1" LegendText="โรงเรียน" />
                            <dcwc:Series Name="Series2" LegendText="จังหวัด" />
                        </Series>
                    </dcwc:Chart>
                </td>
                <td>
                    <asp:Label ID="Label7" runat="server" Text="ม.5" />
                    <dcwc:Chart ID="Chart5" runat="server" Width="300px">
                        <Series>
                            <dcwc:Series Name="Series1" LegendText="โรงเรียน" />
                            <dcwc:Series Name="Series2" LegendText="จังหวัด" />
                        </Series>
                    </dcwc:Chart>
                </td>
                <td>
                    <asp:Label ID="Label8" runat="server" Text="ม.6" />
                    <dcwc:Chart ID="Chart6" runat="server" Width="300px">
                        <Series>
                            <dcwc:Series Name="Series1" LegendText="โรงเรียน" />
                            <dcwc:Series Name="Series2" LegendText="จังหวัด" />
                        </Series>
                    </dcwc:Chart>
                </td>
                <td>
                    <asp:Label ID="Label9" runat="server" Text="ม.ปลาย" />
                    <dcwc:Chart ID="ChartS" runat="server" Width="300px">
                        <Series>
                            <dcwc:Series Name="Series1" LegendText="โรงเรียน" />
                            <dcwc:Series Name="Series2" LegendText="จังหวัด" />
                        </Series>
                    </dcwc:Chart>
                </td>
            </tr>
        </table>
        <asp:Label ID="vSch_ID" runat="server" Visible="False" />
        <asp:Label ID="lblProvider" runat="server" Visible="False" EnableViewState="False" />
        <asp:Label ID="VSchoolCode" runat="server" Visible="False" />
        <asp:Label ID="vInfoCode" runat="server" Visible="False" />
    </form>
</body>
</html>
