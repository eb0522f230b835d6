''' <summary>
''' Drives the download form only through its controls: the Download and LoadMap helpers set a kind
''' index and a folder, then click a button, and each Fact checks texts, file names or the centre
''' pixel afterwards. Tests that load first download into a fresh folder with the same kind index,
''' because LoadMap reads only the tiles that Download wrote there.
''' </summary>
Public Class MainFormTests
    Inherits MainFormTestBase(Of Global.DownloadMapVB.MainForm)

    ''' <summary>
    ''' List indexes start at 0 and levels at 1, so TickLevels(1, 2, 3) ticks indexes 0 to 2 and
    ''' unticks every other item.
    ''' </summary>
    Private Sub TickLevels(ByVal ParamArray levels As Integer())
        Dim list As CheckedListBox = FindControl(Of CheckedListBox)("checkedListBox1")
        For index As Integer = 0 To list.Items.Count - 1
            list.SetItemChecked(index, levels.Contains(index + 1))
        Next
    End Sub

    ''' <summary>Downloads the default area's tiles of a kind at the ticked levels into folder.</summary>
    Private Sub Download(ByVal kind As Integer, ByVal folder As String)
        FindControl(Of ComboBox)("comboMapKind").SelectedIndex = kind
        FindControl(Of TextBox)("txtSaveMapPath").Text = folder
        Click("btnDownload")
    End Sub

    ''' <summary>
    ''' Uses the load-side combo and path box, which are separate from the download side, so both
    ''' must be given the same kind index for the tiles to be found.
    ''' </summary>
    Private Sub LoadMap(ByVal kind As Integer, ByVal folder As String)
        FindControl(Of ComboBox)("comboLoadMapKind").SelectedIndex = kind
        FindControl(Of TextBox)("txtMapPath").Text = folder
        Click("btnLoadMap")
    End Sub

    <Fact>
    Public Sub StartShowsTheLicenceRefusalAndTheDefaults()
        Assert.Equal("User Status: Service time out", FindControl(Of Label)("labelUserStatus").Text)
        ' The startup defaults keep two decimals ("-74.00"), while after a load the expected text
        ' has no trailing zeros ("-74").
        Assert.Equal(New String() {"-74.25", "40.75", "-74.00", "40.70"}, Area())
        Dim levels As CheckedListBox = FindControl(Of CheckedListBox)("checkedListBox1")
        Assert.Equal(18, levels.Items.Count)
        ' Levels 1 to 12, which are indexes 0 to 11, start ticked.
        Assert.Equal(Enumerable.Range(0, 12), levels.CheckedIndices.Cast(Of Integer)())
        Dim maps As String = Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "\\Maps"
        Assert.Equal(maps, FindControl(Of TextBox)("txtSaveMapPath").Text)
        Assert.Equal(maps, FindControl(Of TextBox)("txtMapPath").Text)
    End Sub

    <Fact>
    Public Sub LoadMapDrawsTheChosenKindFromTheMapFolder()
        Dim folder As String = FormDriver.NewFolder()
        Download(3, folder)
        LoadMap(3, folder)

        Assert.Equal(New String() {"-74.25", "40.75", "-74", "40.7"}, Area())
        ' A centre pixel that is not gray is taken as a sign that tiles were drawn.
        Assert.NotEqual(Color.Gray.ToArgb(), Centre().ToArgb())
    End Sub

    <Fact>
    Public Sub DegreesAndDmsCarryTheAreaOverBothWays()
        Choose("radioDMS")
        Assert.Equal(New String() {"-74", "15", "0"}, Texts("txtLTLonD", "txtLTLonM", "txtLTLonS"))
        Assert.Equal(New String() {"40", "45", "0"}, Texts("txtLTLatD", "txtLTLatM", "txtLTLatS"))

        ' 40° 30′ 0″ becomes 40 + 30/60 = 40.5 when the form switches back to degrees.
        FindControl(Of TextBox)("txtRBLatM").Text = "30"
        Choose("radioDegree")
        AssertDegrees(-74.25, 40.75, -74.0, 40.5)
        AssertASignBelowOneDegreeCarriesOverBothWays()
    End Sub

    <Fact>
    Public Sub LeavingADmsFieldThatIsNotANumberShowsInvalidValue()
        Dim box As TextBox = FindControl(Of TextBox)("txtRBLonM")
        ' "--" does not parse as a number, so leaving the box toward btnLoadMap shows the message
        ' and focus stays in the box.
        Assert.Equal("Invalid value", MessageOnLeaving(box, "--", "btnLoadMap"))
        Assert.True(box.Focused)
        box.Text = "0"
    End Sub

    <Fact>
    Public Sub TheHomePageLabelOpensTheHomePageInTheBrowser()
        Assert.Equal("www.teltevel.com", HomePage())
    End Sub

    <Fact>
    Public Sub TheLevelListOffers18LevelsForTheSatelliteKindsAnd19ForTheOthers()
        Dim kinds As ComboBox = FindControl(Of ComboBox)("comboMapKind")
        Dim levels As CheckedListBox = FindControl(Of CheckedListBox)("checkedListBox1")
        ' Each pair is a kind index and its expected level count: indexes 0 and 1 give 18, and
        ' indexes 2, 3 and 15 give 19.
        For Each kindAndCount As Integer() In {({3, 19}), ({2, 19}), ({1, 18}), ({0, 18}), ({15, 19})}
            kinds.SelectedIndex = kindAndCount(0)
            Assert.Equal(kindAndCount(1), levels.Items.Count)
        Next
        Assert.Equal("Level 19 0.25m", levels.Items(18))
    End Sub

    <Fact>
    Public Sub DownloadWritesTheTilesOfTheTickedLevelsIntoThePickedSaveFolder()
        Dim folder As String = FormDriver.NewFolder()
        FindControl(Of ComboBox)("comboMapKind").SelectedIndex = 2
        TickLevels(1, 2, 3)
        ' The button is clicked, and the folder dialog it opens is answered with the new folder.
        FormDriver.Answer(Sub() Click("btnSelectSavePath"), Sub(dialog) FormDriver.PickFolder(dialog, folder))
        Assert.Equal(folder, FindControl(Of TextBox)("txtSaveMapPath").Text)
        Click("btnDownload")

        ' A tile's file is named kind_level_column_row.png; this small area lies in one tile a level.
        Dim tiles As String() = IO.Directory.GetFiles(folder).Select(Function(f) IO.Path.GetFileName(f)).OrderBy(Function(f) f).ToArray()
        ' Three ticked levels give three files, each with a different column and row.
        Assert.Equal(New String() {"2_1_0_0.png", "2_2_1_1.png", "2_3_2_3.png"}, tiles)

        Dim current As String = Environment.CurrentDirectory
        ' With an empty save path and a fresh current directory, the assertion shows that nothing
        ' is written there.
        Environment.CurrentDirectory = FormDriver.NewFolder()
        Try
            Download(2, "")
            Assert.Empty(IO.Directory.GetFileSystemEntries(Environment.CurrentDirectory))
        Finally
            Environment.CurrentDirectory = current
        End Try
    End Sub

    <Fact>
    Public Sub LoadMapDrawsOnlyTheFoldersTilesAndAMissingFolderDoesNothing()
        Dim folder As String = FormDriver.NewFolder()
        Download(3, folder)
        Dim downloaded As Integer = IO.Directory.GetFiles(folder).Length

        ' The folder holds only kind 3 tiles, so loading kind 0 leaves the centre gray.
        LoadMap(0, folder)
        Assert.Equal(Color.Gray.ToArgb(), Centre().ToArgb())
        LoadMap(3, folder)
        Dim street As Color = Centre()
        Assert.NotEqual(Color.Gray.ToArgb(), street.ToArgb())
        ' Loading neither adds nor removes files.
        Assert.Equal(downloaded, IO.Directory.GetFiles(folder).Length)

        Dim missing As String = IO.Path.Combine(folder, "missing")
        ' The edited text, the centre pixel and the missing folder all stay as they were, which
        ' shows that a load from a missing folder changes nothing.
        FindControl(Of TextBox)("txtLTLon").Text = "-74.30"
        LoadMap(0, missing)
        Assert.Equal("-74.30", FindControl(Of TextBox)("txtLTLon").Text)
        Assert.Equal(street, Centre())
        Assert.False(IO.Directory.Exists(missing))
    End Sub
End Class
