<%@ Page AutoEventWireup="false" CodeBehind="Acceso.aspx.vb" Inherits="JalveTo.Acceso" %>
<!DOCTYPE html>
<html>
<head><title>Acceso</title></head>
<body>
    <form id="form1" runat="server">
        Usuario: <asp:TextBox ID="txtUsuario" runat="server" /><br />
        Clave: <asp:TextBox ID="txtClave" runat="server" TextMode="Password" /><br />
        <asp:Button ID="btnEntrar" runat="server" Text="Entrar" />
    </form>
</body>
</html>
