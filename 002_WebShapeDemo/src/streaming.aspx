<%@ Page Language="vb" AutoEventWireup="false" Inherits="WebShape_Demo.streaming" Codebehind="streaming.aspx.vb" %>
<%@ Register TagPrefix="VBT" Namespace="ZalveRix.GraphicalObjects" Assembly="ZalveRixWebShape" %>
<html>
	<head>
		<meta content="Microsoft Visual Studio 7.0" name="GENERATOR">
		<meta content="Visual Basic 7.0" name="CODE_LANGUAGE">
		<meta content="JavaScript" name="vs_defaultClientScript">
		<meta content="http://schemas.microsoft.com/intellisense/ie5" name="vs_targetSchema">
	</head>
	<body>
		<form id="streaming" method="post" runat="server">
			<VBT:WebShape id="streamedShape" runat="server" ShapeTypeDemo="true" FileOrStreaming="Streaming" style=" BORDER-RIGHT: black 1px solid; BORDER-TOP: black 1px solid; Z-INDEX: 101; BORDER-LEFT: black 1px solid; WIDTH: 100%; BORDER-BOTTOM: black 1px solid; HEIGHT: 100%"></VBT:WebShape>
		</form>
	</body>
</html>
