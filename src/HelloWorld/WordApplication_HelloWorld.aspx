<%@ Page Language="C#" MasterPageFile="~/HelloWorld/OWDemoShell.Master" AutoEventWireup="true" Inherits="HelloWorld.WordApplication_HelloWorld" %>
<asp:Content ContentPlaceHolderID="DemoTitle" runat="server">Hello World: a new Word document</asp:Content>
<asp:Content ContentPlaceHolderID="DemoBody" runat="server">
    <p>Type a value; it goes into a new Word document.</p>
    <asp:TextBox ID="DataValueBox" runat="server" />
    <asp:Button ID="RunHelloWorld" runat="server" Text="Run Hello World" OnClick="RunHelloWorld_Click" />
    <p><asp:Label ID="ErrorLabel" runat="server" ForeColor="Red" /></p>
</asp:Content>
