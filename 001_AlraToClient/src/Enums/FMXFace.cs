/*
 * Numbers two far face image kinds, 0 and 1, by declaration order.
 */
namespace AlraTo.Client.Enums
{
    public enum FMXFace
    {
        FarOffFace,
        FarOnFace
    }
}
