/*
 * Declares the tree entry kinds, with terminal aliasing device, and the read-only members an
 * area-tree entry exposes.
 */
namespace tscore
{
    public enum AreaTreeObjectType
    {
        area,
        device,
        terminal = device
    }
    public interface IAreaTreeObject
    {
        AreaTreeObjectType object_type { get; }
        int id { get; }
        int parent_id { get; }
        string name { get; }
        string shortname { get; }
        bool enabled { get; }
    }
}
