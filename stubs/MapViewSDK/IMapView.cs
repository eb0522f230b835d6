// Stand-in for the map SDK's map view, which can't be had here. It draws tiles of the usual square
// pyramid (at level z the world is 2^z by 2^z tiles, rows by Web Mercator latitude), fetched from
// TileServer into a folder of tiles, and its licence check always refuses.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using System.Threading;
using System.Threading.Tasks;
using MapViewSDK.Core;
using MapViewSDK.Exception;
using MapViewSDK.Utilities.Common;

namespace MapViewSDK.MapView
{
    public class IMapView : IDisposable
    {
        private const int MinLevel = 1;
        private const int MaxLevel = 19;
        private const double EarthRadius = 6371008.8;

        // MapFileDonwloaded is raised on the thread that made this map view.
        private readonly SynchronizationContext m_Context = SynchronizationContext.Current ?? new SynchronizationContext();
        // Tile files queued for the background fetch and not yet saved.
        private readonly HashSet<string> m_Queued = new HashSet<string>();
        private Task m_Downloads = Task.FromResult(0);
        private volatile bool m_bDisposed;

        public event MapFileDonwloadedEventHandler MapFileDonwloaded;

        public bool IsDrawMark { get; set; }
        public bool IsDownloadMap { get; set; } = true;
        public bool IsAsyncDownload { get; set; }
        public bool IsDrawUpLevelMap { get; set; }
        public int MapLevel { get; private set; }
        public string MapFileCachePath { get; set; } = Path.Combine(Path.GetTempPath(), "MapViewSDK");
        public List<MapViewMark> MapViewMarkList { get; } = new List<MapViewMark>();

        /// <summary>The licence server's stand-in: it refuses every key.</summary>
        public void Init(string key, ref USER_STATUS status)
        {
            status = USER_STATUS.USER_STATUS_SERVICE_TIMEOUT;
        }

        /// <summary>The licence server's stand-in: it refuses every registration.</summary>
        public void ExtraRegister(string info, ref USER_STATUS status)
        {
            status = USER_STATUS.USER_STATUS_SERVICE_TIMEOUT;
        }

        /// <summary>
        /// Draws the tiles of the level that best fits rect across drawRect, then the marks.
        /// nDownload returns how many tiles were queued for the background fetch.
        /// </summary>
        public void DrawMap(MAP_KIND kind, Graphics g, Rectangle drawRect, BLRect rect, ref int nDownload)
        {
            double span = rect.RightBottom.Longitude - rect.LeftTop.Longitude;
            if (span <= 0 || rect.LeftTop.Latitude <= rect.RightBottom.Latitude)
            {
                throw new MapViewException("The area is empty.");
            }
            double level = Math.Round(Math.Log(drawRect.Width * 360.0 / (span * TileServer.TileSize), 2));
            MapLevel = (int)Math.Max(MinLevel, Math.Min(MaxLevel, level));
            nDownload = 0;

            foreach (Point tile in Tiles(rect, MapLevel))
            {
                string file = TileServer.TilePath(MapFileCachePath, kind, MapLevel, tile.X, tile.Y);
                if (!File.Exists(file))
                {
                    if (!IsDownloadMap)
                    {
                        continue;
                    }
                    if (IsAsyncDownload)
                    {
                        nDownload += Queue(kind, MapLevel, tile, file, drawRect, rect) ? 1 : 0;
                        continue;
                    }
                    TileServer.SaveTile(kind, MapLevel, tile.X, tile.Y, file);
                }
                using (Image image = Image.FromFile(file))
                {
                    DrawTile(g, image, drawRect, rect, MapLevel, tile);
                }
            }

            if (IsDrawMark)
            {
                foreach (MapViewMark mark in MapViewMarkList)
                {
                    DrawMark(g, mark, ToScreen(drawRect, rect, mark.Location.Longitude, mark.Location.Latitude));
                }
            }
        }

        /// <summary>Saves every tile that covers rect at level into path.</summary>
        public void DownloadMap(MAP_KIND kind, BLRect rect, int level, string path)
        {
            CheckLevel(level);
            foreach (Point tile in Tiles(rect, level))
            {
                TileServer.SaveTile(kind, level, tile.X, tile.Y, TileServer.TilePath(path, kind, level, tile.X, tile.Y));
            }
        }

        /// <summary>The place under pixel (x, y) of rc, where DrawMap shows rect.</summary>
        public void ScreenToBL(Rectangle rc, BLRect rect, int x, int y, ref double longitude, ref double latitude)
        {
            longitude = rect.LeftTop.Longitude + (x - rc.X) * (rect.RightBottom.Longitude - rect.LeftTop.Longitude) / rc.Width;
            latitude = rect.LeftTop.Latitude - (y - rc.Y) * (rect.LeftTop.Latitude - rect.RightBottom.Latitude) / rc.Height;
        }

        /// <summary>N of the scale 1:N: rect's ground width over rc's width on the screen.</summary>
        public double GetScale(Graphics g, Rectangle rc, BLRect rect)
        {
            double latitude = (rect.LeftTop.Latitude + rect.RightBottom.Latitude) / 2;
            double ground = EarthRadius * Math.Cos(Radians(latitude)) * Radians(rect.RightBottom.Longitude - rect.LeftTop.Longitude);
            return ground / (rc.Width / g.DpiX * 0.0254);
        }

        /// <summary>Writes into rect the area around its centre that level shows in rc.</summary>
        public void MapZoomLevel(int level, Rectangle rc, BLRect rect)
        {
            CheckLevel(level);
            double world = TileServer.TileSize * Math.Pow(2, level);
            double longitude = (rect.LeftTop.Longitude + rect.RightBottom.Longitude) / 2;
            double latitude = (rect.LeftTop.Latitude + rect.RightBottom.Latitude) / 2;
            double y = MercatorY(latitude) * world;
            double halfHeight = (MercatorLatitude((y - rc.Height / 2.0) / world) - MercatorLatitude((y + rc.Height / 2.0) / world)) / 2;
            rect.LeftTop.Longitude = longitude - rc.Width * 180.0 / world;
            rect.RightBottom.Longitude = longitude + rc.Width * 180.0 / world;
            rect.LeftTop.Latitude = latitude + halfHeight;
            rect.RightBottom.Latitude = latitude - halfHeight;
            MapLevel = level;
        }

        /// <summary>Metres along the points, pixels of rc where DrawMap shows rect.</summary>
        public double CalcLengthResult(Rectangle rc, BLRect rect, IList<Point> points)
        {
            double length = 0;
            for (int i = 1; i < points.Count; i++)
            {
                BLPoint a = ToPlace(rc, rect, points[i - 1]);
                BLPoint b = ToPlace(rc, rect, points[i]);
                double h = Math.Pow(Math.Sin(Radians(b.Latitude - a.Latitude) / 2), 2)
                    + Math.Cos(Radians(a.Latitude)) * Math.Cos(Radians(b.Latitude)) * Math.Pow(Math.Sin(Radians(b.Longitude - a.Longitude) / 2), 2);
                length += 2 * EarthRadius * Math.Asin(Math.Sqrt(h));
            }
            return length;
        }

        /// <summary>Square metres inside the points, pixels of rc where DrawMap shows rect.</summary>
        public double CalcAreaResult(Rectangle rc, BLRect rect, IList<Point> points)
        {
            double sum = 0;
            for (int i = 0; i < points.Count && points.Count > 2; i++)
            {
                BLPoint a = ToPlace(rc, rect, points[i]);
                BLPoint b = ToPlace(rc, rect, points[(i + 1) % points.Count]);
                sum += Radians(b.Longitude - a.Longitude) * (2 + Math.Sin(Radians(a.Latitude)) + Math.Sin(Radians(b.Latitude)));
            }
            return Math.Abs(sum) * EarthRadius * EarthRadius / 2;
        }

        /// <summary>Ends the downloads still queued.</summary>
        public void Dispose()
        {
            m_bDisposed = true;
        }

        private bool Queue(MAP_KIND kind, int z, Point tile, string file, Rectangle drawRect, BLRect rect)
        {
            lock (m_Queued)
            {
                if (!m_Queued.Add(file))
                {
                    return false;
                }
                m_Downloads = m_Downloads.ContinueWith(done =>
                {
                    if (m_bDisposed)
                    {
                        return;
                    }
                    try
                    {
                        TileServer.SaveTile(kind, z, tile.X, tile.Y, file);
                    }
                    finally
                    {
                        lock (m_Queued)
                        {
                            m_Queued.Remove(file);
                        }
                    }
                    m_Context.Post(state =>
                    {
                        if (!m_bDisposed && MapFileDonwloaded != null)
                        {
                            MapFileDonwloaded(DOWNLOAD_RTN_TYPE.DOWNLOAD_DRAW, drawRect, rect);
                        }
                    }, null);
                }, TaskScheduler.Default);
            }
            return true;
        }

        private static void CheckLevel(int level)
        {
            if (level < MinLevel || level > MaxLevel)
            {
                throw new MapViewException("The level must lie between 1 and 19.");
            }
        }

        /// <summary>The columns and rows of the tiles that cover rect at level z.</summary>
        private static IEnumerable<Point> Tiles(BLRect rect, int z)
        {
            int n = 1 << z;
            int left = TileIndex((rect.LeftTop.Longitude + 180) / 360, n);
            int right = TileIndex((rect.RightBottom.Longitude + 180) / 360, n);
            int top = TileIndex(MercatorY(rect.LeftTop.Latitude), n);
            int bottom = TileIndex(MercatorY(rect.RightBottom.Latitude), n);
            for (int x = left; x <= right; x++)
            {
                for (int y = top; y <= bottom; y++)
                {
                    yield return new Point(x, y);
                }
            }
        }

        private static int TileIndex(double fraction, int n)
        {
            return Math.Max(0, Math.Min(n - 1, (int)Math.Floor(fraction * n)));
        }

        /// <summary>Web Mercator: 0 at the top of the world, 1 at its bottom.</summary>
        private static double MercatorY(double latitude)
        {
            double sin = Math.Sin(Radians(Math.Max(-85.05112878, Math.Min(85.05112878, latitude))));
            return 0.5 - Math.Log((1 + sin) / (1 - sin)) / (4 * Math.PI);
        }

        private static double MercatorLatitude(double y)
        {
            return Math.Atan(Math.Sinh(Math.PI * (1 - 2 * y))) * 180 / Math.PI;
        }

        private static double Radians(double degrees)
        {
            return degrees * Math.PI / 180;
        }

        private static PointF ToScreen(Rectangle drawRect, BLRect rect, double longitude, double latitude)
        {
            return new PointF(
                (float)(drawRect.X + (longitude - rect.LeftTop.Longitude) * drawRect.Width / (rect.RightBottom.Longitude - rect.LeftTop.Longitude)),
                (float)(drawRect.Y + (rect.LeftTop.Latitude - latitude) * drawRect.Height / (rect.LeftTop.Latitude - rect.RightBottom.Latitude)));
        }

        private BLPoint ToPlace(Rectangle rc, BLRect rect, Point p)
        {
            double longitude = 0, latitude = 0;
            ScreenToBL(rc, rect, p.X, p.Y, ref longitude, ref latitude);
            return new BLPoint(longitude, latitude);
        }

        /// <summary>Draws the part of tile (x, y) of level z that falls inside drawRect.</summary>
        private static void DrawTile(Graphics g, Image image, Rectangle drawRect, BLRect rect, int z, Point tile)
        {
            int n = 1 << z;
            PointF leftTop = ToScreen(drawRect, rect, tile.X * 360.0 / n - 180, MercatorLatitude((double)tile.Y / n));
            PointF rightBottom = ToScreen(drawRect, rect, (tile.X + 1) * 360.0 / n - 180, MercatorLatitude((tile.Y + 1.0) / n));
            RectangleF whole = RectangleF.FromLTRB(leftTop.X, leftTop.Y, rightBottom.X, rightBottom.Y);
            RectangleF shown = RectangleF.Intersect(whole, drawRect);
            if (shown.Width <= 0 || shown.Height <= 0)
            {
                return;
            }
            float scaleX = image.Width / whole.Width, scaleY = image.Height / whole.Height;
            RectangleF source = new RectangleF((shown.X - whole.X) * scaleX, (shown.Y - whole.Y) * scaleY, shown.Width * scaleX, shown.Height * scaleY);
            g.DrawImage(image, shown, source, GraphicsUnit.Pixel);
        }

        private static void DrawMark(Graphics g, MapViewMark mark, PointF at)
        {
            if (mark.IsUseSysIcon)
            {
                using (Brush brush = new SolidBrush(Color.FromName(mark.SystemIcon.ToString())))
                {
                    g.DrawLine(Pens.Black, at.X, at.Y, at.X, at.Y - 10);
                    g.FillEllipse(brush, at.X - 6, at.Y - 22, 12, 12);
                    g.DrawEllipse(Pens.Black, at.X - 6, at.Y - 22, 12, 12);
                }
                return;
            }
            Bitmap image = mark.MarkImage;
            float x = at.X, y = at.Y;
            switch (mark.ImageDrawType)
            {
                case MarkImageDrawType.LeftBottom: y -= image.Height; break;
                case MarkImageDrawType.RightBottom: x -= image.Width; y -= image.Height; break;
                case MarkImageDrawType.RightTop: x -= image.Width; break;
                case MarkImageDrawType.Center: x -= image.Width / 2f; y -= image.Height / 2f; break;
            }
            g.DrawImage(image, x, y, image.Width, image.Height);
        }
    }
}
