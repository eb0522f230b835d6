// Stand-in for the map SDK's tile server, which can't be had here: it makes a tile's picture from
// its kind, level and place, a plain colour per kind with "z/x/y" written on it.
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;

namespace MapViewSDK.MapView
{
    internal static class TileServer
    {
        internal const int TileSize = 256;

        /// <summary>The file of one tile in a folder of tiles.</summary>
        internal static string TilePath(string folder, MAP_KIND kind, int z, int x, int y)
        {
            return Path.Combine(folder, string.Format("{0}_{1}_{2}_{3}.png", (int)kind, z, x, y));
        }

        internal static Color KindColor(MAP_KIND kind)
        {
            int k = (int)kind;
            return Color.FromArgb(70 + k * 11, 210 - k * 9, 110 + (k % 4) * 35);
        }

        /// <summary>Fetches a tile into its file; the file appears whole, so a reader never sees half of it.</summary>
        internal static void SaveTile(MAP_KIND kind, int z, int x, int y, string file)
        {
            Directory.CreateDirectory(Path.GetDirectoryName(file));
            string temp = file + "." + System.Guid.NewGuid().ToString("N");
            using (Bitmap tile = new Bitmap(TileSize, TileSize))
            using (Graphics g = Graphics.FromImage(tile))
            {
                g.Clear(KindColor(kind));
                g.DrawRectangle(Pens.DimGray, 0, 0, TileSize - 1, TileSize - 1);
                g.DrawString(z + "/" + x + "/" + y, SystemFonts.DefaultFont, Brushes.Black, 4, 4);
                tile.Save(temp, ImageFormat.Png);
            }
            File.Delete(file);
            File.Move(temp, file);
        }
    }
}
