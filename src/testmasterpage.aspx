<%@ Page AutoEventWireup="false" Inherits="testmasterpage" %>
<!DOCTYPE html>
<html>
<head><meta charset="utf-8" /><title>ระบบสารสนเทศโรงเรียน</title></head>
<body>
    <form id="form1" runat="server">
        <h1>ระบบสารสนเทศโรงเรียน</h1>
        <p>หน้าทดสอบแม่แบบ</p>
    </form>
</body>
</html>
