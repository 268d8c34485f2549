<%@ Page Language="vb" AutoEventWireup="false" Codebehind="WS_SpecialDemoPage1.aspx.vb" Inherits="WebShape_Demo.WebForm2"%>
<%@ Register TagPrefix="VBT" Namespace="ZalveRix.GraphicalObjects" Assembly="ZalveRixWebShape" %>
<html>
	<head>
	</head>
	<body>
		<form id="Form1" method="post" runat="server">
			<VBT:WEBSHAPE runat="server" PolyNumberOfSides="5" ShapeType="Ellipse" Filled="True" FillColor1="LimeGreen" FillColor2="Gold" BorderThickness="4" LineAngleType="AngledUp" id="WebShape1" style="Z-INDEX: 101; LEFT: 64px; POSITION: absolute; TOP: 176px"></VBT:WEBSHAPE>
		</form>
	</body>
</html>
