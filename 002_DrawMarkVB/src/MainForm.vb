' The form lets a user pick a latitude/longitude rectangle, draws a map of it into panelMapView
' through m_IMapView, and keeps a list of marks for the map. The rectangle lives only in text
' boxes, either as decimal degrees or as degree-minute-second fields. GetBLRect reads it back and
' SetBLRect writes it, so every redraw (Draw click, resize, paint) parses the boxes again. Marks
' go into m_IMapView.MapViewMarkList and listView1 together, so one index names the same mark in
' both.
#Region "<Namespace reference>"
Imports MapViewSDK.MapView
Imports MapViewSDK.Core
Imports MapViewSDK.Exception
Imports MapViewSDK.Utilities
Imports MapViewSDK.Utilities.Common
#End Region

Public Partial Class MainForm
    Inherits Form

#Region "<Private definition>"
    ''' <summary>
    ''' Created in MainForm_Load and disposed in MainForm_FormClosing; every other handler uses it
    ''' between those two points.
    ''' </summary>
    Private WithEvents m_IMapView As IMapView = Nothing
    ''' <summary>
    ''' Map kind passed to DrawMap. It is set from comboMapKind only in btnDraw_Click, so changing
    ''' the combo has no effect until the next Draw click.
    ''' </summary>
    Private m_eMAP_KIND As MAP_KIND = MAP_KIND.Satellite
    ''' <summary>
    ''' Set by the first Draw click that yields a parsed rectangle and never cleared. Until then,
    ''' resize and paint draw nothing.
    ''' </summary>
    Private m_bHasDraw As Boolean = False
#End Region
#Region "<Private function>"
    ''' <summary>
    ''' Draws only when the left-top corner is north and west of the right-bottom corner and both
    ''' lie strictly inside (-90, 90) and (-180, 180). The Load defaults pass: 40.7028 &gt; 40.7008
    ''' and -74.2336 &lt; -74.0036. Any other rectangle is skipped with no message.
    ''' </summary>
    Private Sub DrawMap(ByVal drawRect As Rectangle, ByVal rect As BLRect)
        If rect.LeftTop.Latitude > rect.RightBottom.Latitude And
           rect.LeftTop.Longitude < rect.RightBottom.Longitude And
           rect.LeftTop.Latitude < 90 And
           rect.RightBottom.Latitude > -90 And
           rect.LeftTop.Longitude > -180 And
           rect.RightBottom.Longitude < 180 Then

            ' Writes the rectangle back into whichever panel is visible, so DMS boxes show the
            ' split values that GetDMSValueFromDegree produces.
            Call SetBLRect(rect)

            ' A new Graphics is made for each call and disposed at the end. The drawing is not
            ' kept, so panelMapView_Paint has to draw it again.
            Dim g As Graphics = panelMapView.CreateGraphics()
            Dim iRet As Integer = 0
            Try
                ' Both catches only write to the console, so a failed draw still reaches g.Dispose
                ' below.
                m_IMapView.DrawMap(m_eMAP_KIND, g, drawRect, rect, iRet)
            Catch exp As MapViewException
                Console.WriteLine(exp.Message)
            Catch exp As Exception
                Console.WriteLine(exp.Message)
            End Try
            g.Dispose()
        End If
    End Sub
    ''' <summary>
    ''' Does nothing for Nothing, which GetBLRect returns when any box fails to parse. Otherwise it
    ''' fills the degree boxes or the DMS boxes, depending on which panel is visible.
    ''' </summary>
    Private Sub SetBLRect(ByVal rect As BLRect)
        If IsNothing(rect) = False Then
            If panelDegree.Visible = True Then
                txtLTLon.Text = rect.LeftTop.Longitude.ToString()
                txtLTLat.Text = rect.LeftTop.Latitude.ToString()
                txtRBLon.Text = rect.RightBottom.Longitude.ToString()
                txtRBLat.Text = rect.RightBottom.Latitude.ToString()
            Else
                ' The same three variables serve all four coordinates, because each
                ' GetDMSValueFromDegree call overwrites d, m and s.
                Dim d As Double = 0
                Dim m As Double = 0
                Dim s As Double = 0

                GetDMSValueFromDegree(rect.LeftTop.Longitude, d, m, s)
                txtLTLonD.Text = d.ToString()
                txtLTLonM.Text = m.ToString()
                txtLTLonS.Text = s.ToString()

                GetDMSValueFromDegree(rect.LeftTop.Latitude, d, m, s)
                txtLTLatD.Text = d.ToString()
                txtLTLatM.Text = m.ToString()
                txtLTLatS.Text = s.ToString()

                GetDMSValueFromDegree(rect.RightBottom.Longitude, d, m, s)
                txtRBLonD.Text = d.ToString()
                txtRBLonM.Text = m.ToString()
                txtRBLonS.Text = s.ToString()

                GetDMSValueFromDegree(rect.RightBottom.Latitude, d, m, s)
                txtRBLatD.Text = d.ToString()
                txtRBLatM.Text = m.ToString()
                txtRBLatS.Text = s.ToString()
            End If
        End If
    End Sub
    Private Sub GetDMSValueFromDegree(ByVal degree As Double,
                                      ByRef d As Double,
                                      ByRef m As Double,
                                      ByRef s As Double)
        ' Fix truncates toward zero, so d carries the sign and m and s come from the absolute
        ' fraction. For example, -74.2336 gives d = -74, m = 14 (0.2336 * 60 = 14.016) and s =
        ' 0.96 (0.016 * 60). When d is 0, the sign rides on the first of m and s that is not 0:
        ' -0.5 gives 0, -30, 0.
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
    ''' Any box that fails to parse, empty text included, makes the whole result Nothing rather than
    ''' a partly filled rectangle. Every caller checks for that. Double.Parse uses the current
    ''' culture's number format.
    ''' </summary>
    Private Function GetBLRect() As BLRect
        Dim rect As New BLRect()
        Try
            If panelDegree.Visible = True Then
                rect.LeftTop.Longitude = Double.Parse(txtLTLon.Text.Trim())
                rect.LeftTop.Latitude = Double.Parse(txtLTLat.Text.Trim())
                rect.RightBottom.Longitude = Double.Parse(txtRBLon.Text.Trim())
                rect.RightBottom.Latitude = Double.Parse(txtRBLat.Text.Trim())
            Else
                Dim d As Double = Double.Parse(txtLTLatD.Text.Trim())
                Dim m As Double = Double.Parse(txtLTLatM.Text.Trim())
                Dim s As Double = Double.Parse(txtLTLatS.Text.Trim())
                ' Each coordinate is rebuilt with the sign rule in GetDegreeValueFromDMS, so a
                ' sign typed into any one of the three fields makes it negative.
                rect.LeftTop.Latitude = GetDegreeValueFromDMS(d, m, s)

                d = Double.Parse(txtLTLonD.Text.Trim())
                m = Double.Parse(txtLTLonM.Text.Trim())
                s = Double.Parse(txtLTLonS.Text.Trim())
                rect.LeftTop.Longitude = GetDegreeValueFromDMS(d, m, s)

                d = Double.Parse(txtRBLatD.Text.Trim())
                m = Double.Parse(txtRBLatM.Text.Trim())
                s = Double.Parse(txtRBLatS.Text.Trim())
                rect.RightBottom.Latitude = GetDegreeValueFromDMS(d, m, s)

                d = Double.Parse(txtRBLonD.Text.Trim())
                m = Double.Parse(txtRBLonM.Text.Trim())
                s = Double.Parse(txtRBLonS.Text.Trim())
                rect.RightBottom.Longitude = GetDegreeValueFromDMS(d, m, s)
            End If
        Catch exp As Exception
            rect = Nothing
        End Try
        Return rect
    End Function
    Private Function GetDegreeValueFromDMS(ByVal d As Double, ByVal m As Double, ByVal s As Double) As Double
        ' A sign on any of d, m and s makes the value negative, built from their magnitudes. For
        ' example, -74, 14, 0.96 gives -(74 + 0.23333 + 0.00027) = -74.2336, and 0, -30, 0 gives
        ' -0.5.
        If d < 0 Or m < 0 Or s < 0 Then
            Return -(Math.Abs(d) + Math.Abs(m) / 60 + Math.Abs(s) / 3600)
        Else
            Return (d + m / 60 + s / 3600)
        End If
    End Function

#End Region
#Region "<Event impletion>"
    ''' <summary>
    ''' Creates the map view, initialises it, shows the user status, sets default map choices and a
    ''' default rectangle, then draws once.
    ''' </summary>
    Private Sub MainForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        m_IMapView = New IMapView()
        Dim userStatus As USER_STATUS
        Try
            Dim UserKey As String = String.Empty
            userStatus = USER_STATUS.Register
            ' The status label below is chosen from userStatus as it stands after this call. The
            ' string key passed here is empty.
            m_IMapView.Init(UserKey, userStatus)
        Catch exp As MapViewException
            Console.WriteLine(exp.Message)
        Catch exp As Exception
            Console.WriteLine(exp.Message)
        End Try

        Select Case userStatus
            Case USER_STATUS.Register
                labelUserStatus.Text = "User Status: Register"
            Case USER_STATUS.Trying
                labelUserStatus.Text = "User Status: Try"
            Case USER_STATUS.Trying_Time_Out
                labelUserStatus.Text = "User Status: Trying time out"
            Case USER_STATUS.Connect_Server_Timeout
                labelUserStatus.Text = "User Status: Connect server time out"
            Case USER_STATUS.Time_Out
                labelUserStatus.Text = "User Status: Service time out"
                Dim registCode As String = String.Empty
                ' ExtraRegister is called only in the Time_Out case, with an empty code.
                m_IMapView.ExtraRegister(registCode, userStatus)
            Case Else
        End Select

        ' Set before the first draw below.
        m_IMapView.IsDrawMark = True

        comboMapKind.SelectedIndex = 0
        comboBoxDrawType.SelectedIndex = 0

        ' These defaults go into the decimal-degree boxes, which GetBLRect reads while panelDegree
        ' is visible.
        txtLTLon.Text = "-74.2336"
        txtLTLat.Text = "40.7028"

        txtRBLon.Text = "-74.0036"
        txtRBLat.Text = "40.7008"

        ' Lets pending window messages run before the first draw, so the panel is laid out when
        ' its ClientRectangle is read.
        Application.DoEvents()

        ' Called directly with Nothing for both arguments; btnDraw_Click uses neither.
        btnDraw_Click(Nothing, Nothing)

    End Sub
    ''' <summary>
    ''' Redraws to the panel's new client size, but only after a first Draw and only if the boxes
    ''' still parse.
    ''' </summary>
    Private Sub MainForm_SizeChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Me.SizeChanged
        Dim rect As BLRect = GetBLRect()
        If IsNothing(rect) = False And m_bHasDraw = True Then
            Call DrawMap(panelMapView.ClientRectangle, rect)
        End If
    End Sub
    Private Sub MainForm_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' Nullify varaibles after using them.
        m_IMapView.Dispose()
        m_IMapView = Nothing
    End Sub
    ''' <summary>
    ''' The rectangle is read before the panels swap, so it is parsed from the old panel and written
    ''' into the new one. For example, switching from degrees to DMS turns -74.2336 into -74, 14,
    ''' 0.96. If the old boxes do not parse, the new panel keeps its previous text.
    ''' </summary>
    Private Sub radioDegree_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles radioDegree.CheckedChanged
        Dim rect As BLRect = GetBLRect()
        panelDegree.Visible = radioDegree.Checked
        panelDMS.Visible = Not radioDegree.Checked
        Call SetBLRect(rect)
    End Sub
    ''' <summary>
    ''' One handler serves all twelve DMS boxes and the two mark boxes. sender is an Object, so
    ''' Text, Focus and SelectAll are bound at run time.
    ''' </summary>
    Private Sub txtLTLonD_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtLTLonD.Validating,
                                                                                                                        txtLTLonM.Validating,
                                                                                                                        txtLTLonS.Validating,
                                                                                                                        txtLTLatD.Validating,
                                                                                                                        txtLTLatM.Validating,
                                                                                                                        txtLTLatS.Validating,
                                                                                                                        txtRBLonD.Validating,
                                                                                                                        txtRBLonM.Validating,
                                                                                                                        txtRBLonS.Validating,
                                                                                                                        txtRBLatD.Validating,
                                                                                                                        txtRBLatM.Validating,
                                                                                                                        txtRBLatS.Validating,
                                                                                                                        txtMarkLon.Validating,
                                                                                                                        txtMarkLat.Validating
        Try
            ' Bad input is reported by a message box, then focus is returned with the text
            ' selected; e.Cancel is left unchanged.
            Double.Parse(sender.Text.Trim())
        Catch exp As Exception
            MessageBox.Show(Me, "Invalid value", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            sender.Focus()
            sender.SelectAll()
        End Try
    End Sub
    Private Sub listView1_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles listView1.SelectedIndexChanged
        ' Delete is enabled only while some row is selected.
        btnDel.Enabled = (listView1.SelectedIndices.Count > 0)
    End Sub
    ''' <summary>
    ''' The system-pin choice and the custom-image choice exclude each other, so only one group of
    ''' controls is enabled at a time.
    ''' </summary>
    Private Sub checkSysIcon_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles checkSysIcon.CheckedChanged
        comboBoxDrawType.Enabled = Not (checkSysIcon.Checked)
        btnSelImageFile.Enabled = Not (checkSysIcon.Checked)
        radioBtnPinRed.Enabled = checkSysIcon.Checked
        radioBtnPinWhite.Enabled = checkSysIcon.Checked
    End Sub
    Private Sub btnSelImageFile_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSelImageFile.Click
        Dim dlg As New OpenFileDialog()
        dlg.RestoreDirectory = True
        ' Each pair is a description followed by its pattern, and every pattern is shown as its
        ' own description.
        dlg.Filter = "*.bmp|*.bmp|*.jpg|*.jpg|*.jpeg|*.jpeg|*.png|*.png|*.ico|*.ico"
        Dim res As DialogResult = dlg.ShowDialog(Me)
        If res = DialogResult.OK Then
            Try
                ' The picture that this replaces is let go, and with it its file.
                Dim old As Image = Me.picPreview.Image
                Me.picPreview.Image = New Bitmap(dlg.FileName)
                If IsNothing(old) = False Then old.Dispose()
            Catch exp As Exception
                MessageBox.Show(Me, exp.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Me.picPreview.Image = Nothing
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Combo index maps to MAP_KIND in fixed order, so the combo's items must stay in this order.
    ''' An index outside 0 to 15 keeps the previous kind.
    ''' </summary>
    Private Sub btnDraw_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDraw.Click
        Select Case comboMapKind.SelectedIndex
            Case 0
                m_eMAP_KIND = MAP_KIND.Satellite
            Case 1
                m_eMAP_KIND = MAP_KIND.SatelliteLabeled
            Case 2
                m_eMAP_KIND = MAP_KIND.Terrain
            Case 3
                m_eMAP_KIND = MAP_KIND.Street
            Case 4
                m_eMAP_KIND = MAP_KIND.ChinaStreet
            Case 5
                m_eMAP_KIND = MAP_KIND.JapanStreet
            Case 6
                m_eMAP_KIND = MAP_KIND.GermanyStreet
            Case 7
                m_eMAP_KIND = MAP_KIND.FranceStreet
            Case 8
                m_eMAP_KIND = MAP_KIND.RussiaStreet
            Case 9
                m_eMAP_KIND = MAP_KIND.SpainStreet
            Case 10
                m_eMAP_KIND = MAP_KIND.NorwayStreet
            Case 11
                m_eMAP_KIND = MAP_KIND.ItalyStreet
            Case 12
                m_eMAP_KIND = MAP_KIND.FinlandStreet
            Case 13
                m_eMAP_KIND = MAP_KIND.NetherlandsStreet
            Case 14
                m_eMAP_KIND = MAP_KIND.DenmarkStreet
            Case 15
                m_eMAP_KIND = MAP_KIND.TaiWanStreet
            Case Else
        End Select
        Dim rect As BLRect = GetBLRect()
        If IsNothing(rect) = False Then
            ' Set before DrawMap, so later resize and paint redraw even if DrawMap skipped this
            ' rectangle for its range.
            m_bHasDraw = True
            Call DrawMap(panelMapView.ClientRectangle, rect)
        End If
    End Sub
    Private Sub btnAddMark_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAddMark.Click
        Dim lvItem As New ListViewItem(txtMarkLon.Text.Trim())
        lvItem.SubItems.Add(txtMarkLat.Text.Trim())
        Dim lon As Double = Double.Parse(txtMarkLon.Text.Trim())
        Dim lat As Double = Double.Parse(txtMarkLat.Text.Trim())
        Dim pt As New BLPoint(lon, lat)

        Dim mark As New MapViewMark()
        mark.Location = pt
        If checkSysIcon.Checked = True Then
            mark.IsUseSysIcon = True
            ' IIf evaluates both choices and returns Object, hence the CType back to SysIcon.
            mark.SystemIcon = CType(IIf(radioBtnPinRed.Checked, SysIcon.Red, SysIcon.White), SysIcon)
        Else
            mark.IsUseSysIcon = False
            ' The combo index is cast straight to MarkImageDrawType, so the combo's item order
            ' must match that enum's values.
            mark.ImageDrawType = CType(comboBoxDrawType.SelectedIndex, MarkImageDrawType)
            ' A clone is stored, so the mark holds its own bitmap, apart from the one shown in
            ' picPreview. With no image chosen, nothing is added.
            If IsNothing(picPreview.Image) Then Exit Sub
            mark.MarkImage = CType(picPreview.Image.Clone(), Bitmap)
        End If
        m_IMapView.MapViewMarkList.Add(mark)
        ' The row is added with its mark, after the text has parsed, so that rows and marks keep
        ' the same indexes for delete.
        listView1.Items.Add(lvItem)
    End Sub
    ''' <summary>
    ''' Removes the same index from the rows and from the mark list, then selects the row now at
    ''' that index, or the new last row if the last one was removed. With three rows, deleting index
    ''' 2 leaves two rows and selects index 1; deleting index 0 selects the new index 0.
    ''' </summary>
    Private Sub btnDel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDel.Click
        If listView1.Items.Count > 0 And listView1.SelectedIndices.Count > 0 Then
            Dim index As Integer = listView1.SelectedIndices(0)
            listView1.Items.RemoveAt(index)
            m_IMapView.MapViewMarkList.RemoveAt(index)
            If listView1.Items.Count > 0 Then
                listView1.Focus()
                If index = listView1.Items.Count Then
                    listView1.Items(listView1.Items.Count - 1).Focused = True
                    listView1.Items(listView1.Items.Count - 1).Selected = True
                Else
                    listView1.Items(index).Focused = True
                    listView1.Items(index).Selected = True
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Every paint parses the boxes and draws the whole map again, since nothing drawn through
    ''' CreateGraphics persists.
    ''' </summary>
    Private Sub panelMapView_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles panelMapView.Paint
        Dim rect As BLRect = GetBLRect()
        If IsNothing(rect) = False And m_bHasDraw = True Then
            Call DrawMap(panelMapView.ClientRectangle, rect)
        End If
    End Sub
    ''' <summary>
    ''' Opens the home page by starting a browser process with the address as its argument.
    ''' </summary>
    Private Sub labelHomePage_Click(ByVal sender As Object, ByVal e As EventArgs) Handles labelHomePage.Click
        System.Diagnostics.Process.Start("IExplore.exe", "www.teltevel.example")
    End Sub

#End Region
End Class
