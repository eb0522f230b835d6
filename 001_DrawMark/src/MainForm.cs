/*
 * Shows a map for a longitude and latitude rectangle typed into the form, and keeps a list of
 * point marks to draw with it. The rectangle is held only in the text boxes: GetBLRect parses it
 * from whichever input set is visible (decimal degrees or degree, minute and second), and DrawMap
 * checks it, writes it back through SetBLRect and has the map object render it on the map panel.
 * Paint, resize and wheel zoom all re-read the boxes and redraw, but only once m_bHasDraw has been
 * set by the Draw button. Marks sit in the map object's mark list and are mirrored row for row in
 * the list view, so both must change at the same index. The map object is created in Load and
 * disposed on closing.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

using MapViewSDK.MapView;
using MapViewSDK.Exception;
using MapViewSDK.Core;
using MapViewSDK.Utilities.Common;

namespace DrawMark
{
    public partial class MainForm : Form
    {
        // 地图
        private IMapView m_IMapView;
        // 地图类型
        private MAP_KIND m_eMAP_KIND = MAP_KIND.MAP_VMAP0;
        // 是否曾经画过地图
        private bool m_bHasDraw;

        /// <summary>
        /// m_IMapView stays null until the Load event creates it, so no handler that touches it may
        /// run before Load.
        /// </summary>
        public MainForm()
        {
            InitializeComponent();
        }

        /// <summary>
        /// 画面Load事件
        /// </summary>
        private void MainForm_Load(object sender, System.EventArgs e)
        {
            // 创建IMapView
            m_IMapView = new IMapView();

            // 检查用户状态
            string strSerialNumber = "";
            // The status starts as USER_STATUS_REGISTER and is passed by ref, so Init can
            // overwrite it; the switch below reads whatever value it holds after the call or after
            // a caught exception.
            USER_STATUS eUserStatus = USER_STATUS.USER_STATUS_REGISTER;
            try
            {
                // Failures are only written to the console, so loading carries on with the map
                // object in whatever state Init left it.
                m_IMapView.Init(strSerialNumber, ref eUserStatus);
            }
            catch (MapViewException ex)
            {
                Console.WriteLine(ex.Message);
            }
            catch (Exception ex)
            {
                Console.WriteLine(ex.Message);
            }

            // 用户状态
            switch (eUserStatus)
            {
                // Each known status replaces the label text; a value with no case leaves the label
                // as it was.
                case USER_STATUS.USER_STATUS_REGISTER:
                    // 正式注册
                    labelUserStatus.Text = "User Status: Register";
                    break;

                case USER_STATUS.USER_STATUS_TRY:
                    // 允许试用一定时间
                    labelUserStatus.Text = "User Status: Try";
                    break;

                case USER_STATUS.USER_STATUS_TRY_TIMEOUT:
                    // 试用超时
                    labelUserStatus.Text = "User Status: Trying time out";
                    break;

                case USER_STATUS.USER_STATUS_SERVICE_TIMEOUT:
                    // 服务超时
                    labelUserStatus.Text = "User Status: Service time out";

                    // 进行补充注册
                    string strRegisterInfo = "";
                    // This call sits outside the try block above, so an exception from it is not
                    // caught here.
                    m_IMapView.ExtraRegister(strRegisterInfo, ref eUserStatus);

                    break;

                case USER_STATUS.USER_STATUS_NETWORK_TIMEOUT:
                    // 网络超时
                    labelUserStatus.Text = "User Status: Connect server time out";
                    break;
            }

            // 设置画Mark
            m_IMapView.IsDrawMark = true;

            // 设置地图的类型
            this.comboMapKind.SelectedIndex = 0;
            
            // 绘制类型
            this.comboBoxDrawType.SelectedIndex = 0;

            // 设置初试地图的经纬度范围
            txtLTLon.Text = "-74.2336";
            // The initial top latitude is above the bottom one and the left longitude is below the
            // right one, as DrawMap requires: a span of 0.23 degrees of longitude by 0.002 degrees
            // of latitude.
            txtLTLat.Text = "40.7028";
            txtRBLon.Text = "-74.0036";
            txtRBLat.Text = "40.7008";

            // Pending window messages are processed before the Draw handler is called directly
            // with null arguments, which that handler never reads.
            Application.DoEvents();

            // 绘画地图
            this.btnDraw_Click(null, null);
        }

        /// <summary>
        /// 画面FormClosing事件
        /// </summary>
        private void MainForm_FormClosing(object sender, FormClosingEventArgs e)
        {
            // After this, any handler that reaches m_IMapView finds it null.
            m_IMapView.Dispose();
            m_IMapView = null;
        }

        /// <summary>
        /// 角度选择框checked状态改变事件
        /// </summary>
        private void radioDegree_CheckedChanged(object sender, System.EventArgs e)
        {
            // The rectangle is read while the old input set is still visible, because GetBLRect
            // picks its boxes by panel visibility; swapping the panels first would read the other,
            // stale set. If parsing fails, rect is null and SetBLRect leaves the newly shown boxes
            // unchanged.
            BLRect rect = GetBLRect();

            panelDegree.Visible = radioDegree.Checked;
            panelDMS.Visible = !radioDegree.Checked;

            SetBLRect(rect);
        }

        /// <summary>
        /// 文本框Validating事件
        /// </summary>
        private void txtLTLonD_Validating(object sender, System.ComponentModel.CancelEventArgs e)
        {
            // The parsed value is discarded; this only checks that the trimmed text is a number.
            // The handler is shared by every coordinate box. A failure shows the message, then
            // puts focus back on the box and selects its text.
            try
            {
                double.Parse(((TextBox)sender).Text.Trim());
            }
            catch
            {
                MessageBox.Show(this, "Invalid value", this.Text, MessageBoxButtons.OK, MessageBoxIcon.Error);
                ((TextBox)sender).Focus();
                ((TextBox)sender).SelectAll();
            }
        }

        /// <summary>
        /// Draw按钮Click事件
        /// </summary>
        private void btnDraw_Click(object sender, System.EventArgs e)
        {
            // 设置地图种类
            switch (comboMapKind.SelectedIndex)
            {
                // Each case pairs a position in the map-kind combo with a map kind, so the order
                // of the combo's items must match these cases. An index outside 0 to 15 leaves
                // m_eMAP_KIND as it was last set.
                case 0:
                    m_eMAP_KIND = MAP_KIND.MAP_VMAP0;
                    break;
                case 1:
                    m_eMAP_KIND = MAP_KIND.MAP_VMAP0_LABEL;
                    break;
                case 2:
                    m_eMAP_KIND = MAP_KIND.MAP_TERRAIN;
                    break;
                case 3:
                    m_eMAP_KIND = MAP_KIND.MAP_DL_CITYMAP_WORLD;
                    break;
                case 4:
                    m_eMAP_KIND = MAP_KIND.MAP_DL_CITYMAP_CHINA;
                    break;
                case 5:
                    m_eMAP_KIND = MAP_KIND.MAP_DL_CITYMAP_JAPAN;
                    break;
                case 6:
                    m_eMAP_KIND = MAP_KIND.MAP_DL_CITYMAP_GERMANY;
                    break;
                case 7:
                    m_eMAP_KIND = MAP_KIND.MAP_DL_CITYMAP_FRANCE;
                    break;
                case 8:
                    m_eMAP_KIND = MAP_KIND.MAP_DL_CITYMAP_RUSSIA;
                    break;
                case 9:
                    m_eMAP_KIND = MAP_KIND.MAP_DL_CITYMAP_SPAIN;
                    break;
                case 10:
                    m_eMAP_KIND = MAP_KIND.MAP_DL_CITYMAP_NORWAY;
                    break;
                case 11:
                    m_eMAP_KIND = MAP_KIND.MAP_DL_CITYMAP_ITALY;
                    break;
                case 12:
                    m_eMAP_KIND = MAP_KIND.MAP_DL_CITYMAP_FINLAND;
                    break;
                case 13:
                    m_eMAP_KIND = MAP_KIND.MAP_DL_CITYMAP_NETHERLANDS;
                    break;
                case 14:
                    m_eMAP_KIND = MAP_KIND.MAP_DL_CITYMAP_DENMARK;
                    break;
                case 15:
                    m_eMAP_KIND = MAP_KIND.MAP_DL_CITYMAP_TAIWAN;
                    break;
            }
            
            BLRect rect = this.GetBLRect();

            // rect is null when any visible box fails to parse. m_bHasDraw is set before DrawMap
            // checks the bounds, so even a rectangle that DrawMap rejects turns on the redraws in
            // the paint, resize and wheel handlers.
            if (rect != null)
            {
                // 标志己经画过了
                m_bHasDraw = true;

                // 绘画地图
                this.DrawMap(panelMapView.ClientRectangle, rect);
            }
        }

        /// <summary>
        /// MapView面板Paint事件
        /// </summary>
        private void panelMapView_Paint(object sender, PaintEventArgs e)
        {
            // The panel keeps no picture of its own, and drawing done through CreateGraphics is
            // lost on repaint, so every paint renders the map again from the rectangle in the text
            // boxes.
            BLRect rect = GetBLRect();

            if (rect != null && m_bHasDraw)
            {
                // 绘画地图
                this.DrawMap(panelMapView.ClientRectangle, rect);
            }
        }

        /// <summary>
        /// 当前画面SizeChanged事件
        /// </summary>
        private void MainForm_SizeChanged(object sender, EventArgs e)
        {
            // The map is redrawn to fit the panel's current client rectangle, using the same gate
            // as the paint handler.
            BLRect rect = GetBLRect();

            if (rect != null && m_bHasDraw)
            {
                // 绘画地图
                this.DrawMap(panelMapView.ClientRectangle, rect);
            }
        }

        /// <summary>
        /// 当前画面MouseWheel事件
        /// </summary>
        private void MainForm_MouseWheel(object sender, MouseEventArgs e)
        {
            // Zoom works on the rectangle parsed from the boxes, and DrawMap writes the result
            // back to them. That makes each wheel step build on the last accepted view.
            BLRect rect = GetBLRect();

            if (rect != null && m_bHasDraw)
            {
                // 求出经纬度差的1/4
                double longOffset = System.Math.Abs(rect.RightBottom.Longitude - rect.LeftTop.Longitude) / 4;
                // With the initial view, the longitude span is 0.23, so longOffset is 0.0575; the
                // latitude span is 0.002, so latOffset is 0.0005.
                double latOffset = System.Math.Abs(rect.LeftTop.Latitude - rect.RightBottom.Latitude) / 4;

                // A forward roll moves each edge outward by a quarter of the span, so the span
                // becomes 1.5 times as large: longitudes -74.2336 and -74.0036 become -74.2911 and
                // -73.9461. Once a widened rectangle passes the bounds DrawMap checks, it is
                // ignored and the boxes keep the last view.
                if (e.Delta > 0)
                {
                    // 前滚
                    rect.LeftTop.Latitude = rect.LeftTop.Latitude + latOffset;
                    rect.LeftTop.Longitude = rect.LeftTop.Longitude - longOffset;
                    rect.RightBottom.Latitude = rect.RightBottom.Latitude - latOffset;
                    rect.RightBottom.Longitude = rect.RightBottom.Longitude + longOffset;
                }
                else
                {
                    // 后滚
                    rect.LeftTop.Latitude = rect.LeftTop.Latitude - latOffset;
                    // A backward roll moves each edge inward by a quarter of the span, so the span
                    // halves: -74.2336 and -74.0036 become -74.1761 and -74.0611.
                    rect.LeftTop.Longitude = rect.LeftTop.Longitude + longOffset;
                    rect.RightBottom.Latitude = rect.RightBottom.Latitude + latOffset;
                    rect.RightBottom.Longitude = rect.RightBottom.Longitude - longOffset;
                }

                // 绘画地图
                this.DrawMap(panelMapView.ClientRectangle, rect);
            }
        }

        /// <summary>
        /// 图标选择复选框Checked状态改变事件
        /// </summary>
        private void checkSysIcon_CheckedChanged(object sender, System.EventArgs e)
        {
            // 绘画类型可以修改
            this.comboBoxDrawType.Enabled = 
                this.btnSelImageFile.Enabled = !this.checkSysIcon.Checked;

            // 系统编号样式可以修改
            this.radioBtnPinRed.Enabled = 
                this.radioBtnPinWhite.Enabled = this.checkSysIcon.Checked;
        }

        /// <summary>
        /// Add按钮Click事件
        /// </summary>
        private void btnAddMark_Click(object sender, System.EventArgs e)
        {
            // 添加追加显示数据
            ListViewItem item = new ListViewItem(txtMarkLon.Text.Trim());
            item.SubItems.Add(txtMarkLat.Text.Trim());

            // 取插入的数据
            double longitude = double.Parse(this.txtMarkLon.Text.Trim());
            double latitude = double.Parse(this.txtMarkLat.Text.Trim());
            
            MapViewMark mark = new MapViewMark();
            // BLPoint takes longitude first, then latitude, in the same order as the list view's
            // columns.
            mark.Location = new BLPoint(longitude, latitude);

            if (this.checkSysIcon.Checked)
            {
                mark.IsUseSysIcon = true;
                mark.SystemIcon = this.radioBtnPinRed.Checked ? SysIcon.Red : SysIcon.White;
            }
            else
            {
                mark.IsUseSysIcon = false;
                // The combo's position is cast straight to the enum, so position 0 becomes enum
                // value 0 and so on. The items LeftTop, LeftBottom, RightBottom, RightTop and
                // Center must follow the enum's order.
                mark.ImageDrawType = (MarkImageDrawType)this.comboBoxDrawType.SelectedIndex;
                // A clone is stored so the mark keeps its own bitmap when picPreview.Image is
                // replaced later. With no image chosen, nothing is added.
                if (this.picPreview.Image == null)
                {
                    return;
                }
                mark.MarkImage = (Bitmap)this.picPreview.Image.Clone();
            }
            
            // 添加
            m_IMapView.MapViewMarkList.Add(mark);
            // The row is added with its mark, after the text has parsed, so that rows and marks
            // keep the same indexes for delete.
            listView1.Items.Add(item);
        }

        /// <summary>
        /// Delte按钮Click事件
        /// </summary>
        private void btnDel_Click(object sender, System.EventArgs e)
        {
            // The selected row's index is also used for the mark list; this only holds while rows
            // and marks are added and removed together.
            if (listView1.Items.Count > 0 && listView1.SelectedIndices.Count > 0)
            {
                int iSelectd = listView1.SelectedIndices[0];
                
                // 删除显示数据
                listView1.Items.RemoveAt(iSelectd);

                // 从ArrayList里删除数据
                m_IMapView.MapViewMarkList.RemoveAt(iSelectd);

                // 删除后
                if (listView1.Items.Count > 0)
                {
                    listView1.Focus();
                    // After removal, the row that moved into the deleted slot is selected. If the
                    // last row was deleted, the new last row is selected instead. For example,
                    // with three rows, deleting index 2 leaves two rows and selects index 1, while
                    // deleting index 0 selects the new index 0. Neither this handler nor Add calls
                    // DrawMap, so the panel is not redrawn here.
                    if (iSelectd == listView1.Items.Count)
                    {
                        // 选择最后一笔
                        listView1.Items[listView1.Items.Count - 1].Focused = true;
                        listView1.Items[listView1.Items.Count - 1].Selected = true;
                    }
                    else
                    {
                        // 选择下一笔
                        listView1.Items[iSelectd].Focused = true;
                        listView1.Items[iSelectd].Selected = true;
                    }
                }
            }
        }

        /// <summary>
        /// 列表的选择项目改变事件
        /// </summary>
        private void listView1_SelectedIndexChanged(object sender, System.EventArgs e)
        {
            // Delete is usable only while a row is selected; reselecting after a delete keeps it
            // enabled.
            btnDel.Enabled = (listView1.SelectedIndices.Count > 0);
        }

        /// <summary>
        /// 图片文件选择按钮Click事件
        /// </summary>
        private void btnSelImageFile_Click(object sender, System.EventArgs e)
        { 
            OpenFileDialog dlg = new OpenFileDialog();
            dlg.RestoreDirectory = true;
            // Filter entries come in description and pattern pairs, so the four image types take
            // eight parts. The dialog opens on the first pair, bmp.
            dlg.Filter = "*.bmp|*.bmp"
                + "|*.jpg|*.jpg|*.jpeg|*.jpeg"
                + "|*.png|*.png|*.ico|*.ico";
            if (dlg.ShowDialog(this) == DialogResult.OK)
            {
                try
                {
                    // A file that cannot be loaded clears the preview, so Add with no image
                    // selected has nothing to clone. The picture it replaces is let go, and with
                    // it its file.
                    Image old = this.picPreview.Image;
                    this.picPreview.Image = new Bitmap(dlg.FileName);
                    if (old != null)
                    {
                        old.Dispose();
                    }
                }
                catch (Exception ex)
                {
                    MessageBox.Show(this, ex.Message, this.Text, MessageBoxButtons.OK, MessageBoxIcon.Error);
                    this.picPreview.Image = null;
                }
            }
        }

        /// <summary>
        /// MapView主页链接标签Click事件
        /// </summary>
        private void labelHomePage_Click(object sender, System.EventArgs e)
        {
            // Opens the home page shown in the label in a separate browser process; the form does
            // not wait for it.
            System.Diagnostics.Process.Start("IExplore.exe", "www.mapsample.example");
        }

        /// <summary>
        /// 绘画地图
        /// </summary>
        private void DrawMap(Rectangle drawRect, BLRect rect)
        {
            // The rectangle is drawn only when top is above bottom, left is below right, and every
            // edge lies strictly inside -90 to 90 latitude and -180 to 180 longitude. A
            // zero-height or zero-width rectangle, or one whose left edge is east of its right
            // edge, is dropped without notice, and the boxes are left unchanged.
            if ( rect.LeftTop.Latitude > rect.RightBottom.Latitude 
                && rect.LeftTop.Longitude < rect.RightBottom.Longitude
                && rect.LeftTop.Latitude < 90 
                && rect.RightBottom.Latitude > -90 
                && rect.LeftTop.Longitude > -180 
                && rect.RightBottom.Longitude < 180 )
            {
                // 设置当前经纬度范围
                SetBLRect(rect);

                // 创建图像
                Graphics g = panelMapView.CreateGraphics();

                // 绘画地图
                int nDisplayRate = 0;
                try
                {
                    // The boxes are updated before the draw call, so they show this rectangle even
                    // if rendering throws. nDisplayRate is filled in by ref but is not used
                    // afterward.
                    m_IMapView.DrawMap(m_eMAP_KIND, g, drawRect, rect, ref nDisplayRate);
                }
                catch (MapViewException ex)
                {
                    Console.WriteLine(ex.Message);
                }
                catch (Exception ex)
                {
                    Console.WriteLine(ex.Message);
                }
                // Both catch blocks swallow every exception, so this Dispose is always reached.
                g.Dispose();
            }
        }

        /// <summary>
        /// 设置当前经纬度范围
        /// </summary>
        private void SetBLRect(BLRect rect)
        {
            // A null rectangle, from a failed parse, leaves every box as it is.
            if (rect != null)
            {
                // The same visibility test as in GetBLRect picks the set, so writing and reading
                // always use the same boxes.
                if (panelDegree.Visible)
                {
                    txtLTLon.Text = rect.LeftTop.Longitude.ToString();
                    txtLTLat.Text = rect.LeftTop.Latitude.ToString();
                    txtRBLon.Text = rect.RightBottom.Longitude.ToString();
                    txtRBLat.Text = rect.RightBottom.Latitude.ToString();
                }
                else
                {
                    double d;
                    double m;
                    double s;
                    // For example, latitude 40.7028 is written as D 40, M 42, S about 10.08,
                    // because 0.7028 times 60 is 42.168 and 0.168 times 60 is 10.08.
                    this.GetDMSValueFromDegree(rect.LeftTop.Longitude, out d, out m, out s);
                    this.txtLTLonD.Text = d.ToString();
                    this.txtLTLonM.Text = m.ToString();
                    this.txtLTLonS.Text = s.ToString();

                    this.GetDMSValueFromDegree(rect.LeftTop.Latitude, out d, out m, out s);
                    this.txtLTLatD.Text = d.ToString();
                    this.txtLTLatM.Text = m.ToString();
                    this.txtLTLatS.Text = s.ToString();

                    this.GetDMSValueFromDegree(rect.RightBottom.Longitude, out d, out m, out s);
                    this.txtRBLonD.Text = d.ToString();
                    this.txtRBLonM.Text = m.ToString();
                    this.txtRBLonS.Text = s.ToString();

                    this.GetDMSValueFromDegree(rect.RightBottom.Latitude, out d, out m, out s);
                    this.txtRBLatD.Text = d.ToString();
                    this.txtRBLatM.Text = m.ToString();
                    this.txtRBLatS.Text = s.ToString();
                }
            }
        }
        
        /// <summary>
        /// 取地图经纬度范围
        /// </summary>
        private BLRect GetBLRect()
        {
            // Both corners are filled from the visible input set only; the hidden set is never
            // read.
            BLRect rect = new BLRect();
            
            try
            {
                // Any box that is empty or not a number makes its Parse throw, and the catch-all
                // turns the whole result into null.
                if (panelDegree.Visible)
                {
                    rect.LeftTop.Longitude = double.Parse(txtLTLon.Text.Trim());
                    rect.LeftTop.Latitude = double.Parse(txtLTLat.Text.Trim());
                    rect.RightBottom.Longitude = double.Parse(txtRBLon.Text.Trim());
                    rect.RightBottom.Latitude = double.Parse(txtRBLat.Text.Trim());
                }
                else
                {
                    double d;
                    double m;
                    double s;

                    d = double.Parse(this.txtLTLatD.Text.Trim());
                    m = double.Parse(this.txtLTLatM.Text.Trim());
                    s = double.Parse(this.txtLTLatS.Text.Trim());
                    rect.LeftTop.Latitude = this.GetDegreeValueFromDMS(d, m, s);

                    d = double.Parse(this.txtLTLonD.Text.Trim());
                    m = double.Parse(this.txtLTLonM.Text.Trim());
                    s = double.Parse(this.txtLTLonS.Text.Trim());
                    rect.LeftTop.Longitude = this.GetDegreeValueFromDMS(d, m, s);

                    d = double.Parse(this.txtRBLatD.Text.Trim());
                    m = double.Parse(this.txtRBLatM.Text.Trim());
                    s = double.Parse(this.txtRBLatS.Text.Trim());
                    rect.RightBottom.Latitude = this.GetDegreeValueFromDMS(d, m, s);

                    d = double.Parse(this.txtRBLonD.Text.Trim());
                    m = double.Parse(this.txtRBLonM.Text.Trim());
                    s = double.Parse(this.txtRBLonS.Text.Trim());
                    rect.RightBottom.Longitude = this.GetDegreeValueFromDMS(d, m, s);
                }
            }
            catch
            {
                rect = null;
            }

            return rect;
        }
        
        /// <summary>
        /// 由DMS值求角度值
        /// </summary>
        /// <returns>角度值</returns>
        private double GetDegreeValueFromDMS(double d, double m, double s)
        {
            // A sign on any field makes the whole value negative, built from the magnitudes.
            // Example: (-74, 14, 0.96) gives -(74 + 14/60 + 0.96/3600) ≈ -74.2336, and (0, -30, 0)
            // gives -0.5.
            if (d < 0 || m < 0 || s < 0)
            {
                return -(System.Math.Abs(d) + System.Math.Abs(m) / 60 + System.Math.Abs(s) / 3600);
            }
            else
            {
                // With no field negative, the sum is direct: (40, 42, 10.08) gives 40 + 0.7 +
                // 0.0028 = 40.7028. Minutes and seconds are not range-checked, so (0, 90, 0) gives
                // 1.5.
                return d + m / 60 + s / 3600;
            }
        }

        /// <summary>
        /// 由角度值求DMS值
        /// </summary>
        private void GetDMSValueFromDegree(double degree, out double d, out double m, out double s)
        {
            // Truncation toward zero keeps the sign on the degrees, and minutes and seconds come
            // from the absolute remainder. Example: -74.2336 gives d = -74, m = 14 and s ≈ 0.96.
            // When d is 0, the sign rides on the first field that is not 0: -0.5 gives 0, -30, 0.
            d = (int)degree;
            m = (int)((System.Math.Abs(degree) - System.Math.Abs(d)) * 60);
            s = (((System.Math.Abs(degree) - System.Math.Abs(d)) * 60) - m) * 60;
            if (d == 0 && degree < 0 && m != 0)
            {
                m = -m;
            }
            else if (d == 0 && degree < 0)
            {
                // When both d and m are 0, the sign moves to the seconds: -0.001 gives 0, 0, -3.6,
                // and GetDegreeValueFromDMS turns that back into -(3.6 / 3600) = -0.001.
                s = -s;
            }
        }
    }
}
