<%@ Page AutoEventWireup="false" Inherits="GraphInfo0" %>
<!DOCTYPE html>
<html>
<head><meta charset="utf-8" /><title>แผนภูมิจำนวนครูและนักเรียน</title></head>
<body>
    <form id="form1" runat="server">
        <h2>แผนภูมิจำนวนครู</h2>
        <dcwc:Chart ID="Chart1" runat="server" Width="600px">
            <Series><dcwc:Series Name="Series1" /></Series>
        </dcwc:Chart>
        <h2>แผนภูมิจำนวนนักเรียน</h2>
        <dcwc:Chart ID="Chart2" runat="server" Width="600px">
            <Series><dcwc:Series Name="Series1" /></Series>
        </dcwc:Chart>
    </form>
</body>
</html>
