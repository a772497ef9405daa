<%@ Page Language="C#" AutoEventWireup="false" Inherits="sollera.shitsumonhyoutouroku" %>
<html>
<head><meta http-equiv="Content-Type" content="text/html; charset=utf-8"><title>アンケート</title></head>
<body>
<form id="Form1" method="post" runat="server">
回答を登録しました。
</form>
</body>
</html>
