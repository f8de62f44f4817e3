<%@ Page AutoEventWireup="false" CodeBehind="Principal.aspx.vb" Inherits="JalveTo.Principal" %>
<!DOCTYPE html>
<html>
<head><title>Pedidos</title></head>
<body>
    <form id="form1" runat="server">
        Cliente: <asp:Label ID="lblCliNom" runat="server" /><br />
        <asp:GridView ID="grwVideo" runat="server" DataKeyNames="Numero_pedido" AutoGenerateSelectButton="True" />
    </form>
</body>
</html>
