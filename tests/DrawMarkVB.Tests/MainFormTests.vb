''' <summary>
''' Checks the mark-drawing form through the shared base. Each test starts from the form shown with
''' its default area, fills fields and clicks buttons, then reads field texts, list rows or screen
''' pixels of the map panel. Pixel checks rely on At, which places a point from the area fields, so
''' those fields must read degrees. Marks reach the map only once Draw is clicked.
''' </summary>
Public Class MainFormTests
    Inherits MainFormTestBase(Of Global.DrawMarkVB.MainForm)

    Private Function Shot() As Bitmap
        Return FormDriver.Shot(Map())
    End Function

    ''' <summary>Where a place lies in the map panel for the area in the fields.</summary>
    Private Function At(ByVal longitude As Double, ByVal latitude As Double) As Point
        ' Works by straight proportion: longitude runs across the width, and latitude runs down
        ' from the top latitude. In the default area, -74.1186, 40.7018 is halfway along both
        ' spans, so it lands at the panel's middle.
        Dim size As Size = Map().ClientSize
        Return New Point(
            CInt((longitude - Field("txtLTLon")) / (Field("txtRBLon") - Field("txtLTLon")) * size.Width),
            CInt((Field("txtLTLat") - latitude) / (Field("txtLTLat") - Field("txtRBLat")) * size.Height))
    End Function

    ''' <summary>
    ''' Searches a box 17 pixels wide and 25 tall, whose bottom row is the place, for an exact ARGB
    ''' match, since a pin stands above its point. GetPixel throws outside the bitmap, so the place
    ''' needs 8 pixels on each side and 24 above.
    ''' </summary>
    Private Shared Function PinNear(ByVal picture As Bitmap, ByVal place As Point, ByVal color As Color) As Boolean
        For x As Integer = place.X - 8 To place.X + 8
            For y As Integer = place.Y - 24 To place.Y
                If picture.GetPixel(x, y).ToArgb() = color.ToArgb() Then
                    Return True
                End If
            Next
        Next
        Return False
    End Function

    Private Sub AddMark(ByVal longitude As String, ByVal latitude As String)
        FindControl(Of TextBox)("txtMarkLon").Text = longitude
        FindControl(Of TextBox)("txtMarkLat").Text = latitude
        Click("btnAddMark")
    End Sub

    <Fact>
    Public Sub StartShowsTheLicenceRefusalAndDrawsTheDefaultArea()
        Assert.Equal("User Status: Service time out", FindControl(Of Label)("labelUserStatus").Text)
        Assert.Equal(New String() {"-74.2336", "40.7028", "-74.0036", "40.7008"}, Area())
        ' The default area is drawn at start-up, so the map's middle is not the panel's back
        ' colour.
        Assert.NotEqual(Map().BackColor.ToArgb(), Centre().ToArgb())
    End Sub

    <Fact>
    Public Sub DrawDrawsTheChosenKindAndAreaAndPaintDrawsItAgain()
        ' Kind index 2 draws a different picture from start-up. The fields come back with trailing
        ' zeros dropped, and a plain repaint shows the same colour again.
        Dim satellite As Color = Centre()
        FindControl(Of ComboBox)("comboMapKind").SelectedIndex = 2
        SetArea("-74.10", "40.80", "-74.00", "40.70")
        Click("btnDraw")

        Assert.Equal(New String() {"-74.1", "40.8", "-74", "40.7"}, Area())
        Dim terrain As Color = Centre()
        Assert.NotEqual(satellite, terrain)

        Map().Refresh()
        Assert.Equal(terrain, Centre())
    End Sub

    <Fact>
    Public Sub DrawIgnoresAnAreaOutOfOrderOrBeyondTheEarthOrThatDoesNotParse()
        ' Index 2 is chosen but every area is refused, so the centre keeps the start-up colour.
        ' The refused areas are left and right swapped, top and bottom swapped, a right longitude
        ' of 180, a bottom latitude of -90 and a latitude that is not a number, each left as
        ' typed.
        Dim before As Color = Centre()
        FindControl(Of ComboBox)("comboMapKind").SelectedIndex = 2
        Dim areas As String()() = {
            New String() {"-74.00", "40.80", "-74.20", "40.70"},
            New String() {"-74.20", "40.70", "-74.00", "40.80"},
            New String() {"-74.20", "40.80", "180.00", "40.70"},
            New String() {"-74.20", "40.80", "-74.00", "-90.0"},
            New String() {"-74.20", "north", "-74.00", "40.70"}}
        For Each tried As String() In areas
            SetArea(tried)
            Click("btnDraw")
            Assert.Equal(tried, Area())
            Assert.Equal(before, Centre())
        Next
    End Sub

    <Fact>
    Public Sub DegreesAndDmsCarryTheAreaOverBothWays()
        Choose("radioDMS")
        ' -74.2336 gives 0.2336 × 60 = 14.016 minutes, so 14 minutes and 0.016 × 60 = 0.96
        ' seconds. 40.7008 gives 42.048 minutes, so 42 minutes and 2.88 seconds.
        Assert.Equal("-74", FindControl(Of TextBox)("txtLTLonD").Text)
        Assert.Equal("14", FindControl(Of TextBox)("txtLTLonM").Text)
        Assert.Equal(0.96, Field("txtLTLonS"), 6)
        Assert.Equal("40", FindControl(Of TextBox)("txtRBLatD").Text)
        Assert.Equal("42", FindControl(Of TextBox)("txtRBLatM").Text)
        Assert.Equal(2.88, Field("txtRBLatS"), 6)

        ' Zeroing the right longitude's minutes and seconds leaves exactly -74 degrees, while the
        ' other three fields come back to their old degrees.
        FindControl(Of TextBox)("txtRBLonM").Text = "0"
        FindControl(Of TextBox)("txtRBLonS").Text = "0"
        Choose("radioDegree")
        AssertDegrees(-74.2336, 40.7028, -74.0, 40.7008)
        AssertASignBelowOneDegreeCarriesOverBothWays()
    End Sub

    <Fact>
    Public Sub LeavingADmsOrMarkFieldThatIsNotANumberShowsInvalidValue()
        For Each name As String In {"txtRBLonS", "txtMarkLon"}
            Dim box As TextBox = FindControl(Of TextBox)(name)
            Assert.Equal("Invalid value", MessageOnLeaving(box, "12a", "btnDraw"))
            Assert.True(box.Focused)
            ' After the box is answered, the bad text stays focused and selected for correcting.
            Assert.Equal("12a", box.SelectedText)
            box.Text = "0"
        Next
    End Sub

    <Fact>
    Public Sub TheHomePageLabelOpensTheHomePageInTheBrowser()
        Assert.Equal("www.teltevel.example", HomePage())
    End Sub

    <Fact>
    Public Sub AddListsAPinAndDrawsItInTheColourOfTheChosenRadio()
        ' The first mark takes the red pin chosen at start-up and keeps it after the white radio
        ' is picked for the second mark.
        AddMark("-74.1186", "40.7018")
        FindControl(Of RadioButton)("radioBtnPinWhite").PerformClick()
        AddMark("-74.05", "40.7018")
        Click("btnDraw")

        Dim rows As ListView.ListViewItemCollection = FindControl(Of ListView)("listView1").Items
        Assert.Equal(New String() {"-74.1186 40.7018", "-74.05 40.7018"}, rows.Cast(Of ListViewItem)().Select(Function(r) r.Text & " " & r.SubItems(1).Text))
        Using picture As Bitmap = Shot()
            Assert.True(PinNear(picture, At(-74.1186, 40.7018), Color.Red))
            Assert.False(PinNear(picture, At(-74.1186, 40.7018), Color.Blue))
            Assert.True(PinNear(picture, At(-74.05, 40.7018), Color.White))
            Assert.False(PinNear(picture, At(-74.05, 40.7018), Color.Red))
        End Using
    End Sub

    <Fact>
    Public Sub AddDrawsThePickedPictureAnchoredAsChosen()
        ' An all-magenta 16 × 16 bitmap in a fresh temp folder, so its pixels can be found by
        ' exact colour.
        Dim file As String = IO.Path.Combine(FormDriver.NewFolder(), "mark.bmp")
        Using picture As New Bitmap(16, 16)
            Using g As Graphics = Graphics.FromImage(picture)
                g.Clear(Color.Magenta)
            End Using
            picture.Save(file, Imaging.ImageFormat.Bmp)
        End Using
        ' With the system icon off and no picture picked yet, Add lists nothing.
        FindControl(Of CheckBox)("checkSysIcon").Checked = False
        Click("btnAddMark")
        Assert.Empty(FindControl(Of ListView)("listView1").Items)
        FormDriver.Answer(Sub() Click("btnSelImageFile"), Sub(dialog) FormDriver.PickFile(dialog, file))
        Assert.NotNull(FindControl(Of PictureBox)("picPreview").Image)

        ' LeftTop, LeftBottom, RightBottom, RightTop and Center put the 16 pixels' middle on one side
        ' of the place, and nothing on the other.
        Dim middle As Point() = {New Point(8, 8), New Point(8, -8), New Point(-8, -8), New Point(-8, 8), New Point(0, 0)}
        ' For Center, 12 pixels to the right lies past the picture's half width of 8.
        Dim outside As Point() = {New Point(-8, -8), New Point(-8, 8), New Point(8, 8), New Point(8, -8), New Point(12, 0)}
        ' Marks 0.04 degrees apart, about a sixth of the 0.23-degree span, keep the pictures
        ' apart. Each mark takes the anchor chosen before its add.
        Dim longitudes As Double() = {-74.2, -74.16, -74.12, -74.08, -74.04}
        For anchor As Integer = 0 To middle.Length - 1
            FindControl(Of ComboBox)("comboBoxDrawType").SelectedIndex = anchor
            AddMark(longitudes(anchor).ToString(), "40.7018")
        Next
        Click("btnDraw")

        Using picture As Bitmap = Shot()
            For anchor As Integer = 0 To middle.Length - 1
                Dim place As Point = At(longitudes(anchor), 40.7018)
                Assert.Equal(Color.Magenta.ToArgb(), picture.GetPixel(place.X + middle(anchor).X, place.Y + middle(anchor).Y).ToArgb())
                Assert.NotEqual(Color.Magenta.ToArgb(), picture.GetPixel(place.X + outside(anchor).X, place.Y + outside(anchor).Y).ToArgb())
            Next
        End Using
    End Sub

    <Fact>
    Public Sub DeleteRemovesTheSelectedRowAndItsMarkAndSelectsTheNextRow()
        ' Whether a longitude that is not a number throws or not is ignored. It adds no row, as
        ' the rows left after the delete show.
        Record.Exception(Sub() AddMark("west", "40.7018"))
        AddMark("-74.20", "40.7018")
        AddMark("-74.12", "40.7018")
        AddMark("-74.04", "40.7018")
        Dim list As ListView = FindControl(Of ListView)("listView1")

        ' Deleting the middle row selects the row that moves into its place. Deleting the last row
        ' then selects the row before it.
        list.Items(1).Selected = True
        Click("btnDel")
        Assert.Equal(New String() {"-74.20", "-74.04"}, list.Items.Cast(Of ListViewItem)().Select(Function(r) r.Text))
        Assert.True(list.Items(1).Selected)

        Click("btnDraw")
        Using picture As Bitmap = Shot()
            Assert.True(PinNear(picture, At(-74.2, 40.7018), Color.Red))
            ' Only remaining marks are drawn, so there is no red pin at the deleted place.
            Assert.False(PinNear(picture, At(-74.12, 40.7018), Color.Red))
            Assert.True(PinNear(picture, At(-74.04, 40.7018), Color.Red))
        End Using

        Click("btnDel")
        Assert.Equal("-74.20", list.Items.Cast(Of ListViewItem)().Single().Text)
        Assert.True(list.Items(0).Selected)
    End Sub
End Class
