''' <summary>
''' Drives a form as a person would: shows it, clicks and types, answers its dialogs and reads what
''' the screen shows.
''' </summary>
Friend Module FormDriver

    Public Function Show(Of T As {Form, New})() As T
        ' The program's UI thread has this context, and the map view posts its events to it.
        Threading.SynchronizationContext.SetSynchronizationContext(New WindowsFormsSynchronizationContext())
        Dim form As New T()
        form.Show()
        Pump()
        Return form
    End Function

    Public Function Find(Of T As Control)(ByVal parent As Control, ByVal name As String) As T
        Return CType(parent.Controls.Find(name, True).Single(), T)
    End Function

    Public Sub Pump(Optional ByVal milliseconds As Integer = 200)
        Dim watch As Stopwatch = Stopwatch.StartNew()
        Do
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop While watch.ElapsedMilliseconds < milliseconds
    End Sub

    ''' <summary>Raises what Windows raises for a mouse click, move or wheel on the control.</summary>
    Public Sub Raise(ByVal control As Control, ByVal onEvent As String, ByVal e As EventArgs)
        GetType(Control).GetMethod(onEvent, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(control, New Object() {e})
        Pump()
    End Sub

    ''' <summary>Runs action, and hands the first modal dialog that it opens to answer.</summary>
    Public Sub Answer(ByVal action As Action, ByVal answer As Action(Of Form))
        Dim answered As Boolean = False
        Using timer As New Timer With {.Interval = 100}
            AddHandler timer.Tick,
                Sub()
                    Dim dialog As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Modal)
                    If dialog IsNot Nothing AndAlso Not answered Then
                        answered = True
                        timer.Stop()
                        answer(dialog)
                    End If
                End Sub
            timer.Start()
            action()
            Pump()
        End Using
        If Not answered Then
            Throw New InvalidOperationException("No dialog was opened.")
        End If
    End Sub

    ''' <summary>
    ''' Closes the form. Mono validates every field of a closing form, the empty DMS fields too, so
    ''' each "Invalid value" box that this brings up is answered OK.
    ''' </summary>
    Public Sub Close(ByVal form As Form)
        Using timer As New Timer With {.Interval = 50}
            AddHandler timer.Tick,
                Sub()
                    For Each box As Form In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Modal).ToArray()
                        Press(box, "OK")
                    Next
                End Sub
            timer.Start()
            form.Close()
        End Using
        form.Dispose()
    End Sub

    Public Sub Press(ByVal dialog As Form, ByVal button As String)
        dialog.Controls.OfType(Of Button)().First(Function(b) b.Text = button).PerformClick()
    End Sub

    Public Function MessageText(ByVal messageBox As Form) As String
        Return CStr(messageBox.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(messageBox))
    End Function

    ''' <summary>
    ''' Types a file's path into an open-file dialog and presses Open. Mono's dialog makes thumbnails
    ''' of the pictures in the folder it opens on a thread that fails when the dialog has closed before
    ''' it is done, so the dialog is first given a moment for them.
    ''' </summary>
    Public Sub PickFile(ByVal dialog As Form, ByVal path As String)
        Pump(1000)
        Dim label As Label = dialog.Controls.OfType(Of Label)().First(Function(l) l.Text = "File name:")
        dialog.Controls.OfType(Of ComboBox)().OrderBy(Function(c) Math.Abs(c.Top - label.Top)).First().Text = path
        Press(dialog, "Open")
    End Sub

    ''' <summary>Opens the folders of a folder dialog down to path, selects it and presses OK.</summary>
    Public Sub PickFolder(ByVal dialog As Form, ByVal path As String)
        Dim tree As TreeView = dialog.Controls.OfType(Of TreeView)().Single()
        Dim computer As TreeNode = tree.Nodes(0).Nodes.Cast(Of TreeNode)().First(Function(n) CStr(n.Tag).StartsWith("MyComputer"))
        computer.Expand()
        Dim node As TreeNode = computer.Nodes.Cast(Of TreeNode)().First(Function(n) CStr(n.Tag) = "/")
        For Each folder As String In path.Split(New Char() {"/"c}, StringSplitOptions.RemoveEmptyEntries)
            node.Expand()
            node = node.Nodes.Cast(Of TreeNode)().First(Function(n) n.Text = folder)
        Next
        tree.SelectedNode = node
        Press(dialog, "OK")
    End Sub

    ''' <summary>The address that the browser's stand-in was asked to open by click.</summary>
    Public Function Browsed(ByVal click As Action) As String
        Dim log As String = IO.Path.GetTempFileName()
        Environment.SetEnvironmentVariable("IEXPLORE_LOG", log)
        click()
        Dim watch As Stopwatch = Stopwatch.StartNew()
        While New IO.FileInfo(log).Length = 0 AndAlso watch.ElapsedMilliseconds < 10000
            Pump(100)
        End While
        Return IO.File.ReadAllText(log).Trim()
    End Function

    ''' <summary>What the screen shows of the control's client area.</summary>
    Public Function Shot(ByVal control As Control) As Bitmap
        Pump()
        Dim area As Rectangle = control.RectangleToScreen(control.ClientRectangle)
        Dim picture As New Bitmap(area.Width, area.Height)
        Using g As Graphics = Graphics.FromImage(picture)
            g.CopyFromScreen(area.Location, Point.Empty, area.Size)
        End Using
        Return picture
    End Function

    ''' <summary>A new empty folder under the temp folder.</summary>
    Public Function NewFolder() As String
        Return IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "maptest-" & Guid.NewGuid().ToString("N"))).FullName
    End Function
End Module
