<%@ Page Language="vb" %>
<%@ Register TagPrefix="VBT" Namespace="ZalveRix.GraphicalObjects" Assembly="ZalveRixWebShape" %>
<script runat="server">
    ' A test page: the shape's run-time settings come from the query string.
    Sub Page_Load(ByVal sender As Object, ByVal e As EventArgs)
        Rule.FillColor1 = System.Drawing.Color.FromName(Request("fill"))
        Rule.Overwrite = [Enum].Parse(GetType(WebShape.OverwriteEnum), Request("overwrite"))
        Rule.FileOrStreaming = [Enum].Parse(GetType(WebShape.FileOrStreamingEnum), Request("mode"))
        Rule.BackgroundStyle = [Enum].Parse(GetType(WebShape.BackgroundStyleEnum), Request("background"))
        Rule.ImagesDirectory = Request("dir")
    End Sub
</script>
<html><body><form runat="server">
<VBT:WebShape id="Rule" runat="server" Filled="True" ImageFileFormat="Png" BackgroundColor="Blue" BackgroundImage="back.png" />
</form></body></html>
