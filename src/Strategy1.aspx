<%@ Page AutoEventWireup="false" Inherits="Strategy1" %>
<!DOCTYPE html>
<html>
<head><meta charset="utf-8" /><title>เปรียบเทียบผลการเรียนกับจังหวัด</title></head>
<body>
    <form id="form1" runat="server">
        <h2><asp:Label ID="VSchoolName" runat="server" /></h2>
        <p>
        โรงเรียน <asp:DropDownList ID="fSchool" runat="server" AutoPostBack="True" />
        ชั้น <asp:DropDownList ID="fMO" runat="server" AutoPostBack="True">
            <asp:ListItem Value="1" Text="ม.1" />
            <asp:ListItem Value="2" Text="ม.2" />
            <asp:ListItem Value="3" Text="ม.3" />
            <asp:ListItem Value="J" Text="ม.ต้น" />
            <asp:ListItem Value="4" Text="ม.4" />
            <asp:ListItem Value="5" Text="ม.5" />
            <asp:ListItem Value="6" Text="ม.6" />
            <asp:ListItem Value="S" Text="ม.ปลาย" />
        </asp:DropDownList>
        </p>
        <table>
            <tr>
                <td>
                    <asp:Label ID="Label1" runat="server" Text="ภาษาไทย" /><br />
                    <dgwc:GaugeContainer ID="Gauge1" runat="server" Width="220px">
                        <CircularGauges>
                            <dgwc:CircularGauge Name="Default">
                                <Scales><dgwc:ScaleBase Name="Default" /></Scales>
                                <Ranges><dgwc:RangeBase Name="Range1" /><dgwc:RangeBase Name="Range2" /></Ranges>
                                <Pointers><dgwc:PointerBase Name="Obec" /><dgwc:PointerBase Name="Region" /><dgwc:PointerBase Name="School" /></Pointers>
                            </dgwc:CircularGauge>
                        </CircularGauges>
                    </dgwc:GaugeContainer><br />
                    <asp:Label ID="MStr1" runat="server" />
                </td>
                <td>
                    <asp:Label ID="Label2" runat="server" Text="คณิตศาสตร์" /><br />
                    <dgwc:GaugeContainer ID="Gauge2" runat="server" Width="220px">
                        <CircularGauges>
                            <dgwc:CircularGauge Name="Default">
                                <Scales><dgwc:ScaleBase Name="Default" /></Scales>
                                <Ranges><dgwc:RangeBase Name="Range1" /><dgwc:RangeBase Name="Range2" /></Ranges>
                                <Pointers><dgwc:PointerBase Name="Obec" /><dgwc:PointerBase Name="Region" /><dgwc:PointerBase Name="School" /></Pointers>
                            </dgwc:CircularGauge>
                        </CircularGauges>
                    </dgwc:GaugeContainer><br />
                    <asp:Label ID="MStr2" runat="server" />
                </td>
                <td>
                    <asp:Label ID="Label4" runat="server" Text="วิทยาศาสตร์" /><br />
                    <dgwc:GaugeContainer ID="Gauge3" runat="server" Width="220px">
                        <CircularGauges>
                            <dgwc:CircularGauge Name="Default">
                                <Scales><dgwc:ScaleBase Name="Default" /></Scales>
                                <Ranges><dgwc:RangeBase Name="Range1" /><dgwc:RangeBase Name="Range2" /></Ranges>
                                <Pointers><dgwc:PointerBase Name="Obec" /><dgwc:PointerBase Name="Region" /><dgwc:PointerBase Name="School" /></Pointers>
                            </dgwc:CircularGauge>
                        </CircularGauges>
                    </dgwc:GaugeContainer><br />
                    <asp:Label ID="MStr3" runat="server" />
                </td>
                <td>
                    <asp:Label ID="Label5" runat="server" Text="สังคมศึกษา" /><br />
                    <dgwc:GaugeContainer ID="Gauge4" runat="server" Width="220px">
                        <CircularGauges>
                            <dgwc:CircularGauge Name="Default">
                                <Scales><dgwc:ScaleBase Name="Default" /></Scales>
                                <Ranges><dgwc:RangeBase Name="Range1" /><dgwc:RangeBase Name="Range2" /></Ranges>
                                <Pointers><dgwc:PointerBase Name="Obec" /><dgwc:PointerBase Name="Region" /><dgwc:PointerBase Name="School" /></Pointers>
                            </dgwc:CircularGauge>
                        </CircularGauges>
                    </dgwc:GaugeContainer><br />
                    <asp:Label ID="MStr4" runat="server" />
                </td>
            </tr>
            <tr>
                <td>
                    <asp:Label ID="Label6" runat="server" Text="สุขศึกษาและพลศึกษา" /><br />
                    <dgwc:GaugeContainer ID="Gauge5" runat="server" Width="220px">
                        <CircularGauges>
                            <dgwc:CircularGauge Name="Default">
                                <Scales><dgwc:ScaleBase Name="Default" /></Scales>
                                <Ranges><dgwc:RangeBase Name="Range1" /><dgwc:RangeBase Name="Range2" /></Ranges>
                                <Pointers><dgwc:PointerBase Name="Obec" /><dgwc:PointerBase Name="Region" /><dgwc:PointerBase Name="School" /></Pointers>
                            </dgwc:CircularGauge>
                        </CircularGauges>
                    </dgwc:GaugeContainer><br />
                    <asp:Label ID="MStr5" runat="server" />
                </td>
                <td>
                    <asp:Label ID="Label7" runat="server" Text="ศิลปะ" /><br />
                    <dgwc:GaugeContainer ID="Gauge6" runat="server" Width="220px">
                        <CircularGauges>
                            <dgwc:CircularGauge Name="Default">
                                <Scales><dgwc:ScaleBase Name="Default" /></Scales>
                                <Ranges><dgwc:RangeBase Name="Range1" /><dgwc:RangeBase Name="Range2" /></Ranges>
                                <Pointers><dgwc:PointerBase Name="Obec" /><dgwc:PointerBase Name="Region" /><dgwc:PointerBase Name="School" /></Pointers>
                            </dgwc:CircularGauge>
                        </CircularGauges>
                    </dgwc:GaugeContainer><br />
                    <asp:Label ID="MStr6" runat="server" />
                </td>
                <td>
                    <asp:Label ID="Label8" runat="server" Text="การงานอาชีพ" /><br />
                    <dgwc:GaugeContainer ID="Gauge7" runat="server" Width="220px">
                        <CircularGauges>
                            <dgwc:CircularGauge Name="Default">
                                <Scales><dgwc:ScaleBase Name="Default" /></Scales>
                                <Ranges><dgwc:RangeBase Name="Range1" /><dgwc:RangeBase Name="Range2" /></Ranges>
                                <Pointers><dgwc:PointerBase Name="Obec" /><dgwc:PointerBase Name="Region" /><dgwc:PointerBase Name="School" /></Pointers>
                            </dgwc:CircularGauge>
                        </CircularGauges>
                    </dgwc:GaugeContainer><br />
                    <asp:Label ID="MStr7" runat="server" />
                </td>
                <td>
                    <asp:Label ID="Label9" runat="server" Text="ภาษาต่างประเทศ" /><br />
                    <dgwc:GaugeContainer ID="Gauge8" runat="server" Width="220px">
                        <CircularGauges>
                            <dgwc:CircularGauge Name="Default">
                                <Scales><dgwc:ScaleBase Name="Default" /></Scales>
                                <Ranges><dgwc:RangeBase Name="Range1" /><dgwc:RangeBase Name="Range2" /></Ranges>
                                <Pointers><dgwc:PointerBase Name="Obec" /><dgwc:PointerBase Name="Region" /><dgwc:PointerBase Name="School" /></Pointers>
                            </dgwc:CircularGauge>
                        </CircularGauges>
                    </dgwc:GaugeContainer><br />
                    <asp:Label ID="MStr8" runat="server" />
                </td>
            </tr>
        </table>
        <p>
            <asp:Label ID="Label3" runat="server" Text="กราฟผลการเรียนเฉลี่ยกลุ่มสาระ" /> <asp:Button ID="Button1" runat="server" Text="แสดงกราฟ" />
            <asp:Label ID="Label10" runat="server" Text="เปรียบเทียบสองโรงเรียน" /> <asp:Button ID="Button2" runat="server" Text="เปรียบเทียบ" />
        </p>
        <asp:Label ID="lblProvider" runat="server" Visible="False" EnableViewState="False" />
        <asp:Label ID="LblProvinceName" runat="server" Visible="False" />
        <asp:Label ID="VSchoolCode" runat="server" Visible="False" />
        <asp:Label ID="vInfoCode" runat="server" Visible="False" />
        <asp:Label ID="vSch_ID" runat="server" Visible="False" />
        <asp:Label ID="vMo" runat="server" Visible="False" />
    </form>
</body>
</html>
