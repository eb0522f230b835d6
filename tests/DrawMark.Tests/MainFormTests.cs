/*
 * Tests of MainForm driven through its named controls. xUnit builds a new instance of this class
 * for each test, so each test gets a freshly shown form and closes it in Dispose. Results are
 * checked in two ways: by the text of the form's fields, and by pixels copied from the screen over
 * the map panel. The pixel checks depend on the map view under the form drawing each map kind in
 * its own plain colour and each system pin as a filled circle above its place.
 */
using System;
using System.Drawing;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using Xunit;

namespace DrawMark.Tests
{
    public class MainFormTests : IDisposable
    {
        /// <summary>
        /// The order is left-top longitude, left-top latitude, right-bottom longitude, right-bottom
        /// latitude, and it is the order of the strings in SetArea and in Area's result.
        /// </summary>
        private static readonly string[] AreaFields = { "txtLTLon", "txtLTLat", "txtRBLon", "txtRBLat" };
        /// <summary>
        /// The form is shown and its startup drawing is pumped before any test body runs, so every
        /// test starts from the form's default area and kind.
        /// </summary>
        private readonly MainForm form = FormDriver.Show<MainForm>();

        public void Dispose()
        {
            // FormDriver.Close is used rather than form.Close, because closing validates the DMS
            // fields, and each box that brings up has to be answered.
            FormDriver.Close(form);
        }

        private T Get<T>(string name) where T : Control
        {
            return FormDriver.Find<T>(form, name);
        }

        private void Click(string button)
        {
            // Pumping after the click lets the repaint and any events posted by the map view run
            // before the test asserts.
            Get<Button>(button).PerformClick();
            FormDriver.Pump();
        }

        private string[] Area()
        {
            return AreaFields.Select(name => Get<TextBox>(name).Text).ToArray();
        }

        /// <summary>
        /// Only as many fields as strings given are set, so a shorter call leaves the later fields
        /// as they were.
        /// </summary>
        private void SetArea(params string[] area)
        {
            for (int i = 0; i < area.Length; i++)
            {
                Get<TextBox>(AreaFields[i]).Text = area[i];
            }
        }

        private double Field(string name)
        {
            // double.Parse reads in the current culture, so the form has to write its fields in
            // that culture too.
            return double.Parse(Get<TextBox>(name).Text);
        }

        private Bitmap Map()
        {
            return FormDriver.Shot(Get<Panel>("panelMapView"));
        }

        private Color Centre()
        {
            using (Bitmap map = Map())
            {
                return map.GetPixel(map.Width / 2, map.Height / 2);
            }
        }

        /// <summary>Where a place lies in the map panel for the area in the fields.</summary>
        private Point At(double longitude, double latitude)
        {
            // This is the same linear mapping as the map view's ToScreen, taken over the panel's
            // whole client area. With the default area, -74.1186 is (0.115 / 0.23) of the width
            // from the left, which is the middle, and 40.7018 is halfway down.
            Size size = Get<Panel>("panelMapView").ClientSize;
            return new Point(
                (int)Math.Round((longitude - Field("txtLTLon")) / (Field("txtRBLon") - Field("txtLTLon")) * size.Width),
                (int)Math.Round((Field("txtLTLat") - latitude) / (Field("txtLTLat") - Field("txtRBLat")) * size.Height));
        }

        private static bool PinNear(Bitmap map, Point at, Color color)
        {
            // The box runs from 8 pixels left to 8 right and from 24 above the place down to it.
            // This covers the pin's circle, which is 6 either side and from 22 to 10 above.
            for (int x = at.X - 8; x <= at.X + 8; x++)
            {
                for (int y = at.Y - 24; y <= at.Y; y++)
                {
                    // Colours are compared by ToArgb, because GetPixel returns unnamed colours and
                    // Color equality also compares names.
                    if (map.GetPixel(x, y).ToArgb() == color.ToArgb())
                    {
                        return true;
                    }
                }
            }
            return false;
        }

        private void AddPin(string longitude, string latitude)
        {
            // Whether the mark becomes a system pin or a picture, and which colour or anchor it
            // gets, comes from the form's other controls at the moment of the click.
            Get<TextBox>("txtMarkLon").Text = longitude;
            Get<TextBox>("txtMarkLat").Text = latitude;
            Click("btnAddMark");
        }

        [Fact]
        public void StartShowsTheLicenceRefusalAndDrawsTheDefaultArea()
        {
            Assert.Equal("User Status: Service time out", Get<Label>("labelUserStatus").Text);
            Assert.Equal(new[] { "-74.2336", "40.7028", "-74.0036", "40.7008" }, Area());
            // A centre pixel different from the panel's back colour shows that a tile was drawn
            // over the panel at startup.
            Assert.NotEqual(Get<Panel>("panelMapView").BackColor.ToArgb(), Centre().ToArgb());
        }

        [Fact]
        public void DrawDrawsTheChosenKindAndAreaAndPaintDrawsItAgain()
        {
            Color satellite = Centre();
            // The kind is changed before Draw, so the new centre colour can only come from this
            // click.
            Get<ComboBox>("comboMapKind").SelectedIndex = 3;
            SetArea("-74.10", "40.80", "-74.00", "40.70");
            Click("btnDraw");

            // The fields come back in shortest form, so Draw rewrites them from the area it
            // parsed.
            Assert.Equal(new[] { "-74.1", "40.8", "-74", "40.7" }, Area());
            Color street = Centre();
            Assert.NotEqual(satellite, street);

            // Refresh repaints without Draw, so an equal pixel shows that painting redraws from
            // the stored kind and area.
            Get<Panel>("panelMapView").Refresh();
            Assert.Equal(street, Centre());
        }

        [Fact]
        public void DrawIgnoresAnAreaOutOfOrderOrBeyondTheEarthOrThatDoesNotParse()
        {
            Color before = Centre();
            // The kind is switched before the loop, so any of these areas that did get drawn would
            // change the centre colour.
            Get<ComboBox>("comboMapKind").SelectedIndex = 3;
            string[][] areas =
            {
                new[] { "-74.20", "40.70", "-74.00", "40.80" },
                new[] { "-74.00", "40.80", "-74.20", "40.70" },
                new[] { "-180.0", "40.80", "-74.00", "40.70" },
                new[] { "-74.20", "90.00", "-74.00", "40.70" },
                new[] { "-74.20", "40.80", "west", "40.70" },
            };
            foreach (string[] area in areas)
            {
                SetArea(area);
                Click("btnDraw");
                // Fields left exactly as typed show that Draw didn't rewrite them.
                Assert.Equal(area, Area());
                Assert.Equal(before, Centre());
            }
        }

        [Fact]
        public void DegreesAndDmsCarryTheAreaOverBothWays()
        {
            Get<RadioButton>("radioDMS").PerformClick();
            FormDriver.Pump();
            // For -74.2336: 0.2336 × 60 = 14.016, giving 14 minutes, and 0.016 × 60 = 0.96
            // seconds. The sign stays on the degrees.
            Assert.Equal("-74", Get<TextBox>("txtLTLonD").Text);
            Assert.Equal("14", Get<TextBox>("txtLTLonM").Text);
            Assert.Equal(0.96, Field("txtLTLonS"), 6);
            Assert.Equal("40", Get<TextBox>("txtLTLatD").Text);
            Assert.Equal("42", Get<TextBox>("txtLTLatM").Text);
            Assert.Equal(10.08, Field("txtLTLatS"), 6);

            // With 15 minutes and 0 seconds, the value becomes -74 - 15/60 = -74.25, so the
            // degrees' sign applies to the whole value. The untouched fields survive the round
            // trip to nine places.
            Get<TextBox>("txtLTLonM").Text = "15";
            Get<TextBox>("txtLTLonS").Text = "0";
            Get<RadioButton>("radioDegree").PerformClick();
            FormDriver.Pump();
            Assert.Equal(-74.25, Field("txtLTLon"), 9);
            Assert.Equal(40.7028, Field("txtLTLat"), 9);
            Assert.Equal(-74.0036, Field("txtRBLon"), 9);
            Assert.Equal(40.7008, Field("txtRBLat"), 9);

            SetArea("-0.5", "51.625", "0.25", "51.375");
            Get<RadioButton>("radioDMS").PerformClick();
            FormDriver.Pump();
            // Zero degrees can't carry a sign, so for -0.5 the minus goes onto the minutes as -30.
            Assert.Equal(new[] { "0", "-30", "0" }, new[] { "txtLTLonD", "txtLTLonM", "txtLTLonS" }.Select(name => Get<TextBox>(name).Text));
            Get<RadioButton>("radioDegree").PerformClick();
            FormDriver.Pump();
            Assert.Equal(-0.5, Field("txtLTLon"), 9);
        }

        [Fact]
        public void LeavingADmsFieldThatIsNotANumberShowsInvalidValue()
        {
            Get<RadioButton>("radioDMS").PerformClick();
            TextBox degrees = Get<TextBox>("txtLTLatD");
            degrees.Focus();
            // The second character is the letter O, so the text doesn't parse as a number.
            degrees.Text = "4O";
            string message = null;
            // Moving focus to another control is what triggers validation of the field being left.
            FormDriver.Answer(() => Get<Button>("btnDraw").Focus(), box =>
            {
                message = FormDriver.MessageText(box);
                FormDriver.Press(box, "OK");
            });

            Assert.Equal("Invalid value", message);
            Assert.True(degrees.Focused);
            Assert.Equal("4O", degrees.SelectedText);
            // A valid number is put back before the form is closed in Dispose.
            degrees.Text = "40";
        }

        [Fact]
        public void TheHomePageLabelOpensTheHomePageInTheBrowser()
        {
            // The click is raised through the label's protected OnClick, as a mouse click would
            // raise it.
            string address = FormDriver.Browsed(() => FormDriver.Raise(Get<Label>("labelHomePage"), "OnClick", EventArgs.Empty));
            Assert.Equal("www.mapsample.example", address);
        }

        [Fact]
        public void AddListsAPinAndDrawsItInTheColourOfTheChosenRadio()
        {
            // With the default area this place is the panel's centre. This first pin is expected
            // in red, the form's starting pin colour.
            AddPin("-74.1186", "40.7018");
            Get<RadioButton>("radioBtnPinWhite").PerformClick();
            AddPin("-74.05", "40.7018");
            Click("btnDraw");

            ListView.ListViewItemCollection rows = Get<ListView>("listView1").Items;
            Assert.Equal(new[] { "-74.1186 40.7018", "-74.05 40.7018" }, rows.Cast<ListViewItem>().Select(r => r.Text + " " + r.SubItems[1].Text));
            using (Bitmap map = Map())
            {
                Assert.True(PinNear(map, At(-74.1186, 40.7018), Color.Red));
                Assert.True(PinNear(map, At(-74.05, 40.7018), Color.White));
                // Finding no red at the second pin shows that each mark keeps the colour chosen
                // when it was added.
                Assert.False(PinNear(map, At(-74.05, 40.7018), Color.Red));
            }
        }

        [Fact]
        public void AddDrawsThePickedPictureAnchoredAsChosen()
        {
            string file = Path.Combine(FormDriver.NewFolder(), "mark.bmp");
            using (Bitmap picture = new Bitmap(16, 16))
            {
                using (Graphics g = Graphics.FromImage(picture))
                {
                    g.Clear(Color.Magenta);
                }
                picture.Save(file, System.Drawing.Imaging.ImageFormat.Bmp);
            }
            Get<CheckBox>("checkSysIcon").Checked = false;
            Click("btnAddMark");
            // With system icons off and no picture picked yet, Add lists nothing.
            Assert.Empty(Get<ListView>("listView1").Items);
            FormDriver.Answer(() => Click("btnSelImageFile"), dialog => FormDriver.PickFile(dialog, file));
            Assert.NotNull(Get<PictureBox>("picPreview").Image);

            // LeftTop, LeftBottom, RightBottom, RightTop and Center put the 16 pixels' middle on one
            // side of the place, and nothing on the other.
            Point[] middle = { new Point(8, 8), new Point(8, -8), new Point(-8, -8), new Point(-8, 8), new Point(0, 0) };
            Point[] outside = { new Point(-8, -8), new Point(-8, 8), new Point(8, 8), new Point(8, -8), new Point(12, 0) };
            double[] longitudes = { -74.20, -74.16, -74.12, -74.08, -74.04 };
            for (int anchor = 0; anchor < middle.Length; anchor++)
            {
                // The combo's indexes are taken to follow the anchor order of the offsets in
                // middle.
                Get<ComboBox>("comboBoxDrawType").SelectedIndex = anchor;
                // The longitude is written in the current culture so that the form parses it back
                // to the same value. All five places lie inside the default area, which is what
                // Draw then shows.
                AddPin(longitudes[anchor].ToString(CultureInfo.CurrentCulture), "40.7018");
            }
            Click("btnDraw");

            using (Bitmap map = Map())
            {
                for (int anchor = 0; anchor < middle.Length; anchor++)
                {
                    Point at = At(longitudes[anchor], 40.7018);
                    Assert.Equal(Color.Magenta.ToArgb(), map.GetPixel(at.X + middle[anchor].X, at.Y + middle[anchor].Y).ToArgb());
                    Assert.NotEqual(Color.Magenta.ToArgb(), map.GetPixel(at.X + outside[anchor].X, at.Y + outside[anchor].Y).ToArgb());
                }
            }
        }

        [Fact]
        public void DeleteRemovesTheSelectedRowAndItsPinAndSelectsTheNextRow()
        {
            // Record.Exception lets the test go on whatever Add does with an unparsable longitude.
            // The later counts show that no row was added.
            Record.Exception(() => AddPin("west", "40.7018"));
            AddPin("-74.20", "40.7018");
            AddPin("-74.12", "40.7018");
            AddPin("-74.04", "40.7018");
            ListView list = Get<ListView>("listView1");

            list.Items[1].Selected = true;
            Click("btnDel");
            Assert.Equal(new[] { "-74.20", "-74.04" }, list.Items.Cast<ListViewItem>().Select(r => r.Text));
            // After the middle row is deleted, the row that followed it, now at index 1, is
            // selected.
            Assert.True(list.Items[1].Selected);

            Click("btnDraw");
            using (Bitmap map = Map())
            {
                Assert.True(PinNear(map, At(-74.20, 40.7018), Color.Red));
                Assert.False(PinNear(map, At(-74.12, 40.7018), Color.Red));
                Assert.True(PinNear(map, At(-74.04, 40.7018), Color.Red));
            }

            Click("btnDel");
            // Deleting the last row selects the one before it, since no row follows.
            Assert.Equal("-74.20", list.Items.Cast<ListViewItem>().Single().Text);
            Assert.True(list.Items[0].Selected);
        }

        [Fact]
        public void TheMouseWheelWidensTheSpanByHalfForwardAndNarrowsItBackward()
        {
            // Forward: the span 0.23 × 1.5 = 0.345 is kept around the centre -74.1186, giving
            // -74.1186 ± 0.1725. The latitude span 0.002 becomes 0.003 around 40.7018. The mouse
            // position doesn't move the centre.
            FormDriver.Raise(form, "OnMouseWheel", new MouseEventArgs(MouseButtons.None, 0, 100, 100, 120));
            Assert.Equal(-74.2911, Field("txtLTLon"), 9);
            Assert.Equal(40.7033, Field("txtLTLat"), 9);
            Assert.Equal(-73.9461, Field("txtRBLon"), 9);
            Assert.Equal(40.7003, Field("txtRBLat"), 9);

            // Backward halves the current span rather than undoing the step: 0.345 / 2 gives
            // ±0.08625, so -74.20485, and 0.003 / 2 gives ±0.00075.
            FormDriver.Raise(form, "OnMouseWheel", new MouseEventArgs(MouseButtons.None, 0, 100, 100, -120));
            Assert.Equal(-74.20485, Field("txtLTLon"), 9);
            Assert.Equal(40.70255, Field("txtLTLat"), 9);
            Assert.Equal(-74.03235, Field("txtRBLon"), 9);
            Assert.Equal(40.70105, Field("txtRBLat"), 9);
        }
    }
}
