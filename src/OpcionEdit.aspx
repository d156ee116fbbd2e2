<%@ Page Language="C#" AutoEventWireup="false" CodeBehind="OpcionEdit.aspx.vb" Inherits="Panel_OpcionEdit" %>
<%-- Solo marcado, sin codigo: la clase esta compilada en bin/App.dll. Language dice C# porque Mono compila con ese lenguaje la clase que genera de este marcado. --%>
<!DOCTYPE html>
<html>
<head id="Head1" runat="server">
    <meta charset="utf-8" />
    <title>Opciones</title>
</head>
<body>
    <form id="form1" runat="server">
        <p>
            <asp:ImageButton ID="ibu_Logo1" runat="server" AlternateText="Logo" />
            <asp:LinkButton ID="lib_Panel" runat="server" />
            <asp:ImageButton ID="ibu_Logo2" runat="server" AlternateText="Logo" />
        </p>
        <p>
            <asp:LinkButton ID="lbu_Link" runat="server" Text="Inicio" />
            <asp:LinkButton ID="lbu_Problemas" runat="server" Text="PROBLEMAS" />
        </p>
        <h2><asp:Label ID="lbl_Titulo" runat="server" /></h2>
        <asp:RadioButtonList ID="rab_Tipo" runat="server" RepeatDirection="Horizontal">
            <asp:ListItem Selected="True">Adicionar</asp:ListItem>
            <asp:ListItem>Actualizar</asp:ListItem>
            <asp:ListItem>Borrar</asp:ListItem>
        </asp:RadioButtonList>
        <p>
            <asp:Label ID="lbl_Valor" runat="server" Text="Puntaje" />
            <asp:TextBox ID="txt_Puntos" runat="server" />
        </p>
        <p>
            <asp:ImageButton ID="ibu_Nivel1" runat="server" AlternateText="1" />
            <asp:ImageButton ID="ibu_Nivel2" runat="server" AlternateText="2" />
            <asp:ImageButton ID="ibu_Nivel3" runat="server" AlternateText="3" />
            <asp:ImageButton ID="ibu_Nivel4" runat="server" AlternateText="4" />
            <asp:ImageButton ID="ibu_Nivel5" runat="server" AlternateText="5" />
            <asp:ImageButton ID="ibu_Nivel6" runat="server" AlternateText="6" />
            <asp:ImageButton ID="ibu_Nivel7" runat="server" AlternateText="7" />
        </p>
        <p>
            <asp:ImageButton ID="ibu_Trebol" runat="server" AlternateText="&#9827;" />
            <asp:ImageButton ID="ibu_Diamante" runat="server" AlternateText="&#9830;" />
            <asp:ImageButton ID="ibu_Corazon" runat="server" AlternateText="&#9829;" />
            <asp:ImageButton ID="ibu_Pica" runat="server" AlternateText="&#9824;" />
            <asp:ImageButton ID="ibu_NT" runat="server" AlternateText="NT" />
        </p>
        <p>
            <asp:ImageButton ID="ibu_Pass" runat="server" AlternateText="PASS" />
            <asp:ImageButton ID="ibu_Doblo" runat="server" AlternateText="X" />
            <asp:ImageButton ID="ibu_Redoblo" runat="server" AlternateText="XX" />
            <asp:ImageButton ID="ibu_Otros" runat="server" AlternateText="Otros" />
        </p>
        <asp:RadioButtonList ID="rab_Opciones" runat="server" />
        <p><asp:Label ID="lbl_Mensaje" runat="server" ForeColor="Red" /></p>
        <asp:Button ID="Button1" runat="server" Text="Volver" />
    </form>
</body>
</html>
