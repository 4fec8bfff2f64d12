/*
 * Plain holder for an average distance and the left and right eye centre coordinates.
 */
namespace AlraTo.Client.Entities
{
    public class CameraEyePosition
    {
        public int AvgDistance;
        public int LeftCenterX;
        public int LeftCenterY;
        public int RightCenterX;
        public int RightCenterY;
    }
}
