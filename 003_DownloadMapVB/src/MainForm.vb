''' <summary>
''' Lets a user enter a latitude/longitude rectangle in decimal degrees or in degree-minute-second
''' fields, download map tiles for the checked zoom levels into a folder, and draw cached tiles into
''' panelMapView. GetBLRect reads whichever entry panel is visible and returns Nothing when any
''' field fails to parse; SetBLRect writes a rectangle back, and switching the radio button chains
''' the two to convert between formats. The shared m_IMapView is created in the Load handler and
''' disposed when the form closes; downloads set its IsDownloadMap to True, and loading sets its
''' cache path and IsDownloadMap to False before drawing. Paint and resize redraw only after a
''' successful load has set m_bHasDraw, using the map kind that load stored in m_eMAP_KIND.
''' </summary>
Public Class MainForm

    ' Attributes
    Private WithEvents m_IMapView As MapViewSDK.MapView.IMapView = Nothing
    ''' <summary>
    ''' Map kind used by every DrawMap call; only btnLoadMap_Click changes it, so drawing follows
    ''' the load combo's choice, never the download combo's.
    ''' </summary>
    Private m_eMAP_KIND As MapViewSDK.MapView.MAP_KIND = MapViewSDK.MapView.MAP_KIND.MK_SATELLITE_MAP
    ''' <summary>
    ''' Stays False until btnLoadMap_Click parses a rectangle, so Paint and SizeChanged draw nothing
    ''' before the first load; nothing resets it afterwards.
    ''' </summary>
    Private m_bHasDraw As Boolean = False

    ' Operations
    Private Sub DrawMap(ByVal drawRect As System.Drawing.Rectangle, ByVal rect As MapViewSDK.Core.BLRect)
        ' -90.0 <= Latitude <= 90.0
        ' LeftTop.Longitude < RightBottom.Longitude
        ' LeftTop.Latitude > RightBottom.Latitude
        If (rect.LeftTop.Latitude > rect.RightBottom.Latitude And _
            rect.LeftTop.Longitude < rect.RightBottom.Longitude And _
            rect.LeftTop.Latitude < 90 And rect.RightBottom.Latitude > -90 And _
            rect.LeftTop.Longitude > -180 And rect.RightBottom.Longitude < 180) Then

            ' get a BLRect
            SetBLRect(rect)

            ' Draw map
            Dim g As System.Drawing.Graphics = Me.panelMapView.CreateGraphics()

            ' fill background with gray
            Dim bgBrush As New System.Drawing.SolidBrush(Color.Gray)
            ' Reached only when the rectangle passed the strict bounds check above (a latitude of
            ' exactly 90 or a swapped corner fails it, and then the panel is left untouched). The
            ' whole client area is cleared before the map is drawn into drawRect.
            g.FillRectangle(bgBrush, Me.panelMapView.ClientRectangle)
            bgBrush.Dispose()

            ' LOAD_SUCCESS - success
            Dim nLoadMapRes As Integer = 0
            Try
                ' Exceptions from the draw are written to the console and not rethrown, so a
                ' failed draw during Paint or a resize does not escape the event handler.
                m_IMapView.DrawMap(m_eMAP_KIND, g, drawRect, rect, nLoadMapRes)
            Catch ex As MapViewSDK.Exception.MapViewException
                System.Console.WriteLine(ex.Message)
            Catch ex As System.Exception
                System.Console.WriteLine(ex.Message)
            End Try
            ' Reached whether or not the draw threw, because both Catch blocks swallow the
            ' exception.
            g.Dispose()
        End If

    End Sub

    ''' <summary>
    ''' Writes the rectangle into whichever entry panel is visible, the reverse of GetBLRect;
    ''' DrawMap calls it so the fields show the exact rectangle being drawn.
    ''' </summary>
    Private Sub SetBLRect(ByVal rect As MapViewSDK.Core.BLRect)
        ' GetBLRect returns Nothing on a parse failure; in that case the fields keep their current
        ' text.
        If IsNothing(rect) Then Exit Sub

        ' Degree 
        If Me.panelDegree.Visible Then
            Me.txtLTLon.Text = rect.LeftTop.Longitude.ToString()
            Me.txtLTLat.Text = rect.LeftTop.Latitude.ToString()
            Me.txtRBLon.Text = rect.RightBottom.Longitude.ToString()
            Me.txtRBLat.Text = rect.RightBottom.Latitude.ToString()
        Else ' DMS 
            ' d, m and s are reused for all four conversions; each GetDMSValueFromDegree call
            ' overwrites all three through ByRef.
            Dim d As Double = 0
            Dim m As Double = 0
            Dim s As Double = 0

            ' LeftTop
            Call GetDMSValueFromDegree( _
                rect.LeftTop.Longitude, d, m, s)
            Me.txtLTLonD.Text = d.ToString()
            Me.txtLTLonM.Text = m.ToString()
            ' Seconds keep their fraction, so ToString can show many decimals, e.g. 40.7512 gives
            ' 40, 45 and about 4.32.
            Me.txtLTLonS.Text = s.ToString()

            Call GetDMSValueFromDegree( _
                rect.LeftTop.Latitude, d, m, s)
            Me.txtLTLatD.Text = d.ToString()
            Me.txtLTLatM.Text = m.ToString()
            Me.txtLTLatS.Text = s.ToString()

            ' RightBottom
            Call GetDMSValueFromDegree( _
                rect.RightBottom.Longitude, d, m, s)
            Me.txtRBLonD.Text = d.ToString()
            Me.txtRBLonM.Text = m.ToString()
            Me.txtRBLonS.Text = s.ToString()

            Call GetDMSValueFromDegree( _
                rect.RightBottom.Latitude, d, m, s)
            Me.txtRBLatD.Text = d.ToString()
            Me.txtRBLatM.Text = m.ToString()
            Me.txtRBLatS.Text = s.ToString()
        End If

    End Sub

    Private Sub GetDMSValueFromDegree( _
        ByVal degree As Double, _
        ByRef d As Double, ByRef m As Double, ByRef s As Double)

        ' Example for 40.75: d = 40, m = Int(0.75 * 60) = 45, s = (45 - 45) * 60 = 0. The minutes
        ' and seconds come from the magnitude only, so the sign rides on d, or, when d is 0, on
        ' the first of m and s that is not 0: -0.5 gives 0, -30, 0.
        d = Fix(degree)
        m = Int((Math.Abs(degree) - Math.Abs(d)) * 60)
        s = ((Math.Abs(degree) - Math.Abs(d)) * 60 - m) * 60
        ' GetDegreeValueFromDMS treats a sign on any of the three parts as negative, so this
        ' placement lets a small negative value such as -0.5 survive the round trip back to
        ' degrees.
        If d = 0 And degree < 0 And m <> 0 Then
            m = -m
        ElseIf d = 0 And degree < 0 Then
            s = -s
        End If

    End Sub

    ''' <summary>
    ''' Builds a new BLRect from the visible panel's text. A failure in any one field discards the
    ''' whole rectangle, and every caller checks for Nothing before using the result.
    ''' </summary>
    Private Function GetBLRect() As MapViewSDK.Core.BLRect
        Dim rect As New MapViewSDK.Core.BLRect
        Try
            ' Degree
            If Me.panelDegree.Visible Then
                ' Double.Parse uses the current culture, matching the format ToString writes in
                ' SetBLRect, so the decimal separator follows the user's locale.
                rect.LeftTop.Longitude = Double.Parse(Me.txtLTLon.Text.Trim())
                rect.LeftTop.Latitude = Double.Parse(Me.txtLTLat.Text.Trim())
                rect.RightBottom.Longitude = Double.Parse(Me.txtRBLon.Text.Trim())
                rect.RightBottom.Latitude = Double.Parse(Me.txtRBLat.Text.Trim())
            Else ' DMS
                Dim d As Double = Double.Parse(Me.txtLTLatD.Text.Trim())
                Dim m As Double = Double.Parse(Me.txtLTLatM.Text.Trim())
                Dim s As Double = Double.Parse(Me.txtLTLatS.Text.Trim())
                rect.LeftTop.Latitude = GetDegreeValueFromDMS(d, m, s)

                d = Double.Parse(Me.txtLTLonD.Text.Trim())
                m = Double.Parse(Me.txtLTLonM.Text.Trim())
                s = Double.Parse(Me.txtLTLonS.Text.Trim())
                rect.LeftTop.Longitude = GetDegreeValueFromDMS(d, m, s)

                d = Double.Parse(Me.txtRBLatD.Text.Trim())
                m = Double.Parse(Me.txtRBLatM.Text.Trim())
                s = Double.Parse(Me.txtRBLatS.Text.Trim())
                rect.RightBottom.Latitude = GetDegreeValueFromDMS(d, m, s)

                d = Double.Parse(Me.txtRBLonD.Text.Trim())
                m = Double.Parse(Me.txtRBLonM.Text.Trim())
                s = Double.Parse(Me.txtRBLonS.Text.Trim())
                rect.RightBottom.Longitude = GetDegreeValueFromDMS(d, m, s)
            End If
        Catch ex As System.Exception
            ' An empty or non-numeric field lands here; the partly filled rectangle is dropped
            ' rather than returned with default corners.
            rect = Nothing
        End Try

        Return rect
    End Function

    ''' <summary>
    ''' No range check is made here; out-of-range results are rejected later by the bounds check in
    ''' DrawMap.
    ''' </summary>
    Private Function GetDegreeValueFromDMS(ByVal d As Double, ByVal m As Double, ByVal s As Double) As Double

        ' A sign on any of d, m and s makes the value negative, built from their magnitudes.
        ' Example: d = -74, m = 15, s = 0 gives -74.25, and d = 0, m = -30, s = 0 gives -0.5.
        If (d < 0 Or m < 0 Or s < 0) Then
            Return -(Math.Abs(d) + Math.Abs(m) / 60 + Math.Abs(s) / 3600)
        Else
            Return d + m / 60 + s / 3600
        End If

    End Function

    ''' <summary>
    ''' Creates and initializes the map view, reports the user status, then fills the form's default
    ''' coordinates, levels and folders.
    ''' </summary>
    Private Sub MainForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        m_IMapView = New MapViewSDK.MapView.IMapView()

        ' if need extra register then call function ExtraRegister()
        ' according to your registecode
        Dim registerCode As String = String.Empty
        ' The Select below shows whatever value eUserStatus holds after Init, including when Init
        ' throws and the exception is only logged.
        Dim eUserStatus As MapViewSDK.MapView.USER_STATUS = MapViewSDK.MapView.USER_STATUS.ENUM_REGISTER
        Try
            m_IMapView.Init(registerCode, eUserStatus)
        Catch ex As MapViewSDK.Exception.MapViewException
            System.Console.WriteLine(ex.Message)
        Catch ex As System.Exception
            System.Console.WriteLine(ex.Message)
        End Try

        ' A status not listed here leaves the label's designer text unchanged.
        Select Case eUserStatus
            Case MapViewSDK.MapView.USER_STATUS.ENUM_REGISTER

                Me.labelUserStatus.Text = "User Status: Register"

            Case MapViewSDK.MapView.USER_STATUS.ENUM_TRY

                Me.labelUserStatus.Text = "User Status: Try"

            Case MapViewSDK.MapView.USER_STATUS.ENUM_TRYTIMEOUT

                Me.labelUserStatus.Text = "User Status: Trying time out"

            Case MapViewSDK.MapView.USER_STATUS.ENUM_CONNECTSERVER_TIMEOUT

                Me.labelUserStatus.Text = "User Status: Connect server time out"

            Case MapViewSDK.MapView.USER_STATUS.ENUM_SERVICE_TIMEOUT

                Me.labelUserStatus.Text = "User Status: Service time out"

                ' may be can trying ExtraRegister()
                Dim sRegisterCode As String = String.Empty
                ' Tried only on a service timeout, after the label above has already been set.
                m_IMapView.ExtraRegister(sRegisterCode, eUserStatus)
        End Select

        m_IMapView.IsDrawMark = True

        ' Changing the index from its initial value raises comboMapKind_SelectedIndexChanged,
        ' which trims the level list to 18 items before the loop below checks levels.
        Me.comboMapKind.SelectedIndex = 0

        ' GPS
        Me.txtLTLon.Text = "-74.25"
        ' Only the degree fields get defaults; the DMS fields are filled when radioDegree is
        ' toggled and SetBLRect converts these values.
        Me.txtLTLat.Text = "40.75"
        Me.txtRBLon.Text = "-74.00"
        Me.txtRBLat.Text = "40.70"

        ' Update Screen 
        System.Windows.Forms.Application.DoEvents()

        ' Checks list indexes 0 to 11, which btnDownload_Click sends as levels 1 to 12; the list
        ' must hold at least 12 items here.
        For nLevel As Integer = 0 To 11
            Me.checkedListBox1.SetItemCheckState( _
                nLevel, System.Windows.Forms.CheckState.Checked)
        Next nLevel

        ' Set default save path
        Me.txtSaveMapPath.Text = _
            System.Environment.GetFolderPath( _
            System.Environment.SpecialFolder.Personal) & "\\Maps"

        ' The load folder starts equal to the save folder, so a finished download can be loaded
        ' back without choosing a path.
        Me.txtMapPath.Text = Me.txtSaveMapPath.Text
        Me.comboLoadMapKind.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Keeps the level list in step with the chosen map kind: the two satellite kinds (indexes 0
    ''' and 1) get 18 levels, the other kinds get a 19th item. Only one item is added or removed per
    ''' change, so the list toggles between 18 and 19 items, and a removed level 19 loses its check
    ''' state.
    ''' </summary>
    Private Sub comboMapKind_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comboMapKind.SelectedIndexChanged
        If (Me.comboMapKind.SelectedIndex = 0 Or _
            Me.comboMapKind.SelectedIndex = 1) Then
            ' 18 level

            If (Me.checkedListBox1.Items.Count > 18) Then
                Me.checkedListBox1.Items.RemoveAt(18)
            End If

        Else

            If (Me.checkedListBox1.Items.Count < 19) Then
                Me.checkedListBox1.Items.Add("Level 19 0.25m")
            End If

        End If
    End Sub

    ''' <summary>
    ''' Redraws the rectangle currently in the fields at the new client size, once a load has
    ''' enabled drawing.
    ''' </summary>
    Private Sub MainForm_SizeChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged
        Dim bLRect As MapViewSDK.Core.BLRect = GetBLRect()

        If (Not IsNothing(bLRect) And m_bHasDraw) Then
            DrawMap(Me.panelMapView.ClientRectangle, bLRect)
        End If
    End Sub

    Private Sub MainForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' free the MapView 
        m_IMapView.Dispose()
        ' The field is cleared after disposal so it no longer references the released view.
        m_IMapView = Nothing
    End Sub

    ''' <summary>
    ''' Order matters: the rectangle is read while the old panel is still visible, the panels are
    ''' swapped, then the values are written into the newly shown panel, converting between degrees
    ''' and DMS. If parsing fails, the new panel keeps its earlier text.
    ''' </summary>
    Private Sub radioDegree_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radioDegree.CheckedChanged
        ' degree or DMS
        Dim bLRect As MapViewSDK.Core.BLRect = GetBLRect()
        Me.panelDegree.Visible = Me.radioDegree.Checked
        Me.panelDMS.Visible = Not Me.radioDegree.Checked
        SetBLRect(bLRect)
    End Sub

    ''' <summary>
    ''' Shared by all twelve DMS boxes; sender is typed Object, so Text, Focus and SelectAll are
    ''' resolved late bound.
    ''' </summary>
    Private Sub txtLTLonD_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtLTLonD.Validating, _
        txtLTLonM.Validating, txtLTLonS.Validating, txtLTLatD.Validating, txtLTLatM.Validating, txtLTLatS.Validating, _
        txtRBLonD.Validating, txtRBLonM.Validating, txtRBLonS.Validating, txtRBLatD.Validating, txtRBLatM.Validating, txtRBLatS.Validating
        Try
            ' The parsed value is discarded; the call only tests that the text is numeric.
            Double.Parse(sender.Text.Trim())
        Catch ex As System.Exception
            System.Windows.Forms.MessageBox.Show(Me, "Invalid value", Me.Text, Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
            ' Focus returns to the bad box with its text selected so the user can retype it.
            sender.Focus()
            sender.SelectAll()
        End Try
    End Sub

    ''' <summary>
    ''' Each repaint re-reads the fields, so coordinates edited since the last load are what get
    ''' drawn.
    ''' </summary>
    Private Sub panelMapView_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles panelMapView.Paint
        Dim bLRect As MapViewSDK.Core.BLRect = GetBLRect()

        If (Not IsNothing(bLRect) And m_bHasDraw) Then
            DrawMap(Me.panelMapView.ClientRectangle, bLRect)
        End If
    End Sub

    Private Sub labelHomePage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles labelHomePage.Click
        System.Diagnostics.Process.Start("IExplore.exe", "www.teltevel.com")
    End Sub

    ''' <summary>
    ''' Cancelling the dialog leaves the current path unchanged; btnSelMapPath_Click below does the
    ''' same for the load path.
    ''' </summary>
    Private Sub btnSelectSavePath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectSavePath.Click
        Dim dlg As New FolderBrowserDialog()
        If (dlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK) Then
            Me.txtSaveMapPath.Text = dlg.SelectedPath
        End If
    End Sub

    Private Sub btnSelMapPath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelMapPath.Click
        Dim dlg As New FolderBrowserDialog()
        If (dlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK) Then
            Me.txtMapPath.Text = dlg.SelectedPath
        End If
    End Sub

    Private Sub btnDownload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDownload.Click
        Me.Cursor = Cursors.WaitCursor

        ' Map Kind
        Dim eMapKind As MapViewSDK.MapView.MAP_KIND = MapViewSDK.MapView.MAP_KIND.MK_SATELLITE_MAP
        ' Set before any download; btnLoadMap_Click sets it back to False before drawing from the
        ' cache.
        m_IMapView.IsDownloadMap = True

        ' Both combo boxes list map kinds in this same index order; an index not listed keeps the
        ' satellite default above.
        Select Case Me.comboMapKind.SelectedIndex
            Case 0 ' Satellite Map
                eMapKind = MapViewSDK.MapView.MAP_KIND.MK_SATELLITE_MAP
            Case 1 ' Satellite Label Map
                eMapKind = MapViewSDK.MapView.MAP_KIND.MK_SATELLITES_TREET_MARK_MAP
            Case 2 ' Terrain Map
                eMapKind = MapViewSDK.MapView.MAP_KIND.MK_TERRAIN_MAP
            Case 3 ' Street Map
                eMapKind = MapViewSDK.MapView.MAP_KIND.MK_NORMAL_STREET
            Case 4 ' China Street Map
                eMapKind = MapViewSDK.MapView.MAP_KIND.MK_CHINA_STREET_MAP
            Case 5 ' Japan Street Map
                eMapKind = MapViewSDK.MapView.MAP_KIND.MK_JAPAN_STREET_MAP
            Case 6 ' Germany Street Map
                eMapKind = MapViewSDK.MapView.MAP_KIND.MK_GERMANY_STREET_MAP
            Case 7 ' France Street Map
                eMapKind = MapViewSDK.MapView.MAP_KIND.MK_FRANCE_STREET_MAP
            Case 8 ' Russia Street Map
                eMapKind = MapViewSDK.MapView.MAP_KIND.MK_RUSSIA_STREET_MAP
            Case 9 ' Spain Street Map
                eMapKind = MapViewSDK.MapView.MAP_KIND.MK_SPAIN_STREET_MAP
            Case 10 ' Norway Street Map
                eMapKind = MapViewSDK.MapView.MAP_KIND.MK_NORWAY_STREET_MAP
            Case 11 ' Italy Street Map
                eMapKind = MapViewSDK.MapView.MAP_KIND.MK_ITALY_STREET_MAP
            Case 12 ' Finland Street Map
                eMapKind = MapViewSDK.MapView.MAP_KIND.MK_FINLAND_STREET_MAP
            Case 13 ' Netherlands Street Map
                eMapKind = MapViewSDK.MapView.MAP_KIND.MK_NETHERLANDS_STREET_MAP
            Case 14 ' Denmark Street Map
                eMapKind = MapViewSDK.MapView.MAP_KIND.MK_DENMARK_STREET_MAP
            Case 15 ' TaiWan Street Map
                eMapKind = MapViewSDK.MapView.MAP_KIND.MK_TAIWAN_STREET_MAP
        End Select

        Dim rect As MapViewSDK.Core.BLRect = GetBLRect()
        Dim sSavePath As String = Me.txtSaveMapPath.Text.Trim()
        ' Nothing is downloaded when a field fails to parse or the save path is blank; unlike
        ' DrawMap, no coordinate bounds check is made here.
        If (Not IsNothing(rect) And sSavePath <> "") Then
            ' List index 0 is level 1, so DownloadMap receives nLevel + 1: index 17 gives level
            ' 18, and index 18, present only for non-satellite kinds, gives level 19.
            For nLevel As Integer = 0 To Me.checkedListBox1.Items.Count - 1
                If (Me.checkedListBox1.GetItemCheckState(nLevel) = _
                    System.Windows.Forms.CheckState.Checked) Then
                    ' A failure at one level is logged and the loop goes on to the next checked
                    ' level.
                    Try
                        ' LOAD_SUCCESS - success
                        m_IMapView.DownloadMap( _
                            eMapKind, rect, nLevel + 1, sSavePath)
                    Catch ex As MapViewSDK.Exception.MapViewException
                        System.Console.WriteLine(ex.Message)
                    Catch ex As System.Exception
                        System.Console.WriteLine(ex.Message)
                    End Try
                End If
            Next
        End If

        ' Reached even when downloads fail, because every exception above is caught.
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub btnLoadMap_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoadMap.Click
        ' the map cache path
        Dim path As String = Me.txtMapPath.Text.Trim()
        ' The folder must already exist; otherwise nothing changes and m_bHasDraw keeps its value.
        If (path <> "" And System.IO.Directory.Exists(path) = True) Then
            ' Cache path and mode are set before DrawMap below, so drawing reads tiles from this
            ' folder instead of downloading.
            m_IMapView.MapFileCachePath = path
            m_IMapView.IsDownloadMap = False

            ' open(true just set true when draw a level to the map view)
            '!important
            m_IMapView.IsDrawUpLevelMap = False

            ' Map Kind
            Select Case Me.comboLoadMapKind.SelectedIndex
                ' The chosen kind is stored in the field rather than a local, so later Paint and
                ' SizeChanged redraws keep using it.
                Case 0 ' Satellite Map
                    m_eMAP_KIND = MapViewSDK.MapView.MAP_KIND.MK_SATELLITE_MAP
                Case 1 ' Satellite Label Map
                    m_eMAP_KIND = MapViewSDK.MapView.MAP_KIND.MK_SATELLITES_TREET_MARK_MAP
                Case 2 ' Terrain Map
                    m_eMAP_KIND = MapViewSDK.MapView.MAP_KIND.MK_TERRAIN_MAP
                Case 3 ' Street Map
                    m_eMAP_KIND = MapViewSDK.MapView.MAP_KIND.MK_NORMAL_STREET
                Case 4 ' China Street Map
                    m_eMAP_KIND = MapViewSDK.MapView.MAP_KIND.MK_CHINA_STREET_MAP
                Case 5 ' Japan Street Map
                    m_eMAP_KIND = MapViewSDK.MapView.MAP_KIND.MK_JAPAN_STREET_MAP
                Case 6 ' Germany Street Map
                    m_eMAP_KIND = MapViewSDK.MapView.MAP_KIND.MK_GERMANY_STREET_MAP
                Case 7 ' France Street Map
                    m_eMAP_KIND = MapViewSDK.MapView.MAP_KIND.MK_FRANCE_STREET_MAP
                Case 8 ' Russia Street Map
                    m_eMAP_KIND = MapViewSDK.MapView.MAP_KIND.MK_RUSSIA_STREET_MAP
                Case 9 ' Spain Street Map
                    m_eMAP_KIND = MapViewSDK.MapView.MAP_KIND.MK_SPAIN_STREET_MAP
                Case 10 ' Norway Street Map
                    m_eMAP_KIND = MapViewSDK.MapView.MAP_KIND.MK_NORWAY_STREET_MAP
                Case 11 ' Italy Street Map
                    m_eMAP_KIND = MapViewSDK.MapView.MAP_KIND.MK_ITALY_STREET_MAP
                Case 12 ' Finland Street Map
                    m_eMAP_KIND = MapViewSDK.MapView.MAP_KIND.MK_FINLAND_STREET_MAP
                Case 13 ' Netherlands Street Map
                    m_eMAP_KIND = MapViewSDK.MapView.MAP_KIND.MK_NETHERLANDS_STREET_MAP
                Case 14 ' Denmark Street Map
                    m_eMAP_KIND = MapViewSDK.MapView.MAP_KIND.MK_DENMARK_STREET_MAP
                Case 15 ' TaiWan Street Map
                    m_eMAP_KIND = MapViewSDK.MapView.MAP_KIND.MK_TAIWAN_STREET_MAP
            End Select

            Dim rect As MapViewSDK.Core.BLRect = GetBLRect()
            If (Not IsNothing(rect)) Then
                ' Set before drawing and never cleared, so every later paint or resize redraws
                ' from the current fields.
                m_bHasDraw = True
                DrawMap(Me.panelMapView.ClientRectangle, rect)
            End If
        End If
    End Sub

End Class
