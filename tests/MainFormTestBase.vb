''' <summary>
''' What the tests of each part's MainForm share: the form, shown as the program shows it and closed
''' after each test, and its controls and fields reached by name.
''' </summary>
Public MustInherit Class MainFormTestBase(Of TForm As {Form, New})
    Implements IDisposable

    Private Shared ReadOnly AreaFields As String() = {"txtLTLon", "txtLTLat", "txtRBLon", "txtRBLat"}
    Protected ReadOnly form As TForm = FormDriver.Show(Of TForm)()

    Public Sub Dispose() Implements IDisposable.Dispose
        FormDriver.Close(form)
    End Sub

    Protected Function FindControl(Of T As Control)(ByVal name As String) As T
        Return FormDriver.Find(Of T)(form, name)
    End Function

    Protected Sub Click(ByVal button As String)
        FindControl(Of Button)(button).PerformClick()
        FormDriver.Pump()
    End Sub

    Protected Sub Choose(ByVal radio As String)
        FindControl(Of RadioButton)(radio).PerformClick()
        FormDriver.Pump()
    End Sub

    Protected Function Field(ByVal name As String) As Double
        Return Double.Parse(FindControl(Of TextBox)(name).Text)
    End Function

    ''' <summary>The area's fields as they read.</summary>
    Protected Function Area() As String()
        Return Texts(AreaFields)
    End Function

    ''' <summary>What these fields read.</summary>
    Protected Function Texts(ByVal ParamArray names As String()) As String()
        Return names.Select(Function(name) FindControl(Of TextBox)(name).Text).ToArray()
    End Function

    ''' <summary>The area's fields in degrees.</summary>
    Protected Function Degrees() As Double()
        Return AreaFields.Select(Function(name) Field(name)).ToArray()
    End Function

    ''' <summary>Asserts that the area's fields read these degrees, to nine places.</summary>
    Protected Sub AssertDegrees(ByVal ParamArray expected As Double())
        Dim actual As Double() = Degrees()
        For i As Integer = 0 To expected.Length - 1
            Assert.Equal(expected(i), actual(i), 9)
        Next
    End Sub

    Protected Sub SetArea(ByVal ParamArray area As String())
        For i As Integer = 0 To area.Length - 1
            FindControl(Of TextBox)(AreaFields(i)).Text = area(i)
        Next
    End Sub

    Protected Function Map() As Panel
        Return FindControl(Of Panel)("panelMapView")
    End Function

    ''' <summary>The colour that the screen shows at the middle of the map.</summary>
    Protected Function Centre() As Color
        Using picture As Bitmap = FormDriver.Shot(Map())
            Return picture.GetPixel(picture.Width \ 2, picture.Height \ 2)
        End Using
    End Function

    ''' <summary>
    ''' Asserts that a longitude between -1 and 0 keeps its sign in DMS, on the minutes, and comes
    ''' back to degrees unchanged.
    ''' </summary>
    Protected Sub AssertASignBelowOneDegreeCarriesOverBothWays()
        SetArea("-0.5", "51.625", "0.25", "51.375")
        Choose("radioDMS")
        Assert.Equal(New String() {"0", "-30", "0"}, Texts("txtLTLonD", "txtLTLonM", "txtLTLonS"))
        Choose("radioDegree")
        AssertDegrees(-0.5, 51.625, 0.25, 51.375)
    End Sub

    ''' <summary>
    ''' Types text into a field of the DMS panel and leaves it for another control; returns what the
    ''' box that this brings up says, after answering it.
    ''' </summary>
    Protected Function MessageOnLeaving(ByVal box As TextBox, ByVal text As String, ByVal nextControl As String) As String
        FindControl(Of RadioButton)("radioDMS").PerformClick()
        box.Focus()
        box.Text = text
        Dim message As String = Nothing
        FormDriver.Answer(Sub() FindControl(Of Control)(nextControl).Focus(),
                          Sub(dialog)
                              message = FormDriver.MessageText(dialog)
                              FormDriver.Press(dialog, "OK")
                          End Sub)
        Return message
    End Function

    ''' <summary>The address that a click on the home page label opens in the browser.</summary>
    Protected Function HomePage() As String
        Return FormDriver.Browsed(Sub() FormDriver.Raise(FindControl(Of Label)("labelHomePage"), "OnClick", EventArgs.Empty))
    End Function
End Class
