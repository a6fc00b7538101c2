<%@ Page AutoEventWireup="false" Inherits="ListOneSubj" %>
<!DOCTYPE html>
<html>
<head><meta charset="utf-8" /><title>ผลการเรียนรายวิชา</title></head>
<body>
    <form id="form1" runat="server">
        <h2><asp:Label ID="HeaderTxt" runat="server" /></h2>
        <p><asp:Label ID="MessageLabel" runat="server" Text="ไม่พบผลการเรียนของรายวิชานี้" /></p>
        <table border="1">
            <tr>
                <th>ระดับผลการเรียน</th>
                <th>0</th>
                <th>1</th>
                <th>1.5</th>
                <th>2</th>
                <th>2.5</th>
                <th>3</th>
                <th>3.5</th>
                <th>4</th>
                <th>ร</th>
                <th>ผ</th>
                <th>มผ</th>
                <th>มส</th>
                <th>อื่น</th>
                <th>X</th>
                <th>รวม</th>
            </tr>
            <tr>
                <th>จำนวน</th>
                <td><asp:Label ID="G0" runat="server" Text="-" /></td>
                <td><asp:Label ID="G1" runat="server" Text="-" /></td>
                <td><asp:Label ID="G15" runat="server" Text="-" /></td>
                <td><asp:Label ID="G2" runat="server" Text="-" /></td>
                <td><asp:Label ID="G25" runat="server" Text="-" /></td>
                <td><asp:Label ID="G3" runat="server" Text="-" /></td>
                <td><asp:Label ID="G35" runat="server" Text="-" /></td>
                <td><asp:Label ID="G4" runat="server" Text="-" /></td>
                <td><asp:Label ID="G5" runat="server" Text="-" /></td>
                <td><asp:Label ID="G6" runat="server" Text="-" /></td>
                <td><asp:Label ID="G7" runat="server" Text="-" /></td>
                <td><asp:Label ID="G8" runat="server" Text="-" /></td>
                <td><asp:Label ID="G9" runat="server" Text="-" /></td>
                <td><asp:Label ID="GX" runat="server" Text="-" /></td>
                <td><asp:Label ID="GT" runat="server" Text="-" /></td>
            </tr>
            <tr>
                <th>ร้อยละ</th>
                <td><asp:Label ID="P0" runat="server" Text="-" /></td>
                <td><asp:Label ID="P1" runat="server" Text="-" /></td>
                <td><asp:Label ID="P15" runat="server" Text="-" /></td>
                <td><asp:Label ID="P2" runat="server" Text="-" /></td>
                <td><asp:Label ID="P25" runat="server" Text="-" /></td>
                <td><asp:Label ID="P3" runat="server" Text="-" /></td>
                <td><asp:Label ID="P35" runat="server" Text="-" /></td>
                <td><asp:Label ID="P4" runat="server" Text="-" /></td>
                <td><asp:Label ID="P5" runat="server" Text="-" /></td>
                <td><asp:Label ID="P6" runat="server" Text="-" /></td>
                <td><asp:Label ID="P7" runat="server" Text="-" /></td>
                <td><asp:Label ID="P8" runat="server" Text="-" /></td>
                <td><asp:Label ID="P9" runat="server" Text="-" /></td>
                <td><asp:Label ID="PX" runat="server" Text="-" /></td>
                <td><asp:Label ID="PT" runat="server" Text="-" /></td>
            </tr>
        </table>
        <dcwc:Chart ID="Chart1" runat="server" Width="600px">
            <Series><dcwc:Series Name="Series1" LegendText="จำนวนนักเรียน" /></Series>
        </dcwc:Chart>
    </form>
</body>
</html>
