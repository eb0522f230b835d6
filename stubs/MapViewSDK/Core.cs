// Stand-in for the map SDK's MapViewSDK.Core types, which can't be had here.
namespace MapViewSDK.Core
{
    /// <summary>A place on the earth in degrees.</summary>
    public class BLPoint
    {
        public double Longitude { get; set; }
        public double Latitude { get; set; }

        public BLPoint()
        {
        }

        public BLPoint(double longitude, double latitude)
        {
            Longitude = longitude;
            Latitude = latitude;
        }
    }

    /// <summary>An area in degrees, from its north-west to its south-east corner.</summary>
    public class BLRect
    {
        public BLPoint LeftTop { get; } = new BLPoint();
        public BLPoint RightBottom { get; } = new BLPoint();
    }
}
