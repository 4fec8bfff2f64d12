using System.Collections.Generic;

namespace tscore
{
    /// <summary>
    /// defines elements of a tree degources
    /// </summary>
    public interface ITreeNode
    {
        /// <summary>
        /// get sub nodes associated with this node
        /// </summary>
        IEnumerable<ITreeNode> _SubNodes { get; set; }
    
        /// <summary>
        /// get the parent node (only one parent node is allowed
        /// </summary>
        ITreeNode _Parent { get; set; }

    }

    /// <summary>
    /// strongly types interface treenodes
    /// </summary>
    /// <typeparam name="T"></typeparam>
    public interface ITreeNode<T> : ITreeNode where T: ITreeNode
    {
        /// <summary>
        /// Get modify the sub nodes of this node
        /// </summary>
        IList<T> SubNodes { get; set; }

        /// <summary>
        /// get the parent node (only one parrent node is allowed
        /// </summary>
        T Parent { get; set; }
    }
}
