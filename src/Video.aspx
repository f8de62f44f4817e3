<%@ Page AutoEventWireup="false" CodeBehind="Video.aspx.vb" Inherits="JalveTo.WebForm1" %>
<!DOCTYPE html>
<html>
<head><title>Videos</title></head>
<body>
    <form id="form1" runat="server">
        Cliente: <asp:Label ID="lblCliNom" runat="server" /><br />
        Pedido: <asp:Label ID="lblPedNom" runat="server" /><br />
        <asp:GridView ID="grwVideo" runat="server" DataKeyNames="Archivo" AutoGenerateSelectButton="True" />
    </form>
</body>
</html>
