' Shows a map of a latitude/longitude rectangle on a panel and lets the user pan, zoom, pick a map
' kind and follow tile download progress. The current view is kept in the coordinate text boxes,
' not in a field: handlers read it with GetBLRect, change it, and pass it to DrawMap, which writes
' it back through SetBLRect before drawing, so the next action starts from the view on screen.
' Decimal and degree-minute-second boxes sit on two panels, and only the visible one is read or
' written. The map view must be created and initialised in Load before any drawing, and m_bHasDraw
' keeps paint, resize, pan, zoom and mouse handlers idle until Draw has run once with a valid
' rectangle.
Imports MapViewSDK.Core
Imports MapViewSDK.Exception
Imports MapViewSDK.MapView

Public Class MainForm
#Region "Member variables"
    ''' <summary>
    ''' Declared WithEvents so that m_IMapView_MapFileDonwloaded receives its download
    ''' notifications; it is created in Load and disposed on closing.
    ''' </summary>
    Private WithEvents m_IMapView As IMapView = Nothing
    ''' <summary>
    ''' Map kind used by every DrawMap call; only btnDraw_Click changes it, so a new combo choice
    ''' takes effect on the next Draw.
    ''' </summary>
    Private m_eMAP_KIND As MAP_KIND = MAP_KIND.Satellite_Map
    ''' <summary>
    ''' Set only by btnDraw_Click and never cleared; until then, paint, resize, pan, zoom and mouse
    ''' position do nothing.
    ''' </summary>
    Private m_bHasDraw As Boolean
    ''' <summary>
    ''' Running total of tiles that DrawMap calls have reported as pending; together with the
    ''' received count below it drives the progress label, and both return to zero when a batch
    ''' reaches 100%.
    ''' </summary>
    Private m_iDownloadFileCnt As Int32 = 0
    Private m_iHasDownloadFileCnt As Int32 = 0
#End Region

#Region "Private funcs"

    ''' <summary>
    ''' Draws rect into drawRect on the map panel, first writing rect back to the text boxes so they
    ''' always show what was last drawn.
    ''' </summary>
    Private Sub DrawMap(ByVal drawRect As Rectangle, ByVal rect As BLRect)
        ' Requires the top edge to be north of the bottom edge and the left edge west of the right
        ' edge, all strictly inside ±90 and ±180. A rectangle that fails is silently ignored: the
        ' boxes keep their old values and nothing is drawn, so panning stops at the map edge. For
        ' example, a right edge of 179.9 moved by 0.25 becomes 180.15 and is rejected.
        If (rect.LeftTop.Latitude > rect.RightBottom.Latitude And _
            rect.LeftTop.Longitude < rect.RightBottom.Longitude And _
            rect.LeftTop.Latitude < 90 And _
            rect.RightBottom.Latitude > -90 And _
            rect.LeftTop.Longitude > -180 And _
            rect.RightBottom.Longitude < 180) Then

            ' Written before drawing, so the boxes hold the new view even if the draw below
            ' throws.
            Me.SetBLRect(rect)
            ' The download options are read from the check boxes on every call, so toggling them
            ' affects the next draw without a separate setting step.
            m_IMapView.IsDownloadMap = Me.checkDownloadMap.Checked
            m_IMapView.IsAsyncDownload = Me.checkAsynchronous.Checked
            Dim g As Graphics = Me.panelMapView.CreateGraphics
            Dim downloadFileCnt As Int32 = 0
            Try
                ' downloadFileCnt comes back with the number of tiles this draw still has to
                ' fetch; it is added to the running total that the download event counts against.
                m_IMapView.DrawMap(m_eMAP_KIND, g, drawRect, rect, downloadFileCnt)
                m_iDownloadFileCnt += downloadFileCnt
                If (m_iDownloadFileCnt > 0) Then
                    Me.pictureWait.Visible = True
                    Me.labelDownloading.Visible = True
                End If
            Catch ex As MapViewException
                Console.WriteLine(ex.Message)
            Catch ex As Exception
                Console.WriteLine(ex.Message)
            End Try
            ' Reached after either catch as well, because both handlers only log, so the graphics
            ' object is released on every path.
            g.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Writes rect into whichever coordinate panel is visible. The DMS branch reuses d, m and s for
    ''' each corner, which works because GetDMSValueFromDegree assigns all three every time.
    ''' </summary>
    Private Sub SetBLRect(ByVal rect As BLRect)
        If Not IsNothing(rect) Then
            Dim d As Double
            Dim m As Double
            Dim s As Double
            If Me.panelDegree.Visible Then
                Me.txtLTLon.Text = rect.LeftTop.Longitude.ToString
                Me.txtLTLat.Text = rect.LeftTop.Latitude.ToString
                Me.txtRBLon.Text = rect.RightBottom.Longitude.ToString
                Me.txtRBLat.Text = rect.RightBottom.Latitude.ToString
            Else
                GetDMSValueFromDegree(rect.LeftTop.Longitude, d, m, s)
                Me.txtLTLonD.Text = d.ToString
                Me.txtLTLonM.Text = m.ToString
                Me.txtLTLonS.Text = s.ToString

                GetDMSValueFromDegree(rect.LeftTop.Latitude, d, m, s)
                Me.txtLTLatD.Text = d.ToString
                Me.txtLTLatM.Text = m.ToString
                Me.txtLTLatS.Text = s.ToString

                GetDMSValueFromDegree(rect.RightBottom.Longitude, d, m, s)
                Me.txtRBLonD.Text = d.ToString
                Me.txtRBLonM.Text = m.ToString
                Me.txtRBLonS.Text = s.ToString


                GetDMSValueFromDegree(rect.RightBottom.Latitude, d, m, s)
                Me.txtRBLatD.Text = d.ToString
                Me.txtRBLatM.Text = m.ToString
                Me.txtRBLatS.Text = s.ToString
            End If
        End If
    End Sub

    ''' <summary>
    ''' d keeps the sign of the input, while m and s come from its magnitude. For example, 40.7028
    ''' gives d=40, m=Int(42.168)=42 and s=10.08. When d is 0, the sign rides on the first of m
    ''' and s that is not 0: -0.5 gives 0, -30, 0.
    ''' </summary>
    Private Sub GetDMSValueFromDegree(ByVal degree As Double, ByRef d As Double, ByRef m As Double, ByRef s As Double)
        d = Fix(degree)
        m = Int((Math.Abs(degree) - Math.Abs(d)) * 60)
        s = ((Math.Abs(degree) - Math.Abs(d)) * 60 - m) * 60
        If d = 0 And degree < 0 And m <> 0 Then
            m = -m
        ElseIf d = 0 And degree < 0 Then
            s = -s
        End If
    End Sub

    ''' <summary>
    ''' Reads the view from the visible panel. Any empty or unparsable box makes the whole result
    ''' Nothing rather than a partial rectangle, and every caller checks for Nothing before using
    ''' it. Parsing follows the current culture's number format.
    ''' </summary>
    Private Function GetBLRect() As BLRect
        Dim rect As BLRect
        rect = New BLRect
        Try
            If Me.panelDegree.Visible Then
                rect.LeftTop.Longitude = Double.Parse(Me.txtLTLon.Text.Trim)
                rect.LeftTop.Latitude = Double.Parse(Me.txtLTLat.Text.Trim)
                rect.RightBottom.Longitude = Double.Parse(Me.txtRBLon.Text.Trim)
                rect.RightBottom.Latitude = Double.Parse(Me.txtRBLat.Text.Trim)
            Else
                Dim d As Double
                Dim m As Double
                Dim s As Double

                d = Double.Parse(Me.txtLTLatD.Text.Trim)
                m = Double.Parse(Me.txtLTLatM.Text.Trim)
                s = Double.Parse(Me.txtLTLatS.Text.Trim)
                rect.LeftTop.Latitude = GetDegreeValueFromDMS(d, m, s)

                d = Double.Parse(Me.txtLTLonD.Text.Trim)
                m = Double.Parse(Me.txtLTLonM.Text.Trim)
                s = Double.Parse(Me.txtLTLonS.Text.Trim)
                rect.LeftTop.Longitude = GetDegreeValueFromDMS(d, m, s)

                d = Double.Parse(Me.txtRBLatD.Text.Trim)
                m = Double.Parse(Me.txtRBLatM.Text.Trim)
                s = Double.Parse(Me.txtRBLatS.Text.Trim)
                rect.RightBottom.Latitude = GetDegreeValueFromDMS(d, m, s)

                d = Double.Parse(Me.txtRBLonD.Text.Trim)
                m = Double.Parse(Me.txtRBLonM.Text.Trim)
                s = Double.Parse(Me.txtRBLonS.Text.Trim)
                rect.RightBottom.Longitude = GetDegreeValueFromDMS(d, m, s)
            End If
        Catch ex As Exception
            rect = Nothing
        End Try

        Return rect
    End Function

    ''' <summary>
    ''' A sign on any of d, m and s makes the result negative, built from their magnitudes. For
    ''' example, (-74, 14, 0.96) gives -(74 + 0.23333 + 0.00027) = -74.2336, and (0, -30, 0)
    ''' gives -0.5.
    ''' </summary>
    Private Function GetDegreeValueFromDMS(ByVal d As Double, ByVal m As Double, ByVal s As Double) As Double
        If d < 0 Or m < 0 Or s < 0 Then
            Return -(Math.Abs(d) + Math.Abs(m) / 60 + Math.Abs(s) / 3600)
        Else
            Return d + m / 60 + s / 3600
        End If
    End Function

    Private Sub RefreshBtnArrowPos()
        ' Centres the up and down arrows on the panel's horizontal midline at its top and bottom
        ' edges, and centres the left and right arrows vertically at its side edges; CInt rounds
        ' the half-width offsets to whole pixels.
        Me.btnUp.Location = New System.Drawing.Point(CInt(Me.panelMapView.Width / 2 - Me.btnUp.Width / 2), 0)
        Me.btnDown.Location = New System.Drawing.Point(CInt(Me.panelMapView.Width / 2 - Me.btnDown.Width / 2), Me.panelMapView.Height - Me.btnDown.Height - 4)
        Me.btnLeft.Location = New System.Drawing.Point(0, CInt(Me.panelMapView.Height / 2 - Me.btnLeft.Height / 2))
        Me.btnRight.Location = New System.Drawing.Point(Me.panelMapView.Width - Me.btnRight.Width - 4, CInt(Me.panelMapView.Height / 2 - Me.btnLeft.Height / 2))


    End Sub

    ''' <summary>
    ''' Pans the view north by a quarter of its height. For example, latitudes 40.7028 and 40.7008
    ''' span 0.002, so both edges rise by 0.0005 to 40.7033 and 40.7013.
    ''' </summary>
    Private Sub MoveUp()
        Dim rect As BLRect
        Dim distance As Double

        rect = Me.GetBLRect
        If Not IsNothing(rect) And m_bHasDraw Then
            distance = Math.Abs(rect.LeftTop.Latitude - rect.RightBottom.Latitude) / 4
            rect.LeftTop.Latitude += distance
            rect.RightBottom.Latitude += distance
            Me.DrawMap(Me.panelMapView.ClientRectangle, rect)
        End If
    End Sub

    ''' <summary>
    ''' Pans the view south by a quarter of its height, moving both edges by the same amount so the
    ''' span stays the same.
    ''' </summary>
    Private Sub MoveDown()
        Dim rect As BLRect
        Dim distance As Double

        rect = Me.GetBLRect
        If Not IsNothing(rect) And m_bHasDraw Then
            distance = Math.Abs(rect.LeftTop.Latitude - rect.RightBottom.Latitude) / 4
            rect.LeftTop.Latitude -= distance
            rect.RightBottom.Latitude -= distance
            Me.DrawMap(Me.panelMapView.ClientRectangle, rect)
        End If
    End Sub

    ''' <summary>
    ''' Pans the view west by a quarter of its width. For example, -74.2336 to -74.0036 spans 0.23,
    ''' so both edges drop by 0.0575.
    ''' </summary>
    Private Sub MoveLeft()
        Dim rect As BLRect
        Dim distance As Double

        rect = Me.GetBLRect
        If Not IsNothing(rect) And m_bHasDraw Then
            distance = Math.Abs(rect.RightBottom.Longitude - rect.LeftTop.Longitude) / 4
            rect.LeftTop.Longitude -= distance
            rect.RightBottom.Longitude -= distance
            Me.DrawMap(Me.panelMapView.ClientRectangle, rect)
        End If
    End Sub

    ''' <summary>
    ''' Pans the view east by a quarter of its width. The result reaches the screen only if
    ''' DrawMap's bounds check passes.
    ''' </summary>
    Private Sub MoveRight()
        Dim rect As BLRect
        Dim distance As Double

        rect = Me.GetBLRect
        If Not IsNothing(rect) And m_bHasDraw Then
            distance = Math.Abs(rect.RightBottom.Longitude - rect.LeftTop.Longitude) / 4
            rect.LeftTop.Longitude += distance
            rect.RightBottom.Longitude += distance
            Me.DrawMap(Me.panelMapView.ClientRectangle, rect)
        End If
    End Sub

#End Region

#Region "Component form events"

    ''' <summary>
    ''' Sets up the map view, shows the registration status, fills in a starting rectangle and draws
    ''' it.
    ''' </summary>
    Private Sub MainForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        m_IMapView = New IMapView
        Dim extraRegisterPath As String = String.Empty
        ' Starts as Register, so the Select below reports Register unless Init leaves a different
        ' value in it.
        Dim eUserStatus As USER_STATUS = USER_STATUS.Register
        Try
            m_IMapView.Init(extraRegisterPath, eUserStatus)
        Catch ex As MapViewException
            Console.WriteLine(ex.Message)
        Catch ex As Exception
            Console.WriteLine(ex.Message)
        End Try

        Select Case eUserStatus
            Case USER_STATUS.Register
                Me.labelUserStatus.Text = "User Status: Register"
            Case USER_STATUS.Try_Out_Time
                Me.labelUserStatus.Text = "User Status: Try"
            Case USER_STATUS.Try_Count_Out_Time
                Me.labelUserStatus.Text = "User Status: Trying time out"
            Case USER_STATUS.Connect_Server_Time_Out
                Me.labelUserStatus.Text = "User Status: Connect server time out"
            Case USER_STATUS.Server_Time_Out
                Me.labelUserStatus.Text = "User Status: Service time out"
                ' Only the service-timeout status goes on to the extra registration call, reusing
                ' the same path and status variables.
                m_IMapView.ExtraRegister(extraRegisterPath, eUserStatus)
        End Select

        Me.comboMapKind.SelectedIndex = 0

        ' The starting rectangle is written to the decimal boxes only; GetBLRect reads these only
        ' while the decimal panel is visible.
        Me.txtLTLon.Text = "-74.2336"
        Me.txtLTLat.Text = "40.7028"
        Me.txtRBLon.Text = "-74.0036"
        Me.txtRBLat.Text = "40.7008"

        'Draw
        Application.DoEvents()

        ' Called with Nothing arguments, which the handler never reads; this sets m_bHasDraw and
        ' performs the first draw.
        Me.btnDraw_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Raised once per received tile. Each call advances the progress count, and calls of the draw
    ''' type also redraw their area.
    ''' </summary>
    Private Sub m_IMapView_MapFileDonwloaded(ByVal eType As DOWNLOAD_RTN_TYPE, ByVal drawRect As Rectangle, ByVal rect As BLRect) Handles m_IMapView.MapFileDonwloaded
        m_iHasDownloadFileCnt += 1

        If (m_iDownloadFileCnt > 0) Then
            ' Percent of the pending tiles received, rounded down, so it reaches 100 only when all
            ' have arrived. For example, 3 of 12 gives 25, and 203 of 204 gives 99.
            Dim downloadProcess As Int32 = m_iHasDownloadFileCnt * 100 \ m_iDownloadFileCnt
            Me.labelDownloading.Text = "Downloading " + downloadProcess.ToString + "%"
            ' When every pending tile has arrived, the label and wait image are hidden and both
            ' counters are reset so the next batch starts from zero.
            If (downloadProcess = 100) Then
                Me.labelDownloading.Text = "Downloading 0%"
                Me.pictureWait.Visible = False
                Me.labelDownloading.Visible = False
                m_iDownloadFileCnt = 0
                m_iHasDownloadFileCnt = 0
            End If
        End If

        ' Only draw-type notifications redraw, and that draw may add newly pending tiles to the
        ' running total.
        If eType = DOWNLOAD_RTN_TYPE.DOWNLOAD_DRAW Then
            Me.DrawMap(drawRect, rect)
        End If
    End Sub

    Private Sub MainForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        m_IMapView.Dispose()
        m_IMapView = Nothing
    End Sub

    ''' <summary>
    ''' Redraws the current view at the new panel size and moves the arrow buttons to the new edges.
    ''' </summary>
    Private Sub MainForm_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        Dim rect As BLRect

        rect = Me.GetBLRect
        If Not IsNothing(rect) And m_bHasDraw Then
            Me.DrawMap(Me.panelMapView.ClientRectangle, rect)
        End If

        Me.RefreshBtnArrowPos()
    End Sub

    ''' <summary>
    ''' The rectangle is read before the panels are swapped, because GetBLRect parses whichever
    ''' panel is visible; reading afterwards would parse the boxes that were just hidden.
    ''' </summary>
    Private Sub radioDegree_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radioDegree.CheckedChanged
        Dim rect As BLRect

        rect = Me.GetBLRect
        Me.panelDegree.Visible = Me.radioDegree.Checked
        Me.panelDMS.Visible = Not Me.radioDegree.Checked
        Me.SetBLRect(rect)
    End Sub

    ''' <summary>
    ''' One handler serves all twelve DMS boxes. sender is late bound here, so .Text, .Focus and
    ''' .SelectAll are resolved at run time on the box that raised the event.
    ''' </summary>
    Private Sub txtLTLonD_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtLTLonD.Validating, _
        txtLTLonM.Validating, _
        txtLTLonS.Validating, _
        txtLTLatD.Validating, _
        txtLTLatM.Validating, _
        txtLTLatS.Validating, _
        txtRBLonD.Validating, _
        txtRBLonM.Validating, _
        txtRBLonS.Validating, _
        txtRBLatD.Validating, _
        txtRBLatM.Validating, _
        txtRBLatS.Validating
        Try
            Double.Parse(sender.Text.Trim)
        Catch ex As Exception
            ' On a bad value the user is told, and focus and a full selection go back to that box
            ' so it can be retyped.
            MessageBox.Show(Me, "Invalid value", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            sender.Focus()
            sender.SelectAll()
        End Try
    End Sub

    Private Sub btnDraw_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDraw.Click
        ' Combo positions map to map kinds in order; any index outside 0 to 15, such as -1 with
        ' nothing selected, keeps the previous kind.
        Select Case Me.comboMapKind.SelectedIndex
            Case 0
                m_eMAP_KIND = MAP_KIND.Satellite_Map
            Case 1
                m_eMAP_KIND = MAP_KIND.Satellite_Label_Map
            Case 2
                m_eMAP_KIND = MAP_KIND.Terrain_Map
            Case 3
                m_eMAP_KIND = MAP_KIND.Street_Map
            Case 4
                m_eMAP_KIND = MAP_KIND.China_Street_Map
            Case 5
                m_eMAP_KIND = MAP_KIND.Japan_Street_Map
            Case 6
                m_eMAP_KIND = MAP_KIND.Germany_Street_Map
            Case 7
                m_eMAP_KIND = MAP_KIND.France_Street_Map
            Case 8
                m_eMAP_KIND = MAP_KIND.Russia_Street_Map
            Case 9
                m_eMAP_KIND = MAP_KIND.Spain_Street_Map
            Case 10
                m_eMAP_KIND = MAP_KIND.Norway_Street_Map
            Case 11
                m_eMAP_KIND = MAP_KIND.Italy_Street_Map
            Case 12
                m_eMAP_KIND = MAP_KIND.Finland_Street_Map
            Case 13
                m_eMAP_KIND = MAP_KIND.Netherlands_Street_Map
            Case 14
                m_eMAP_KIND = MAP_KIND.Denmark_Street_Map
            Case 15
                m_eMAP_KIND = MAP_KIND.TaiWan_Street_Map
        End Select

        Dim rect As BLRect
        rect = Me.GetBLRect
        ' m_bHasDraw is set whenever the boxes parse, even if DrawMap's bounds check then rejects
        ' the rectangle.
        If Not IsNothing(rect) Then
            m_bHasDraw = True
            Me.DrawMap(Me.panelMapView.ClientRectangle, rect)

            Dim g As Graphics = Me.panelMapView.CreateGraphics
            Dim scale As Double = m_IMapView.GetScale(g, Me.panelMapView.ClientRectangle, rect)
            Me.labelScale.Visible = True
            ' F0 rounds the scale denominator to a whole number, for example 23456.7 shows as
            ' "Scale: 1/23457".
            Me.labelScale.Text = "Scale: 1/" + scale.ToString("F0")
            g.Dispose()
        End If
    End Sub

    Private Sub btnLeft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLeft.Click
        Me.MoveLeft()
    End Sub

    Private Sub btnUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUp.Click
        Me.MoveUp()
    End Sub

    Private Sub btnDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDown.Click
        Me.MoveDown()
    End Sub

    Private Sub btnRight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRight.Click
        Me.MoveRight()
    End Sub

    Private Sub panelMapView_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles panelMapView.MouseMove
        Dim rect As BLRect
        Dim B As Double
        Dim L As Double

        rect = Me.GetBLRect
        If Not IsNothing(rect) And m_bHasDraw Then
            Try
                ' Converts the pointer's pixel position within the current view to a longitude in
                ' L and a latitude in B, shown to four decimal places.
                m_IMapView.ScreenToBL(Me.panelMapView.ClientRectangle, rect, e.X, e.Y, L, B)
                labelPos.Visible = True
                labelPos.Text = "Longitude: " + L.ToString("F4") + " Latitude: " + B.ToString("F4")

                labelPos.Text = "Level: " + m_IMapView.MapLevel.ToString + " " + labelPos.Text
            Catch ex As MapViewException
                Console.WriteLine(ex.Message)
            Catch ex As Exception
                Console.WriteLine(ex.Message)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Repaints by calling DrawMap, which creates its own graphics object instead of using the one
    ''' in e, and then repositions the arrow buttons.
    ''' </summary>
    Private Sub panelMapView_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles panelMapView.Paint
        Dim rect As BLRect
        rect = Me.GetBLRect
        If Not IsNothing(rect) And m_bHasDraw Then
            Me.DrawMap(Me.panelMapView.ClientRectangle, rect)
        End If
        Me.RefreshBtnArrowPos()
    End Sub

    Private Sub labelHomePage_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles labelHomePage.Click
        System.Diagnostics.Process.Start("IExplore.exe", "www.teltevel.com")
    End Sub

    ''' <summary>
    ''' The folder dialog opens at the current cache folder. Choosing a folder stores it, repaints
    ''' the form and redraws the map; cancelling changes nothing.
    ''' </summary>
    Private Sub btnMapPath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMapPath.Click
        Dim dialog As FolderBrowserDialog = New FolderBrowserDialog
        dialog.SelectedPath = m_IMapView.MapFileCachePath
        If dialog.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            m_IMapView.MapFileCachePath = dialog.SelectedPath
            Me.Refresh()
            Me.btnDraw_Click(Nothing, Nothing)
        End If
        dialog.Dispose()
    End Sub

    Private Sub comboBoxMapLevel_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comboBoxMapLevel.SelectedIndexChanged
        Dim rect As BLRect

        rect = Me.GetBLRect
        If Not IsNothing(rect) And m_bHasDraw Then
            ' List positions start at zero and levels at one, so the first entry selects level 1.
            Dim selectedMapLevel As Int32 = comboBoxMapLevel.SelectedIndex + 1
            Try
                ' Whatever values MapZoomLevel leaves in rect are written to the boxes and drawn,
                ' so the rectangle shown afterwards is the one it produced for that level.
                m_IMapView.MapZoomLevel(selectedMapLevel, Me.panelMapView.ClientRectangle, rect)
                SetBLRect(rect)
                DrawMap(Me.panelMapView.ClientRectangle, rect)
            Catch ex As MapViewException
                Console.WriteLine(ex.Message)
            Catch ex As Exception
                Console.WriteLine(ex.Message)
            End Try
        End If
    End Sub

#End Region

End Class
