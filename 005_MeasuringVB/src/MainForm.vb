' Shows a map for the latitude/longitude bounds typed into the form and lets the user click points
' on it to measure a path length or a polygon area. Bounds move between the text boxes and a
' BLRect through GetBLRect and SetBLRect, in decimal degrees or degrees-minutes-seconds depending
' on which panel is visible, and every map redraw (draw button, paint, resize) reads them back
' from the boxes. Clicked pixel points are kept in m_MesurePointList and drawn with an XOR pen, so
' drawing the same points twice erases them; that is why each change to the list sits between two
' DoDraw calls. Results come from the map object, given the panel's client rectangle, the bounds
' and the pixel points. Nothing is painted, resized or measured until m_bHasDraw has been set by a
' first draw.
Partial Public Class MainForm
    Inherits Form

    ''' <summary>
    ''' Created in MainForm_Load and disposed in MainForm_FormClosing; it draws the map, converts
    ''' pixels to coordinates and computes the results.
    ''' </summary>
    Private m_IMapView As MapViewSDK.MapView.IMapView = Nothing

    ''' <summary>
    ''' Used until btnDraw_Click sets it from the combo box index.
    ''' </summary>
    Private m_eMAP_KIND As MapViewSDK.MapView.MAP_KIND = MapViewSDK.MapView.MAP_KIND.MAP_KIND_GOOGLE_SATELLITE_MAP

    ''' <summary>
    ''' Set by the first btnDraw_Click whose boxes parse, which also enables the measuring controls;
    ''' paint, resize, point conversion and MeasureFinish do nothing while it is False.
    ''' </summary>
    Private m_bHasDraw As Boolean = False

    ''' <summary>
    ''' None makes panel clicks do nothing; Length draws an open path and Area a closed ring, and
    ''' each picks its own calculation.
    ''' </summary>
    Private Enum MEASURE_TYPE
        None = 0
        Length = 1
        Area = 2
    End Enum

    Private m_eMeasureType As MEASURE_TYPE = MEASURE_TYPE.None
    ''' <summary>
    ''' Panel client pixel coordinates. While the mouse moves during a measurement, the last entry
    ''' is a rubber-band point that follows the cursor rather than a clicked point.
    ''' </summary>
    Private m_MesurePointList As List(Of Point) = New List(Of Point)
    ''' <summary>
    ''' False until the first click of a measurement. That click first clears the earlier outline
    ''' and points, and MouseMove ignores the mouse until the flag is True.
    ''' </summary>
    Private m_bStart As Boolean = False
    ''' <summary>
    ''' True right after a click, meaning the last point is a real click that must stay. The next
    ''' MouseMove appends a rubber point and clears the flag, and later moves replace that point. It
    ''' starts True so the first move appends.
    ''' </summary>
    Private m_bMouseDown As Boolean = True

    ''' <summary>
    ''' With R2_XORPEN the pen colour is XORed into the pixels, so drawing the same line a second
    ''' time restores what was under it.
    ''' </summary>
    Private Declare Auto Function _
     SetROP2 Lib "gdi32.dll" ( _
     ByVal hdc As IntPtr, ByVal fnDrawMode As Integer) As Integer

    Private Const R2_XORPEN As Integer = &H7

    ''' <summary>
    ''' DrawPolyline uses the pen and polyline calls. LoadCursorFromFile turns the .cur file written
    ''' by the measure buttons into a cursor handle.
    ''' </summary>
    Private Declare Auto Function CreatePen Lib "gdi32.dll" (ByVal fnPenStyle As Integer, ByVal nWidth As Integer, ByVal crColor As Integer) As IntPtr
    Private Declare Auto Function SelectObject Lib "gdi32.dll" (ByVal hdc As IntPtr, ByVal hgdiobj As IntPtr) As IntPtr
    Private Declare Auto Function Polyline Lib "gdi32.dll" (ByVal hdc As IntPtr, ByVal lppt() As Point, ByVal cPoints As Integer) As Integer
    Private Declare Auto Function DeleteObject Lib "gdi32.dll" (ByVal hObject As IntPtr) As Integer
    Private Declare Auto Function LoadCursorFromFile Lib "user32.dll" (ByVal fileName As String) As IntPtr

    ''' <summary>
    ''' Supplies the embedded cursor bytes named "distance" and "area".
    ''' </summary>
    Private m_ResourceManager As System.Resources.ResourceManager = Nothing
    ''' <summary>
    ''' A random temp path chosen once in the constructor. Each measure button overwrites it with
    ''' its own cursor, and FormClosing deletes it.
    ''' </summary>
    Private m_sCursorFile As String = String.Empty

    ''' <summary>
    ''' Draws the points as joined segments with a 2-pixel red pen on a raw device context; any
    ''' raster mode the caller set on hdc, such as XOR, applies to them. Errors are only written to
    ''' the console.
    ''' </summary>
    Private Sub DrawPolyline(ByVal hdc As IntPtr, ByVal pl As Point())
        Dim hPen As IntPtr = IntPtr.Zero
        Dim hPenOld As IntPtr = IntPtr.Zero

        Try
            ' Create a solid red pen that is two pixels wide.
            hPen = CreatePen(0, 2, ColorTranslator.ToOle(Color.Red))

            ' Select the new pen and save the old one.

            hPenOld = SelectObject(hdc, hPen)

            ' Draws pl.Length − 1 segments. DoDraw only calls this with at least two points.
            Polyline(hdc, pl, pl.Length)

            ' Select the old pen back into the device context.

            SelectObject(hdc, hPenOld)

            If hPen <> IntPtr.Zero Then
                DeleteObject(hPen)
            End If

            If hPenOld <> IntPtr.Zero Then
                DeleteObject(hPenOld)
            End If
        Catch exc As Exception
            Console.WriteLine(exc.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Draws an open path through the points, copied into an array because Polyline takes one. With
    ''' bRubber, a second call with the same list erases the path.
    ''' </summary>
    Private Sub DrawSelPolyline(ByVal bRubber As Boolean, ByVal pList As List(Of Point))
        Dim graphics As Graphics = panelMapView.CreateGraphics()
        Dim hdc As IntPtr = graphics.GetHdc()
        Try
            If bRubber Then
                SetROP2(hdc, R2_XORPEN)
            End If

            ' A VB array bound is the upper index, so Count − 1 gives exactly Count slots: 3
            ' points fill pl(0) to pl(2).
            Dim pl(pList.Count - 1) As Point

            Dim i As Integer

            For i = 0 To pList.Count - 1
                pl(i).X = pList(i).X
                pl(i).Y = pList(i).Y
            Next i

            DrawPolyline(hdc, pl)

        Catch exc As Exception
            Console.WriteLine(exc.Message)
        Finally
            ' The device context goes back even when a gdi32 call fails: one left out makes the
            ' Graphics fail when it is finalized, which ends the program.
            graphics.ReleaseHdc(hdc)
            graphics.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Draws a closed ring through the points. With bRubber, a second call with the same list
    ''' erases it.
    ''' </summary>
    Private Sub DrawSelPolygon(ByVal bRubber As Boolean, ByVal pList As List(Of Point))
        Dim graphics As Graphics = panelMapView.CreateGraphics()
        Dim hdc As IntPtr = graphics.GetHdc()
        Try
            If bRubber Then
                SetROP2(hdc, R2_XORPEN)
            End If

            ' Upper bound Count gives one extra slot, which gets a copy of the first point: 3
            ' points fill 4 slots and Polyline draws 3 edges, one of them the closing edge.
            Dim pl(0 To pList.Count) As Point

            Dim i As Integer

            For i = 0 To pList.Count - 1
                pl(i).X = pList(i).X
                pl(i).Y = pList(i).Y
            Next i

            pl(pList.Count).X = pList(0).X
            pl(pList.Count).Y = pList(0).Y

            DrawPolyline(hdc, pl)

        Catch exc As Exception
            Console.WriteLine(exc.Message)
        Finally
            ' The device context goes back even when a gdi32 call fails: one left out makes the
            ' Graphics fail when it is finalized, which ends the program.
            graphics.ReleaseHdc(hdc)
            graphics.Dispose()
        End Try
    End Sub

    Private Sub DrawMap(ByVal drawRect As Rectangle, ByVal rect As MapViewSDK.Core.BLRect)
        ' Draws only when the top-left corner is north-west of the bottom-right one and both lie
        ' inside (−90, 90) latitude and (−180, 180) longitude. The defaults pass: 40.7028 >
        ' 40.7008 and −74.2336 < −74.0036. Anything else draws nothing and leaves the boxes as
        ' typed.
        If rect.LeftTop.Latitude > rect.RightBottom.Latitude And rect.LeftTop.Longitude < rect.RightBottom.Longitude _
         And rect.LeftTop.Latitude < 90 And rect.RightBottom.Latitude > -90 And rect.LeftTop.Longitude > -180 _
         And rect.RightBottom.Longitude < 180 Then
            ' Writes the accepted bounds back into the visible boxes, so their text is the
            ' number's own formatting.
            SetBLRect(rect)
            Dim gs As Graphics = panelMapView.CreateGraphics()
            Dim pAdvancedInfo As Integer = 0
            Try
                ' SDK and other errors are only logged, so the Graphics is still disposed after
                ' them.
                m_IMapView.DrawMap(m_eMAP_KIND, gs, drawRect, rect, pAdvancedInfo)
            Catch evc As MapViewSDK.Exception.MapViewException
                Console.WriteLine(evc.Message)
            Catch exc As Exception
                Console.WriteLine(exc.Message)
            End Try
            gs.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Fills only the visible panel. In DMS form, each of the four coordinates is split into three
    ''' boxes.
    ''' </summary>
    Private Sub SetBLRect(ByVal rect As MapViewSDK.Core.BLRect)
        If Not IsNothing(rect) Then
            If panelDegree.Visible Then
                txtLTLon.Text = rect.LeftTop.Longitude.ToString()
                txtLTLat.Text = rect.LeftTop.Latitude.ToString()
                txtRBLon.Text = rect.RightBottom.Longitude.ToString()
                txtRBLat.Text = rect.RightBottom.Latitude.ToString()
            Else

                Dim d As Double
                Dim m As Double
                Dim s As Double

                ' d, m and s are reused; each call overwrites all three for the next coordinate.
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

    ''' <summary>
    ''' Example for 40.7028: d = 40, m = Int(0.7028 × 60) = Int(42.168) = 42, s = (42.168 − 42) × 60
    ''' = 10.08. When d is 0, the sign rides on the first of m and s that is not 0: −0.5 gives 0,
    ''' −30, 0.
    ''' </summary>
    Private Sub GetDMSValueFromDegree(ByVal degree As Double, ByRef d As Double, ByRef m As Double, ByRef s As Double)
        ' Fix truncates toward zero, so −74.2336 gives −74 and not −75, and d keeps the sign.
        d = Fix(degree)
        ' Minutes and seconds come from the fraction's magnitude: for −74.2336 the fraction 0.2336
        ' × 60 = 14.016, so m = 14 and s = 0.016 × 60 = 0.96.
        m = Int((Math.Abs(degree) - Math.Abs(d)) * 60)
        s = ((Math.Abs(degree) - Math.Abs(d)) * 60 - m) * 60
        If d = 0 And degree < 0 And m <> 0 Then
            m = -m
        ElseIf d = 0 And degree < 0 Then
            s = -s
        End If
    End Sub

    ''' <summary>
    ''' Reads whichever panel is visible. Any box that Double.Parse rejects (empty or non-numeric,
    ''' under the current culture) makes the result Nothing, and every caller then skips its work.
    ''' </summary>
    Private Function GetBLRect() As MapViewSDK.Core.BLRect
        Dim rect As MapViewSDK.Core.BLRect = New MapViewSDK.Core.BLRect()

        Try
            If panelDegree.Visible Then

                rect.LeftTop.Longitude = Double.Parse(txtLTLon.Text.Trim())
                rect.LeftTop.Latitude = Double.Parse(txtLTLat.Text.Trim())
                rect.RightBottom.Longitude = Double.Parse(txtRBLon.Text.Trim())
                rect.RightBottom.Latitude = Double.Parse(txtRBLat.Text.Trim())
            Else
                Dim d As Double = Double.Parse(txtLTLatD.Text.Trim())
                Dim m As Double = Double.Parse(txtLTLatM.Text.Trim())
                Dim s As Double = Double.Parse(txtLTLatS.Text.Trim())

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
        Catch exc As Exception
            ' Nothing tells callers that the boxes cannot be read.
            rect = Nothing
        End Try

        Return rect
    End Function

    ''' <summary>
    ''' A sign on any of d, m and s makes the value negative, built from their magnitudes. Example:
    ''' −74, 14, 0.96 gives −(74 + 0.23333 + 0.00027) = −74.2336, and 0, −30, 0 gives −0.5.
    ''' </summary>
    Private Function GetDegreeValueFromDMS(ByVal d As Double, ByVal m As Double, ByVal s As Double) As Double
        ' Every part is checked because, for values between −1 and 0, GetDMSValueFromDegree puts
        ' the sign on m or s alone.
        If d < 0.0 Or m < 0.0 Or s < 0.0 Then
            Return -(Math.Abs(d) + Math.Abs(m) / 60 + Math.Abs(s) / 3600)
        Else
            Return d + m / 60 + s / 3600
        End If
    End Function

    ''' <summary>
    ''' Recomputes the result from the whole point list after each click, when the list holds only
    ''' clicked points. Pixels are mapped through the panel rectangle and current bounds, and the
    ''' value is shown to two decimals next to the unit set by the measure button.
    ''' </summary>
    Private Sub MeasureFinish()
        Dim rect As MapViewSDK.Core.BLRect = GetBLRect()

        If Not IsNothing(rect) And m_bHasDraw Then
            Try
                Dim value As Double
                Select Case m_eMeasureType
                    Case MEASURE_TYPE.Area
                        value = m_IMapView.CalcAreaResult(panelMapView.ClientRectangle, rect, m_MesurePointList)
                        txtResult.Text = value.ToString("F2")
                    Case MEASURE_TYPE.Length
                        value = m_IMapView.CalcLengthResult(panelMapView.ClientRectangle, rect, m_MesurePointList)
                        txtResult.Text = value.ToString("F2")
                    Case Else
                        txtResult.Text = String.Empty
                End Select
            Catch evc As MapViewSDK.Exception.MapViewException
                Console.WriteLine(evc.Message)
            Catch exc As Exception
                Console.WriteLine(exc.Message)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' DoDraw has to run before the list is emptied: it XOR-erases the outline while the points are
    ''' still there, and clearing first would leave the outline on the map.
    ''' </summary>
    Private Sub ClearDraw()
        DoDraw()
        m_MesurePointList.Clear()
        listView1.Items.Clear()
    End Sub

    ''' <summary>
    ''' Toggles the outline on screen, so two calls in a row leave the screen unchanged. Area draws
    ''' a closed ring and Length an open path; fewer than two points draw nothing.
    ''' </summary>
    Private Sub DoDraw()
        If m_MesurePointList.Count > 1 Then
            Select Case m_eMeasureType
                Case MEASURE_TYPE.Area
                    DrawSelPolygon(True, m_MesurePointList)
                Case MEASURE_TYPE.Length
                    DrawSelPolyline(True, m_MesurePointList)
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Falls back to the default cursor if the file is missing or cannot be turned into a cursor.
    ''' </summary>
    Private Sub LoadCur(ByVal sCursorFile As String)
        If System.IO.File.Exists(sCursorFile) Then
            Try
                Dim hLoadCur As IntPtr = LoadCursorFromFile(sCursorFile)
                panelMapView.Cursor = New Cursor(hLoadCur)
            Catch exc As Exception
                ' Using default cursor
                panelMapView.Cursor = Cursors.Default
            End Try
        Else
            panelMapView.Cursor = Cursors.Default
        End If
    End Sub

    Public Sub New()
        InitializeComponent()
        m_ResourceManager = New System.Resources.ResourceManager("MeasuringVB.Resource", System.Reflection.Assembly.GetExecutingAssembly())

        ' A random file name keeps each form instance on its own temp path.
        m_sCursorFile = System.IO.Path.Combine(System.IO.Path.GetTempPath(), System.IO.Path.GetRandomFileName() + ".cur")

    End Sub

    ''' <summary>
    ''' Creates and registers the map object, shows the registration status, fills default bounds
    ''' and draws the first map.
    ''' </summary>
    Private Sub MainForm_Load(ByVal sender As System.Object, ByVal e As EventArgs) Handles MyBase.Load

        'Create IMapView instance
        m_IMapView = New MapViewSDK.MapView.IMapView()

        'Register and init MapView
        Dim userKey As String = String.Empty                    'your user key
        Dim status As MapViewSDK.MapView.USER_STATUS = MapViewSDK.MapView.USER_STATUS.USER_STATUS_REGISTER    'user status
        Try
            ' A failed Init is only logged; loading goes on.
            m_IMapView.Init(userKey, status)
        Catch evc As MapViewSDK.Exception.MapViewException
            Console.WriteLine(evc.Message)
        Catch exc As Exception
            Console.WriteLine(exc.Message)
        End Try

        'Display user status
        Select Case status
            Case MapViewSDK.MapView.USER_STATUS.USER_STATUS_REGISTER
                labelUserStatus.Text = "User Status: Register"
            Case MapViewSDK.MapView.USER_STATUS.USER_STATUS_TRY
                labelUserStatus.Text = "User Status: Try"
            Case MapViewSDK.MapView.USER_STATUS.USER_STATUS_TRY_TIME_OUT
                labelUserStatus.Text = "User Status: Trying time out"
            Case MapViewSDK.MapView.USER_STATUS.USER_STATUS_CONNECT_SERVER_TIME_OUT
                labelUserStatus.Text = "User Status: Connect server time out"
            ' Only on this status is a second registration tried, with its own key.
            Case MapViewSDK.MapView.USER_STATUS.USER_STATUS_SERVICE_TIME_OUT
                labelUserStatus.Text = "User Status: Service time out"
                'register again
                Dim extraRegisterKey As String = String.Empty      'your extra register key
                m_IMapView.ExtraRegister(extraRegisterKey, status)
        End Select

        m_IMapView.IsDrawMark = True

        ' Index 3 maps to the street map kind in btnDraw_Click.
        comboMapKind.SelectedIndex = 3
        ' Default bounds in decimal degrees; they pass DrawMap's order and range check.
        txtLTLon.Text = "-74.2336"
        txtLTLat.Text = "40.7028"
        txtRBLon.Text = "-74.0036"
        txtRBLat.Text = "40.7008"

        ' Handles pending window messages before the first draw.
        Application.DoEvents()

        ' Called directly with Nothing, which it does not use; this sets m_bHasDraw and enables
        ' the measuring controls.
        btnDraw_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Deleting the temp cursor file may fail and is ignored, and the map object is disposed in
    ''' Finally either way.
    ''' </summary>
    Private Sub MainForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            If System.IO.File.Exists(m_sCursorFile) Then
                System.IO.File.Delete(m_sCursorFile)
            End If
        Catch exc As Exception
        Finally
            m_IMapView.Dispose()
            m_IMapView = Nothing
        End Try
    End Sub


    ''' <summary>
    ''' Redraws the map for the new client rectangle. The new map covers the old outline, so one
    ''' DoDraw draws it back; the points stay at their pixel positions.
    ''' </summary>
    Private Sub MainForm_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        Dim rect As MapViewSDK.Core.BLRect = GetBLRect()

        If Not IsNothing(rect) And m_bHasDraw Then
            DrawMap(panelMapView.ClientRectangle, rect)
            DoDraw()
        End If
    End Sub

    Private Sub radioDegree_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radioDegree.CheckedChanged
        ' Read before the panels swap so the values come from the panel that was showing; if they
        ' fail to parse, SetBLRect gets Nothing and changes no box.
        Dim rect As MapViewSDK.Core.BLRect = GetBLRect()

        panelDegree.Visible = radioDegree.Checked
        panelDMS.Visible = Not radioDegree.Checked

        ' Writes the same bounds into the panel that is now shown, converting between degrees and
        ' DMS.
        SetBLRect(rect)
    End Sub

    Private Sub txtLTLonD_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) _
     Handles txtLTLonS.Validating, txtRBLonD.Validating, txtRBLonM.Validating, txtRBLonS.Validating, txtLTLonD.Validating _
     , txtLTLonM.Validating, txtRBLatD.Validating, txtRBLatM.Validating, txtRBLatS.Validating, txtLTLatD.Validating, txtLTLatM.Validating, txtLTLatS.Validating
        ' Only the DMS boxes use this handler; sender is used late-bound for Text, Focus and
        ' SelectAll.
        Try
            Double.Parse(sender.Text.Trim())
        Catch exc As Exception
            ' On a bad value, shows an error, puts focus back and selects the text for retyping.
            MessageBox.Show(Me, "Invalid value", Me.Text, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
            sender.Focus()
            sender.SelectAll()
        End Try
    End Sub

    Private Sub btnDraw_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDraw.Click
        ' Indexes outside 0 to 15 keep the previous map kind.
        Select Case comboMapKind.SelectedIndex
            Case 0
                m_eMAP_KIND = MapViewSDK.MapView.MAP_KIND.MAP_KIND_GOOGLE_SATELLITE_MAP
            Case 1
                m_eMAP_KIND = MapViewSDK.MapView.MAP_KIND.MAP_KIND_GOOGLE_SATELLITE_MAP_WITH_LABEL
            Case 2
                m_eMAP_KIND = MapViewSDK.MapView.MAP_KIND.MAP_KIND_GOOGLE_TERRAIN_MAP
            Case 3
                m_eMAP_KIND = MapViewSDK.MapView.MAP_KIND.MAP_KIND_GOOGLE_STREET_MAP
            Case 4
                m_eMAP_KIND = MapViewSDK.MapView.MAP_KIND.MAP_KIND_GOOGLE_STREET_MAP_CHINA
            Case 5
                m_eMAP_KIND = MapViewSDK.MapView.MAP_KIND.MAP_KIND_GOOGLE_STREET_MAP_JAPAN
            Case 6
                m_eMAP_KIND = MapViewSDK.MapView.MAP_KIND.MAP_KIND_GOOGLE_STREET_MAP_GERMANY
            Case 7
                m_eMAP_KIND = MapViewSDK.MapView.MAP_KIND.MAP_KIND_GOOGLE_STREET_MAP_FRANCE
            Case 8
                m_eMAP_KIND = MapViewSDK.MapView.MAP_KIND.MAP_KIND_GOOGLE_STREET_MAP_RUSSIA
            Case 9
                m_eMAP_KIND = MapViewSDK.MapView.MAP_KIND.MAP_KIND_GOOGLE_STREET_MAP_SPAIN
            Case 10
                m_eMAP_KIND = MapViewSDK.MapView.MAP_KIND.MAP_KIND_GOOGLE_STREET_MAP_NORWAY
            Case 11
                m_eMAP_KIND = MapViewSDK.MapView.MAP_KIND.MAP_KIND_GOOGLE_STREET_MAP_ITALY
            Case 12
                m_eMAP_KIND = MapViewSDK.MapView.MAP_KIND.MAP_KIND_GOOGLE_STREET_MAP_FINLAND
            Case 13
                m_eMAP_KIND = MapViewSDK.MapView.MAP_KIND.MAP_KIND_GOOGLE_STREET_MAP_NETHERLAND
            Case 14
                m_eMAP_KIND = MapViewSDK.MapView.MAP_KIND.MAP_KIND_GOOGLE_STREET_MAP_DENMARK
            Case 15
                m_eMAP_KIND = MapViewSDK.MapView.MAP_KIND.MAP_KIND_GOOGLE_STREET_MAP_TAIWAN
        End Select

        Dim rect As MapViewSDK.Core.BLRect = GetBLRect()

        ' m_bHasDraw is set whenever the boxes parse, even if DrawMap's range check skipped
        ' drawing.
        If Not IsNothing(rect) Then
            DrawMap(panelMapView.ClientRectangle, rect)

            ' The new map covers any outline, so this draws the current points again.
            DoDraw()

            If Not m_bHasDraw Then
                groupBox1.Enabled = True
                groupBox2.Enabled = True
                btnArea.Enabled = True
                btnLength.Enabled = True
            End If

            m_bHasDraw = True
        End If
    End Sub

    Private Sub btnLength_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLength.Click
        m_eMeasureType = MEASURE_TYPE.Length
        btnLength.Enabled = False
        btnArea.Enabled = False
        btnCacel.Enabled = True

        listView1.Items.Clear()

        txtResult.Text = String.Empty
        labelUnit.Visible = True
        labelUnit.Text = "M"


        ' The cursor bytes are written to the temp file because LoadCursorFromFile only reads from
        ' a path.
        Dim bytes As Byte() = CType(m_ResourceManager.GetObject("distance"), Byte())

        ' FileMode.Create overwrites the cursor left there by an earlier measure button.
        Dim fs As New System.IO.FileStream(m_sCursorFile, System.IO.FileMode.Create)
        fs.Write(bytes, 0, bytes.Length)
        fs.Close()

        LoadCur(m_sCursorFile)
    End Sub

    ''' <summary>
    ''' Same flow as btnLength_Click, with the area cursor and the unit M2.
    ''' </summary>
    Private Sub btnArea_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnArea.Click
        m_eMeasureType = MEASURE_TYPE.Area

        btnLength.Enabled = False
        btnArea.Enabled = False
        btnCacel.Enabled = True

        listView1.Items.Clear()
        txtResult.Text = String.Empty
        labelUnit.Visible = True
        labelUnit.Text = "M2"

        Dim bytes As Byte() = CType(m_ResourceManager.GetObject("area"), Byte())

        Dim fs As New System.IO.FileStream(m_sCursorFile, System.IO.FileMode.Create)
        fs.Write(bytes, 0, bytes.Length)
        fs.Close()

        LoadCur(m_sCursorFile)
    End Sub

    Private Sub btnCacel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCacel.Click
        ' Runs before the type is reset: DoDraw picks ring or path from m_eMeasureType, and with
        ' None it would draw nothing and the outline would stay on the map.
        ClearDraw()

        m_eMeasureType = MEASURE_TYPE.None

        btnLength.Enabled = True
        btnArea.Enabled = True
        btnCacel.Enabled = False

        txtResult.Text = String.Empty
        labelUnit.Visible = False

        ' Stops MouseMove from drawing, and the next measurement's first click clears the list.
        m_bStart = False

        panelMapView.Cursor = Cursors.Default
    End Sub


    ''' <summary>
    ''' Only left clicks inside the panel act, and only while a measure type is chosen.
    ''' </summary>
    Private Sub panelMapView_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles panelMapView.MouseDown
        If m_eMeasureType <> MEASURE_TYPE.None Then

            If Not m_bStart Then
                ClearDraw()
            End If

            Dim p As Point = New Point(e.X, e.Y)

            If panelMapView.ClientRectangle.Contains(p) Then
                Select Case e.Button
                    Case Windows.Forms.MouseButtons.Left
                        ' Erases the current outline before the list changes.
                        DoDraw()
                        ' Drops the rubber point before the click is added. After clicks A and B
                        ' with the mouse at C, the list is A, B, C; a click at D removes C and
                        ' gives A, B, D.
                        If Not m_bMouseDown And m_MesurePointList.Count > 1 Then
                            m_MesurePointList.RemoveAt(m_MesurePointList.Count - 1)
                        End If

                        m_MesurePointList.Add(p)

                        Dim rect As MapViewSDK.Core.BLRect = GetBLRect()

                        If Not IsNothing(rect) And m_bHasDraw Then
                            Dim dLon As Double
                            Dim dLat As Double

                            Try
                                ' Converts the click to longitude and latitude under the current
                                ' bounds, shown to four decimals in the list.
                                m_IMapView.ScreenToBL(panelMapView.ClientRectangle, rect, p.X, p.Y, dLon, dLat)
                                Dim item As System.Windows.Forms.ListViewItem = _
                                    New System.Windows.Forms.ListViewItem(dLon.ToString("F4"))
                                item.SubItems.Add(dLat.ToString("F4"))
                                listView1.Items.Add(item)
                            Catch evc As MapViewSDK.Exception.MapViewException
                                Console.WriteLine(evc.Message)
                            Catch exc As Exception
                                Console.WriteLine(exc.Message)
                            End Try
                        End If

                        ' Draws the outline again with the new point.
                        DoDraw()

                        m_bStart = True

                        m_bMouseDown = True

                        ' Updates the result after every click.
                        MeasureFinish()
                End Select
            End If
        End If
    End Sub

    ''' <summary>
    ''' Moves the rubber point with the cursor, erasing and redrawing the outline around the change.
    ''' </summary>
    Private Sub panelMapView_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles panelMapView.MouseMove
        If m_eMeasureType <> MEASURE_TYPE.None AndAlso m_bStart Then
            Dim p As Point = New Point(e.X, e.Y)

            ' m_bStart is only True after a click has added a point, so the list is not empty
            ' here.
            Dim pOld As Point = m_MesurePointList(m_MesurePointList.Count - 1)

            ' A move event at the same position as the last point does not redraw.
            If panelMapView.ClientRectangle.Contains(p) And p <> pOld Then
                DoDraw()

                ' The first move after a click appends; later moves replace the rubber point.
                If m_bMouseDown Then
                    m_bMouseDown = False
                Else
                    m_MesurePointList.RemoveAt(m_MesurePointList.Count - 1)
                End If
                m_MesurePointList.Add(p)

                DoDraw()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Every paint redraws the map and then the outline on top of it; nothing is painted before the
    ''' first successful draw.
    ''' </summary>
    Private Sub panelMapView_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles panelMapView.Paint
        Dim rect As MapViewSDK.Core.BLRect = GetBLRect()

        If Not IsNothing(rect) And m_bHasDraw Then
            DrawMap(panelMapView.ClientRectangle, rect)

            DoDraw()
        End If
    End Sub

    ''' <summary>
    ''' Starts an external browser process with a fixed web address.
    ''' </summary>
    Private Sub labelHomePage_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles labelHomePage.Click
        System.Diagnostics.Process.Start("IExplore.exe", "www.teltevel.com")
    End Sub

End Class
