<%@ Page Language="C#" AutoEventWireup="false" CodeBehind="Login.aspx.vb" Inherits="Login" %>
<%-- Stands in for the larger program's sign-in: a user code from the users table signs that user in. --%>
<!DOCTYPE html>
<html>
<head><title>Sign in</title></head>
<body>
    <form id="form1" runat="server">
        User code <input type="text" id="txtUserCode" runat="server" />
        <input type="submit" id="btnLogin" runat="server" value="Sign in" />
        <p id="lblMessage" runat="server" style="color: red"></p>
    </form>
</body>
</html>
