<%@ Page AutoEventWireup="false" Inherits="login" %>
<!DOCTYPE html>
<html>
<head runat="server">
    <title>Ingreso</title>
</head>
<body>
    <form id="form1" runat="server">
        <asp:TextBox ID="txtUsuario" runat="server" />
        <asp:Button ID="btnIngresar" runat="server" Text="Ingresar" />
        <asp:Label ID="lblMensaje" runat="server" />
    </form>
</body>
</html>
