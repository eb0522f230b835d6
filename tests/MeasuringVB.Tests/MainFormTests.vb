''' <summary>
''' Checks the measuring form by raising mouse-down and mouse-move events on the map panel and
''' reading the listed places and the result field. Expected lengths and areas come from
''' MetresPerPixel, which assumes the default area, so each measuring test works on the area shown
''' at start-up.
''' </summary>
Public Class MainFormTests
    Inherits MainFormTestBase(Of Global.MeasuringVB.MainForm)

    Private Sub ClickMap(ByVal x As Integer, ByVal y As Integer)
        ' A left-button press acts as one click on the map while Length or Area is active.
        FormDriver.Raise(Map(), "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, x, y, 0))
    End Sub

    Private Sub MoveOverMap(ByVal x As Integer, ByVal y As Integer)
        FormDriver.Raise(Map(), "OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, x, y, 0))
    End Sub

    Private Function Rows() As String()
        Return FindControl(Of ListView)("listView1").Items.Cast(Of ListViewItem)().Select(Function(r) r.Text & " " & r.SubItems(1).Text).ToArray()
    End Function

    ''' <summary>Metres a pixel of the panel spans, across and down, in the default area.</summary>
    Private Function MetresPerPixel() As SizeF
        Dim size As Size = Map().ClientSize
        ' Metres per degree of arc on a 6371 km sphere, about 111,195. The horizontal figure is
        ' scaled by the cosine of the middle latitude, so on an 800-pixel panel a pixel spans
        ' about 24.2 m east-west.
        Dim degree As Double = 6371000 * Math.PI / 180
        Return New SizeF(CSng(0.23 / size.Width * degree * Math.Cos(40.7018 * Math.PI / 180)), CSng(0.002 / size.Height * degree))
    End Function

    <Fact>
    Public Sub StartShowsTheLicenceRefusalAndDrawsTheDefaultArea()
        Assert.Equal("User Status: Service time out", FindControl(Of Label)("labelUserStatus").Text)
        Assert.Equal(New String() {"-74.2336", "40.7028", "-74.0036", "40.7008"}, Area())
        Assert.NotEqual(Map().BackColor.ToArgb(), Centre().ToArgb())
    End Sub

    <Fact>
    Public Sub DrawDrawsTheChosenKindAndEnablesMeasuring()
        ' Start-up draws kind index 3 and enables both measure buttons.
        Assert.Equal(3, FindControl(Of ComboBox)("comboMapKind").SelectedIndex)
        Assert.True(FindControl(Of Button)("btnLength").Enabled)
        Assert.True(FindControl(Of Button)("btnArea").Enabled)
        Dim street As Color = Centre()
        FindControl(Of ComboBox)("comboMapKind").SelectedIndex = 0
        FindControl(Of TextBox)("txtRBLat").Text = "40.70"
        Click("btnDraw")

        Assert.Equal(New String() {"-74.2336", "40.7028", "-74.0036", "40.7"}, Area())
        Assert.NotEqual(street, Centre())
    End Sub

    <Fact>
    Public Sub DegreesAndDmsCarryTheAreaOverBothWays()
        Choose("radioDMS")
        Assert.Equal(New String() {"-74", "14", "40", "42"}, Texts("txtLTLonD", "txtLTLonM", "txtLTLatD", "txtLTLatM"))

        ' Changing only the degrees of the top latitude moves it by exactly one. Its minutes and
        ' seconds come back unchanged.
        FindControl(Of TextBox)("txtLTLatD").Text = "41"
        Choose("radioDegree")
        AssertDegrees(-74.2336, 41.7028, -74.0036, 40.7008)
        AssertASignBelowOneDegreeCarriesOverBothWays()
    End Sub

    <Fact>
    Public Sub LeavingADmsFieldThatIsNotANumberShowsInvalidValue()
        Dim box As TextBox = FindControl(Of TextBox)("txtRBLatD")
        ' A letter before the digits makes the degrees field not a number.
        Assert.Equal("Invalid value", MessageOnLeaving(box, "N40", "btnDraw"))
        Assert.True(box.Focused)
        box.Text = "40"
    End Sub

    <Fact>
    Public Sub TheHomePageLabelOpensTheHomePageInTheBrowser()
        Assert.Equal("www.teltevel.com", HomePage())
    End Sub

    <Fact>
    Public Sub LengthListsEachClickedPlaceAndShowsTheMetresAlongThem()
        Click("btnLength")
        Assert.Equal("M", FindControl(Of Label)("labelUnit").Text)
        ' Two clicks on one row, a pixel count worth 1000 m apart, must list both places to four
        ' decimals and give 990 to 1010 m.
        Dim across As Integer = CInt(1000 / MetresPerPixel().Width)
        ClickMap(100, 200)
        ClickMap(100 + across, 200)

        Dim size As Size = Map().ClientSize
        Dim place As Func(Of Integer, Integer, String) =
            Function(x, y) (-74.2336 + 0.23 * x / size.Width).ToString("F4") & " " & (40.7028 - 0.002 * y / size.Height).ToString("F4")
        Assert.Equal(New String() {place(100, 200), place(100 + across, 200)}, Rows())
        Assert.InRange(Double.Parse(FindControl(Of TextBox)("txtResult").Text), 990, 1010)
    End Sub

    <Fact>
    Public Sub AreaShowsTheSquareMetresInsideTheClickedPlaces()
        Click("btnArea")
        Assert.Equal("M2", FindControl(Of Label)("labelUnit").Text)
        For Each corner As Point In {New Point(100, 100), New Point(200, 100), New Point(200, 300), New Point(100, 300)}
            ClickMap(corner.X, corner.Y)
        Next

        Dim metres As SizeF = MetresPerPixel()
        ' The clicked rectangle is 100 by 200 pixels, so its area is 100 pixel widths of metres
        ' times 200 pixel heights, within 1%.
        Dim expected As Double = 100 * metres.Width * 200 * metres.Height
        Assert.Equal(4, Rows().Length)
        Assert.InRange(Double.Parse(FindControl(Of TextBox)("txtResult").Text), expected * 0.99, expected * 1.01)
    End Sub

    <Fact>
    Public Sub CancelClearsTheMeasureAndLetsLengthAndAreaBePressedAgain()
        Click("btnLength")
        ClickMap(100, 100)
        ClickMap(300, 100)
        ' After Cancel, a further map click must list nothing, so measuring is stopped and not
        ' just cleared.
        Click("btnCacel")

        Assert.Empty(Rows())
        Assert.Equal("", FindControl(Of TextBox)("txtResult").Text)
        Assert.False(FindControl(Of Label)("labelUnit").Visible)
        Assert.True(FindControl(Of Button)("btnLength").Enabled)
        Assert.True(FindControl(Of Button)("btnArea").Enabled)
        Assert.False(FindControl(Of Button)("btnCacel").Enabled)
        ClickMap(200, 100)
        Assert.Empty(Rows())
    End Sub

    <Fact>
    Public Sub MeasuringGoesOnWithoutTheOutlineAndCursorsThatNeedWindowsDlls()
        Click("btnLength")
        ' The cursor stays the default, and moves between clicks add no rows. Two clicks 100
        ' pixels apart on one row give 100 pixels' worth of metres.
        Assert.Equal(Cursors.Default, Map().Cursor)
        ClickMap(100, 100)
        MoveOverMap(150, 120)
        MoveOverMap(180, 100)
        ClickMap(200, 100)
        MoveOverMap(400, 250)

        Assert.Equal(2, Rows().Length)
        Dim expected As Double = 100 * MetresPerPixel().Width
        Assert.InRange(Double.Parse(FindControl(Of TextBox)("txtResult").Text), expected * 0.99, expected * 1.01)
    End Sub
End Class
