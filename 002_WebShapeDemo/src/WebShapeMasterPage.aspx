<%@ Page Language="vb" AutoEventWireup="false" Inherits="WebShape_Demo.WebShapeDemoPage1" Codebehind="WebShapeMasterPage.aspx.vb" %>
<%@ Register tagprefix="VBT" Namespace="ZalveRix.GraphicalObjects" Assembly="ZalveRixWebShape" %>

<html>
<head>
<title>Other Page Using Master Page</title>
<LINK href="mainCSS.css" type=text/css rel=stylesheet>	
</head>
<body leftmargin="0" topmargin="5" marginwidth="0" marginheight="0" background="mainback.gif">
<form id=form1 runat="server">
<table cellSpacing="0" cellPadding="0" width="100%" border=0>
    <tr>
      <td class="bannerText">WebShape Demo Page - With Master Page</td>
      <td class="bannerTextSmall"><p class="bannerTextSmall" align=right>&nbsp;<BR>&nbsp;<BR>&nbsp;<BR></p></td>
 
	 </tr>
  </table>

<table class="table" cellSpacing="0" cellPadding="0" width="100%" border="0">
    <tr>
      <td width=169 vAlign="top" bgColor="#617c8c">

			<br>
			<big>	
			<asp:label id="Label1" runat="server">Choose Shape Settings</asp:label></big><br><br>
			<big>
			<asp:label id="Label2" runat="server">Filled ?</asp:label></big><br>
			<asp:dropdownlist id="FilledDropDown" runat="server">
			<asp:listitem>True</asp:listitem>
			<asp:listitem Selected="True">False</asp:listitem>
			</asp:dropdownlist><br><br>
			<asp:label id="Label3" runat="server">ShapeType</asp:label><br>
			<asp:dropdownlist id="ShapeTypeDropDown" runat="server">
			<asp:listitem Selected="True">Ellipse</asp:listitem>
			<asp:listitem>Rectangle</asp:listitem>
			<asp:listitem>Line</asp:listitem>
			<asp:listitem>Polygon</asp:listitem>
			<asp:listitem>ZalveRixLine</asp:listitem>
			</asp:dropdownlist><br><br>
			<big>
			<asp:label id="Label4" runat="server">Fill Effect</asp:label></big><br>
			<asp:dropdownlist id="FillEffectDropDown" runat="server">
			<asp:listitem Selected="True">Solid</asp:listitem>
			<asp:listitem>Texture</asp:listitem>
			<asp:listitem>LinearGradient</asp:listitem>
			<asp:listitem>PathGradient_Rectangle</asp:listitem>
			<asp:listitem>PathGradient_Ellipse</asp:listitem>
			<asp:listitem>PathGradient_Arc</asp:listitem>
			<asp:listitem>Hatch</asp:listitem>
			</asp:dropdownlist><br><br>
			<asp:label id="Label5" runat="server">Fill Color 1</asp:label><br>
			<asp:dropdownlist id="FillColor1DropDown" runat="server">
			<asp:listitem Selected="True">White</asp:listitem>
			<asp:listitem>Blue</asp:listitem>
			<asp:listitem>Orange</asp:listitem>
			<asp:listitem>Yellow</asp:listitem>
			<asp:listitem>Green</asp:listitem>
			<asp:listitem>Red</asp:listitem>
			</asp:dropdownlist><br><br>
			<asp:label id="Label6" runat="server">Fill Color 2</asp:label><br>
			<asp:dropdownlist id="FillColor2DropDown" runat="server">
			<asp:listitem Selected="True">White</asp:listitem>
			<asp:listitem>Blue</asp:listitem>
			<asp:listitem>Orange</asp:listitem>
			<asp:listitem>Yellow</asp:listitem>
			<asp:listitem>Green</asp:listitem>
			<asp:listitem>Red</asp:listitem>
			</asp:dropdownlist><br><br>
			<asp:label id="Label7" runat="server">Shape Border Size</asp:label><br>
			<asp:dropdownlist id="BorderThicknessDropDown" runat="server">
			<asp:listitem>1</asp:listitem>
			<asp:listitem>2</asp:listitem>
			<asp:listitem>3</asp:listitem>
			<asp:listitem>4</asp:listitem>
			<asp:listitem>5</asp:listitem>
			<asp:listitem>6</asp:listitem>
			<asp:listitem>7</asp:listitem>
			<asp:listitem>8</asp:listitem>
			<asp:listitem selected="true">9</asp:listitem>
			</asp:dropdownlist><br><br>
			<asp:label id="Label8" runat="server">Line Angle Type</asp:label><br>
			<asp:dropdownlist id="LineAngleDropDown" runat="server">
			<asp:listitem>AngledDown</asp:listitem>
			<asp:listitem Selected="True">AngledUp</asp:listitem>
			<asp:listitem>Vertical</asp:listitem>
			<asp:listitem>Horizontal</asp:listitem>
			</asp:dropdownlist><br><br>
			<asp:label id="Label9" runat="server">ZalveRix Line Cap</asp:label><br>
			<asp:dropdownlist id="ZalveRixLineCapDropDown" runat="server">
			<asp:listitem Selected="True">Flat</asp:listitem>
			<asp:listitem>SolidHead</asp:listitem>
			<asp:listitem>SolidTail</asp:listitem>
			</asp:dropdownlist><br><br>
			<asp:label id="Label10" runat="server">Polygon # of Sides</asp:label><br>
			<asp:dropdownlist id="PolyNumSidesDropDown" runat="server">
			<asp:listitem>3</asp:listitem>
			<asp:listitem>4</asp:listitem>
			<asp:listitem Selected="True">5</asp:listitem>
			<asp:listitem>6</asp:listitem>
			<asp:listitem>7</asp:listitem>
			<asp:listitem>8</asp:listitem>
			<asp:listitem>9</asp:listitem>
			<asp:listitem>10</asp:listitem>
			</asp:dropdownlist></p></p>
			<PRE>
			
			</PRE>
			
			</p>
		</td>
	   <td bgColor="white" vAlign=top>
	   <p align="right"><asp:button id="UpdateBtn" runat="server" text="Update WebShape..."></asp:button></p>
			<p>
			<span class="subheader">
				This demo allows you to choose a set of properties that define an instance of 
				a ZalveRix WebShape. When you click the &quot;Update WebShape&quot; button, this page 
				is reloaded, and the new selected values are used to show the Demo WebShape that 
				appears in the upper right of the window. You can alter a user configured 
				WebShape (on this page) by right-clicking on the Demo WebShape and selecting 
				various properties (Shape Type, Brush Type, etc.) from the popup menu. Finally, 
				a streaming version of the Demo WebShape shows the WebShapes ability to be 
				rendered as a GIF or JPG.
			</span>
			</p>
			<p>
			<big>The Demo WebShape :</big>
			</p>
			<VBT:WebShape id="DemoShape" runat="server" ShapeTypeDemo="true"></VBT:WebShape>
			<hr>
			<p>
				<asp:label id="Label11" runat="server">Streamed</asp:label><BR>
				<asp:image id="Image1" runat="server" ImageUrl="./streaming.aspx"></asp:image></p>
			<P>&nbsp;</P>
	   </td>
    </tr>
</table>
</form>
</body>
</html>
