''' <summary>
''' The demo site's pages and WebShape's run-time rules, through Apache with mod_mono.
''' </summary>
Public Class WebSiteTests
    Implements IClassFixture(Of WebHost)

    ''' <summary>
    ''' One WebHost, created once by xUnit for the whole class and disposed after its last test, so
    ''' all tests share one Apache and one site folder.
    ''' </summary>
    Private ReadOnly host As WebHost

    Public Sub New(ByVal host As WebHost)
        Me.host = host
    End Sub

    ''' <summary>
    ''' Takes the text from the named select up to its closing tag, then the value of the option
    ''' marked selected; it gives an empty string when none is.
    ''' </summary>
    Private Shared Function Selected(ByVal page As String, ByVal list As String) As String
        Dim items As String = Regex.Match(page, "name=""" & list & """.*?</select>", RegexOptions.Singleline).Value
        Return Regex.Match(items, "selected=""selected"" value=""([^""]*)""").Groups(1).Value
    End Function

    Private Function Written(ByVal name As String) As Bitmap
        ' Reads the whole file first, so no handle stays open on a file the site may rewrite.
        Using stored As New MemoryStream(File.ReadAllBytes(Path.Combine(host.Site, name)))
            Return New Bitmap(stored)
        End Using
    End Function

    Private Shared Sub Near(ByVal expected As Color, ByVal actual As Color)
        ' Sums the red, green and blue differences and allows up to 40, since JPEG shifts colours;
        ' alpha is ignored. For example, (250, 5, 3) against red gives 5 + 5 + 3 = 13.
        Assert.InRange(Math.Abs(CInt(expected.R) - actual.R) + Math.Abs(CInt(expected.G) - actual.G) + Math.Abs(CInt(expected.B) - actual.B), 0, 40)
    End Sub

    <Fact>
    Public Sub TheFirstVisitWritesTheDemoShapeAndShowsItsSettings()
        Using browser As HttpClient = host.Browser(), streamFirst As HttpClient = host.Browser()
            Dim page As String = browser.GetStringAsync("WebShapeMasterPage.aspx").Result

            ' A second session that never loaded the master page must still get the streamed
            ' image.
            Assert.True(streamFirst.GetAsync("streaming.aspx").Result.IsSuccessStatusCode)
            ' The image link carries a query string after the file name.
            Assert.Matches("<img id=""DemoShape""[^>]*src=""DemoShape.Jpeg\?", page)
            Assert.Equal("Ellipse", Selected(page, "ShapeTypeDropDown"))
            Assert.Equal("False", Selected(page, "FilledDropDown"))
            Assert.Equal("3", Selected(page, "PolyNumSidesDropDown"))
            ' The demo starts unfilled, so the written file is near white at its centre.
            Near(Color.White, Written("DemoShape.Jpeg").GetPixel(50, 50))
        End Using
    End Sub

    <Fact>
    Public Sub UpdateDrawsTheChosenShapeIntoTheFileAndTheStream()
        Using browser As HttpClient = host.Browser()
            Dim page As String = browser.GetStringAsync("WebShapeMasterPage.aspx").Result
            Dim form As New Dictionary(Of String, String) From {
                {"FilledDropDown", "True"}, {"ShapeTypeDropDown", "Rectangle"}, {"FillEffectDropDown", "Solid"},
                {"FillColor1DropDown", "Red"}, {"FillColor2DropDown", "Blue"}, {"BorderThicknessDropDown", "5"},
                {"LineAngleDropDown", "AngledUp"}, {"ZalveRixLineCapDropDown", "SolidHead"},
                {"PolyNumSidesDropDown", "6"}, {"UpdateBtn", "Update WebShape..."}}
            ' Copies the page's hidden fields into the post so the server takes it as a postback;
            ' the pattern expects name, id and value in that order.
            For Each hidden As Match In Regex.Matches(page, "<input type=""hidden"" name=""([^""]+)"" id=""[^""]+"" value=""([^""]*)""")
                form(hidden.Groups(1).Value) = hidden.Groups(2).Value
            Next

            page = browser.PostAsync("WebShapeMasterPage.aspx", New FormUrlEncodedContent(form)).Result.Content.ReadAsStringAsync().Result

            Assert.Equal("Rectangle", Selected(page, "ShapeTypeDropDown"))
            Assert.Equal("Red", Selected(page, "FillColor1DropDown"))
            Assert.Equal("5", Selected(page, "BorderThicknessDropDown"))
            Assert.Equal("SolidHead", Selected(page, "ZalveRixLineCapDropDown"))
            Using drawn As Bitmap = Written("DemoShape.Jpeg")
                Near(Color.Red, drawn.GetPixel(50, 50))
                ' x 1 lies inside the 5-pixel border and is expected near black.
                Near(Color.Black, drawn.GetPixel(1, 50))
            End Using
            ' Same session, so the streamed image shows the settings just posted.
            Using streamed As New Bitmap(browser.GetStreamAsync("streaming.aspx").Result)
                Near(Color.Red, streamed.GetPixel(50, 50))
                Near(Color.Black, streamed.GetPixel(1, 50))
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub TheSpecialPageDrawsItsShapeFromTheMarkup()
        Using browser As HttpClient = host.Browser()
            Dim page As String = browser.GetStringAsync("WS_SpecialDemoPage1.aspx").Result

            Assert.Matches("<img id=""WebShape1""[^>]*src=""WebShape1.Jpeg\?", page)
            Near(Color.LimeGreen, Written("WebShape1.Jpeg").GetPixel(50, 50))
        End Using
    End Sub

    Private Function Rules(ByVal browser As HttpClient, ByVal fill As String, ByVal overwrite As String, Optional ByVal mode As String = "File",
                           Optional ByVal background As String = "Color", Optional ByVal folder As String = "") As HttpResponseMessage
        ' Drives the Rules.aspx test page; values go into the query unescaped, and the defaults
        ' are File mode, a colour background and no folder.
        Return browser.GetAsync(String.Format("Rules.aspx?fill={0}&overwrite={1}&mode={2}&background={3}&dir={4}", fill, overwrite, mode, background, folder)).Result
    End Function

    <Fact>
    Public Sub OverwriteDecidesWhenTheFileIsWrittenAgain()
        Using first As HttpClient = host.Browser(), second As HttpClient = host.Browser(), third As HttpClient = host.Browser()
            ' Always rewrites on every request, so the second colour wins.
            Rules(first, "Red", "Always", folder:="images")
            Rules(first, "Green", "Always", folder:="images")
            Assert.Equal(Color.Green.ToArgb(), Written("images/Rule.Png").GetPixel(50, 50).ToArgb())

            ' AtStartOfSession writes on a session's first request and links with a query string;
            ' later requests in that session leave red, while a new session's first request writes
            ' yellow.
            Dim page As String = Rules(second, "Red", "AtStartOfSession", folder:="images").Content.ReadAsStringAsync().Result
            Assert.Contains("src=""images/Rule.Png?", page)
            Rules(second, "Yellow", "AtStartOfSession", folder:="images")
            Assert.Equal(Color.Red.ToArgb(), Written("images/Rule.Png").GetPixel(50, 50).ToArgb())
            Rules(third, "Yellow", "AtStartOfSession", folder:="images")
            Assert.Equal(Color.Yellow.ToArgb(), Written("images/Rule.Png").GetPixel(50, 50).ToArgb())

            ' Never links without a query and keeps the existing yellow file, even though red is
            ' asked for.
            page = Rules(third, "Red", "Never", folder:="images").Content.ReadAsStringAsync().Result
            Assert.Contains("src=""images/Rule.Png""", page)
            Assert.Equal(Color.Yellow.ToArgb(), Written("images/Rule.Png").GetPixel(50, 50).ToArgb())
            ' With the file gone, Never writes it, so red appears.
            File.Delete(Path.Combine(host.Site, "images", "Rule.Png"))
            Rules(third, "Red", "Never", folder:="images")
            Assert.Equal(Color.Red.ToArgb(), Written("images/Rule.Png").GetPixel(50, 50).ToArgb())

            ' A page in a subfolder links the file that it wrote under the application's folder.
            Directory.CreateDirectory(Path.Combine(host.Site, "sub"))
            File.Copy(Path.Combine(host.Site, "Rules.aspx"), Path.Combine(host.Site, "sub", "Rules.aspx"), True)
            page = first.GetStringAsync("sub/Rules.aspx?fill=Red&overwrite=Always&mode=File&background=Color&dir=images").Result
            Dim link As String = Regex.Match(page, "<img[^>]* src=""([^""?]*)").Groups(1).Value
            ' Resolving the link from sub/ must land on images/Rule.Png at the root, as a link
            ' such as ../images/Rule.Png would.
            Assert.Equal(New Uri(New Uri(host.Address), "images/Rule.Png"), New Uri(New Uri(New Uri(host.Address), "sub/"), link))
        End Using
    End Sub

    <Fact>
    Public Sub StreamingSendsTheImageAndTheBackgroundStyleFillsAroundTheShape()
        Using browser As HttpClient = host.Browser()
            Dim response As HttpResponseMessage = Rules(browser, "Red", "Always", "Streaming")
            Dim body As Byte() = response.Content.ReadAsByteArrayAsync().Result
            ' Streaming answers with PNG bytes and no page markup; with a colour background the
            ' corner is blue and the centre red.
            Assert.Equal("image/png", response.Content.Headers.ContentType.MediaType)
            Assert.DoesNotContain("<html>", Text.Encoding.ASCII.GetString(body))
            Using streamed As New Bitmap(New MemoryStream(body))
                Assert.Equal(Color.Red.ToArgb(), streamed.GetPixel(50, 50).ToArgb())
                Assert.Equal(Color.Blue.ToArgb(), streamed.GetPixel(0, 0).ToArgb())
            End Using
            ' A green image written as back.png at the site root; with the Image background the
            ' corner must be green.
            Using background As New Bitmap(100, 100)
                Graphics.FromImage(background).Clear(Color.Green)
                background.Save(Path.Combine(host.Site, "back.png"), Imaging.ImageFormat.Png)
            End Using
            Using streamed As New Bitmap(Rules(browser, "Red", "Always", "Streaming", "Image").Content.ReadAsStreamAsync().Result)
                Assert.Equal(Color.Green.ToArgb(), streamed.GetPixel(0, 0).ToArgb())
            End Using
            ' With no background the corner stays fully transparent.
            Using streamed As New Bitmap(Rules(browser, "Red", "Always", "Streaming", "None").Content.ReadAsStreamAsync().Result)
                Assert.Equal(0, streamed.GetPixel(0, 0).A)
            End Using
        End Using
    End Sub

End Class
