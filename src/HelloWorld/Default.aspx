<%@ Page Language="C#" MasterPageFile="~/HelloWorld/OWDemoShell.Master" AutoEventWireup="false" Inherits="HelloWorld._Default" %>
<asp:Content ContentPlaceHolderID="DemoTitle" runat="server">Hello World</asp:Content>
<asp:Content ContentPlaceHolderID="DemoBody" runat="server">
    <p>Type a value and get back a Word document built from it.</p>
    <p><a href="WordTemplate_HelloWorld.aspx">Fill a Word template</a></p>
</asp:Content>
