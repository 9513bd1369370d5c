<%@ Page Language="VB" AutoEventWireup="false" Inherits="samm_web.pop" %>
<html>
<body>
    <form id="form1" runat="server"></form>
</body>
</html>
