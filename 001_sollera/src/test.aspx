<%@ Page Language="C#" AutoEventWireup="false" EnableEventValidation="false" Inherits="sollera.test" %>
<html>
<head><meta http-equiv="Content-Type" content="text/html; charset=utf-8"><title>テスト</title></head>
<body>
<form id="Form1" method="post" runat="server">
<p><asp:Label id="Label1" runat="server">問題</asp:Label> <asp:Label id="lblMondai_bangou" runat="server"></asp:Label>-<asp:Label id="lblMondai_seqno" runat="server"></asp:Label>
<asp:Label id="lblMondai_title" runat="server"></asp:Label></p>
<p><asp:Label id="lblMondaibun" runat="server"></asp:Label></p>
<asp:Image id="imgUrl" runat="server"></asp:Image><br>
<asp:RadioButton id="RadioButton1" runat="server" GroupName="kaitou"></asp:RadioButton><br>
<asp:RadioButton id="RadioButton2" runat="server" GroupName="kaitou"></asp:RadioButton><br>
<asp:RadioButton id="RadioButton3" runat="server" GroupName="kaitou"></asp:RadioButton><br>
<asp:RadioButton id="RadioButton4" runat="server" GroupName="kaitou"></asp:RadioButton><br>
<asp:RadioButton id="RadioButton5" runat="server" GroupName="kaitou"></asp:RadioButton><br>
<asp:Button id="btnKaitou" runat="server" Text="回答"></asp:Button>
<asp:Label id="lblMessage" runat="server"></asp:Label>
</form>
</body>
</html>
