<%@ Page MasterPageFile="~/Logon.Master" AutoEventWireup="false" Inherits="_Default" %>
<asp:Content ContentPlaceHolderID="ContentPlaceHolder1" runat="server">Bienvenido</asp:Content>
