<%@ Page Language="C#" MasterPageFile="~/HelloWorld/OWDemoShell.Master" AutoEventWireup="false" Inherits="HelloWorld.WordTemplate_HelloWorld" %>
<asp:Content ContentPlaceHolderID="DemoTitle" runat="server">Hello World: fill a Word template</asp:Content>
<asp:Content ContentPlaceHolderID="DemoBody" runat="server">
    <p>Type a value; it goes into the template at its bookmark.</p>
    <asp:TextBox ID="DataValueBox" runat="server" />
    <asp:Button ID="RunHelloWorld" runat="server" Text="Run Hello World" />
    <p><asp:Label ID="ErrorLabel" runat="server" ForeColor="Red" /></p>
</asp:Content>
