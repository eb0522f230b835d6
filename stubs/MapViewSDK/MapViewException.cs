// Stand-in for the map SDK's exception type, which can't be had here.
namespace MapViewSDK.Exception
{
    /// <summary>Thrown where the map view can't do what is asked.</summary>
    public class MapViewException : System.Exception
    {
        public MapViewException(string message) : base(message)
        {
        }
    }
}
