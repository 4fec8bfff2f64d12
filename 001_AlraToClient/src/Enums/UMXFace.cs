/*
 * Numbers six face image kinds 0 to 5; the first two match FMXFace.
 */
namespace AlraTo.Client.Enums
{
    public enum UMXFace
    {
        FarOffFace,
        FarOnFace,
        NearOffFace,
        NearOnFace,
        UpOffFace,
        UpOnFace
    }
}
