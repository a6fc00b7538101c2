<%@ Page AutoEventWireup="false" Inherits="GraphInfo1" %>
<!DOCTYPE html>
<html>
<head><meta charset="utf-8" /><title>แผนภูมิจำนวนครูและนักเรียน</title></head>
<body>
    <form id="form1" runat="server">
        <dcwc:Chart ID="Chart1" runat="server" Width="600px">
            <Titles><dcwc:Title /></Titles>
            <Series><dcwc:Series Name="Series1" /></Series>
        </dcwc:Chart>
        <dcwc:Chart ID="Chart2" runat="server" Width="600px">
            <Titles><dcwc:Title /></Titles>
            <Series><dcwc:Series Name="Series1" /></Series>
        </dcwc:Chart>
    </form>
</body>
</html>
