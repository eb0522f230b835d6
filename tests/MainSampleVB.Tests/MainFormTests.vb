''' <summary>
''' Checks the tile-map sample form. Besides the start-up, draw, DMS and home page checks shared
''' with the other forms, it covers the scale label, the arrow buttons, the mouse readout, the level
''' box and the fetching of tiles into a folder chosen through the folder dialog. Download checks
''' pick a new empty temp folder, so tiles are missing, and wait on the downloading label before
''' reading the screen.
''' </summary>
Public Class MainFormTests
    Inherits MainFormTestBase(Of Global.MainSampleVB.MainForm)

    Private Sub PickMapFolder(ByVal folder As String)
        FormDriver.Answer(Sub() Click("btnMapPath"), Sub(dialog) FormDriver.PickFolder(dialog, folder))
    End Sub

    Private Function Position(ByVal x As Integer, ByVal y As Integer) As String
        ' A move with no button pressed is enough for the label to report the place under the
        ' pointer.
        FormDriver.Raise(Map(), "OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, x, y, 0))
        Return FindControl(Of Label)("labelPos").Text
    End Function

    ''' <summary>Waits, up to 20 s, for the download label to hide, then a moment for late tiles.</summary>
    Private Sub WaitForDownloads()
        ' The loop gives up after 20 s, so a download that never ends cannot hang the test. The
        ' final 500 ms lets tiles that arrive after the label hides be drawn.
        Dim stopwatch As Stopwatch = Stopwatch.StartNew()
        While FindControl(Of Label)("labelDownloading").Visible AndAlso stopwatch.ElapsedMilliseconds < 20000
            FormDriver.Pump(100)
        End While
        FormDriver.Pump(500)
    End Sub

    <Fact>
    Public Sub StartShowsTheLicenceRefusalAndDrawsTheDefaultArea()
        Assert.Equal("User Status: Service time out", FindControl(Of Label)("labelUserStatus").Text)
        Assert.Equal(New String() {"-74.2336", "40.7028", "-74.0036", "40.7008"}, Area())
        Assert.NotEqual(Map().BackColor.ToArgb(), Centre().ToArgb())
    End Sub

    <Fact>
    Public Sub DrawDrawsTheChosenKindAndIgnoresAnAreaOutOfOrder()
        Dim satellite As Color = Centre()
        ' Kind index 15 gives a different picture from start-up. Index 0 is then chosen, but both
        ' later areas are refused (latitudes swapped, and a latitude of x), so the centre keeps
        ' the index-15 colour and the fields keep their text.
        FindControl(Of ComboBox)("comboMapKind").SelectedIndex = 15
        SetArea("-74.10", "40.80", "-74.00", "40.70")
        Click("btnDraw")
        Assert.Equal(New String() {"-74.1", "40.8", "-74", "40.7"}, Area())
        Dim taiwan As Color = Centre()
        Assert.NotEqual(satellite, taiwan)

        FindControl(Of ComboBox)("comboMapKind").SelectedIndex = 0
        For Each tried As String() In {New String() {"-74.10", "40.70", "-74.00", "40.80"}, New String() {"-74.10", "40.80", "-74.00", "x"}}
            SetArea(tried)
            Click("btnDraw")
            Assert.Equal(tried, Area())
            Assert.Equal(taiwan, Centre())
        Next
    End Sub

    <Fact>
    Public Sub DegreesAndDmsCarryTheAreaOverBothWays()
        Choose("radioDMS")
        ' The default right longitude -74.0036 has 0.0036 × 60 = 0.216 minutes, so 0 minutes and
        ' 0.216 × 60 = 12.96 seconds.
        Assert.Equal("-74", FindControl(Of TextBox)("txtRBLonD").Text)
        Assert.Equal("0", FindControl(Of TextBox)("txtRBLonM").Text)
        Assert.Equal(12.96, Double.Parse(FindControl(Of TextBox)("txtRBLonS").Text), 6)

        FindControl(Of TextBox)("txtRBLonS").Text = "0"
        Choose("radioDegree")
        AssertDegrees(-74.2336, 40.7028, -74.0, 40.7008)
        AssertASignBelowOneDegreeCarriesOverBothWays()
    End Sub

    <Fact>
    Public Sub LeavingADmsFieldThatIsNotANumberShowsInvalidValue()
        Dim box As TextBox = FindControl(Of TextBox)("txtLTLatS")
        ' An empty seconds field counts as not a number too.
        Assert.Equal("Invalid value", MessageOnLeaving(box, "", "btnDraw"))
        Assert.True(box.Focused)
        box.Text = "0"
    End Sub

    <Fact>
    Public Sub TheHomePageLabelOpensTheHomePageInTheBrowser()
        Assert.Equal("www.teltevel.com", HomePage())
    End Sub

    <Fact>
    Public Sub DrawShowsTheScaleOfTheAreaAcrossThePanel()
        Dim width As Double
        Using g As Graphics = Map().CreateGraphics()
            ' Pixels over dots per inch give inches, and 0.0254 turns those into metres of screen.
            width = Map().ClientSize.Width / g.DpiX * 0.0254
        End Using
        ' This is the east-west ground length of the default 0.23-degree span at its middle
        ' latitude on a 6371 km sphere, about 19.4 km. The scale is that length over the panel's
        ' screen width, within 1%.
        Dim ground As Double = 6371000 * Math.Cos(40.7018 * Math.PI / 180) * 0.23 * Math.PI / 180
        Dim label As Label = FindControl(Of Label)("labelScale")
        Assert.True(label.Visible)
        Assert.Matches("^Scale: 1/\d+$", label.Text)
        Dim scale As Double = Double.Parse(label.Text.Substring("Scale: 1/".Length))
        Assert.InRange(scale, ground / width * 0.99, ground / width * 1.01)

        ' Widening the span to 0.46 degrees, twice the default, must double the scale to within
        ' one.
        SetArea("-74.2336", "40.7028", "-73.7736", "40.7008")
        Click("btnDraw")
        Assert.InRange(Double.Parse(label.Text.Substring("Scale: 1/".Length)), scale * 2 - 1, scale * 2 + 1)
    End Sub

    <Fact>
    Public Sub TheArrowsMoveTheAreaAQuarterOfItsSpan()
        ' Each arrow shifts the area by a quarter of its span. In longitude that is 0.23 / 4 =
        ' 0.0575, so -74.2336 becomes -74.2911. In latitude it is 0.002 / 4 = 0.0005. The four
        ' moves end where they began.
        Click("btnLeft")
        AssertDegrees(-74.2911, 40.7028, -74.0611, 40.7008)
        Click("btnUp")
        AssertDegrees(-74.2911, 40.7033, -74.0611, 40.7013)
        Click("btnRight")
        AssertDegrees(-74.2336, 40.7033, -74.0036, 40.7013)
        Click("btnDown")
        AssertDegrees(-74.2336, 40.7028, -74.0036, 40.7008)
    End Sub

    <Fact>
    Public Sub MovingTheMouseOverTheMapShowsTheLevelAndThePlaceUnderIt()
        Dim size As Size = Map().ClientSize
        ' The level is the power of two at which a 360-degree world of 256-pixel tiles shows 0.23
        ' degrees across the panel. For an 800-pixel panel, log2(800 × 360 / 58.88) ≈ 12.26, which
        ' rounds to 12. A quarter across and halfway down reads -74.1761 and 40.7018.
        Dim level As Integer = CInt(Math.Round(Math.Log(size.Width * 360 / (0.23 * 256), 2)))
        Dim x As Integer = size.Width \ 4
        Dim y As Integer = size.Height \ 2
        Dim longitude As Double = -74.2336 + 0.23 * x / size.Width
        Dim latitude As Double = 40.7028 - 0.002 * y / size.Height
        Assert.Equal("Level: " & level & " Longitude: " & longitude.ToString("F4") & " Latitude: " & latitude.ToString("F4"), Position(x, y))
    End Sub

    <Fact>
    Public Sub ChoosingALevelShowsTheSameCentreAtThatLevel()
        ' Index 9 gives level 10. The centre stays at -74.1186, 40.7018, and the span becomes the
        ' width over 1024 tiles of 256 pixels around 360 degrees, about 1.0986 degrees for 800
        ' pixels.
        FindControl(Of ComboBox)("comboBoxMapLevel").SelectedIndex = 9
        FormDriver.Pump()
        Dim area As Double() = Degrees()
        Assert.Equal(-74.1186, (area(0) + area(2)) / 2, 9)
        Assert.Equal(40.7018, (area(1) + area(3)) / 2, 9)
        Assert.Equal(Map().ClientSize.Width * 360 / (256 * 1024.0), area(2) - area(0), 9)
        Assert.StartsWith("Level: 10 ", Position(10, 10))
    End Sub

    <Fact>
    Public Sub DrawingFetchesMissingTilesInTheBackgroundOrNoneWhenDownloadIsOff()
        Dim texts As New List(Of String)
        Dim label As Label = FindControl(Of Label)("labelDownloading")
        Dim wait As PictureBox = FindControl(Of PictureBox)("pictureWait")
        Dim waitShown As Boolean = False
        ' Every text the downloading label takes is kept, along with whether the wait picture was
        ' ever shown.
        AddHandler label.TextChanged, Sub() texts.Add(label.Text)
        AddHandler wait.VisibleChanged, Sub() waitShown = waitShown Or wait.Visible
        FindControl(Of CheckBox)("checkAsynchronous").Checked = True
        Dim background As String = FormDriver.NewFolder()
        PickMapFolder(background)
        WaitForDownloads()

        Dim tiles As Integer = IO.Directory.GetFiles(background).Length
        Assert.True(tiles > 1)
        Assert.True(waitShown)
        Assert.False(wait.Visible)
        ' Each fetched tile leaves one file and one progress text other than 0%. The 100% text is
        ' the one before the last.
        Assert.Equal(tiles, texts.Where(Function(text) text <> "Downloading 0%").Count())
        Assert.Equal("Downloading 100%", texts(texts.Count - 2))
        Assert.NotEqual(Map().BackColor.ToArgb(), Centre().ToArgb())

        ' With download off and an empty folder, nothing is fetched, so the map shows only its
        ' back colour.
        FindControl(Of CheckBox)("checkDownloadMap").Checked = False
        Dim empty As String = FormDriver.NewFolder()
        PickMapFolder(empty)
        Assert.Empty(IO.Directory.GetFiles(empty))
        Assert.Equal(Map().BackColor.ToArgb(), Centre().ToArgb())
    End Sub

    <Fact>
    Public Sub EachBackgroundBatchHidesTheIndicatorOnlyWhenAllItsTilesHaveArrived()
        FindControl(Of CheckBox)("checkAsynchronous").Checked = True
        PickMapFolder(FormDriver.NewFolder())
        WaitForDownloads()
        FindControl(Of ComboBox)("comboMapKind").SelectedIndex = 2
        ' A large area comes first, then one spanning a millionth of a degree each way. After
        ' each, the indicator and the wait picture must both be hidden.
        For Each area As String() In {New String() {"20", "48", "20.3", "45"}, New String() {"10.01", "45.010002", "10.010001", "45.010001"}}
            SetArea(area)
            Click("btnDraw")
            WaitForDownloads()
            Assert.False(FindControl(Of Label)("labelDownloading").Visible)
            Assert.False(FindControl(Of PictureBox)("pictureWait").Visible)
        Next
    End Sub

    <Fact>
    Public Sub TheFolderButtonMakesTheChosenFolderTheMapFolderAndRedrawsFromIt()
        Dim fetched As String = FormDriver.NewFolder()
        ' Picking a folder redraws from it, fetching the tiles it lacks. Returning to the filled
        ' folder with download off draws the same picture and writes no new tile.
        PickMapFolder(fetched)
        Dim tiles As Integer = IO.Directory.GetFiles(fetched).Length
        Assert.True(tiles > 1)
        Dim drawn As Color = Centre()
        Assert.NotEqual(Map().BackColor, drawn)

        FindControl(Of CheckBox)("checkDownloadMap").Checked = False
        PickMapFolder(FormDriver.NewFolder())
        Assert.Equal(Map().BackColor.ToArgb(), Centre().ToArgb())
        PickMapFolder(fetched)
        Assert.Equal(drawn, Centre())
        Assert.Equal(tiles, IO.Directory.GetFiles(fetched).Length)
    End Sub
End Class
