// Stand-in for the map SDK's marks, which can't be had here.
using System.Drawing;
using MapViewSDK.Core;

namespace MapViewSDK.Utilities.Common
{
    public enum SysIcon
    {
        Red,
        White,
        Blue
    }

    /// <summary>Which point of the mark's picture stands on its place.</summary>
    public enum MarkImageDrawType
    {
        LeftTop,
        LeftBottom,
        RightBottom,
        RightTop,
        Center
    }

    /// <summary>A mark that DrawMap draws at its place: a system pin or a picture.</summary>
    public class MapViewMark
    {
        public BLPoint Location { get; set; }
        public bool IsUseSysIcon { get; set; }
        public SysIcon SystemIcon { get; set; }
        public MarkImageDrawType ImageDrawType { get; set; }
        public Bitmap MarkImage { get; set; }
    }
}
