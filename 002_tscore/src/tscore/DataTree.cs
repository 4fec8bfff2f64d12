/*
 * Generic base for trees held as a list of top nodes, giving depth-first traversal, search and
 * flattening over nodes that hold their own subnodes.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;

namespace tscore
{
    public abstract class DataTree<T>
    where T : TS_TreeNode<T>
    {
        public List<T> TopNodes { get; set; } = new List<T>();

        /// <summary>
        /// Walks each top node's subtree in turn and stops at the first node for which F returns
        /// true.
        /// </summary>
        public bool ForEach(Func<T, bool> F) {
            foreach (T node in TopNodes)
            {
                if (node.RecurseDown(F)) { return true; }
            }
            return false;
        }

        public void ForEach(Action<T> A)
        {
            foreach (T node in TopNodes)
            {
                node.RecurseDown(A);
            }
        }

        /// <summary>
        /// Returns the first match in depth-first pre-order, or null when nothing matches or
        /// TopNodes is empty.
        /// </summary>
        public T Find(Func<T, bool> F)
        {
            T NodeFound = null;

            ForEach((x) =>
            {
                if (F(x))
                {
                    NodeFound = x;
                    return true;
                }
                return false;
            });

            return NodeFound;
        }

        /// <summary>
        /// Builds a new list on every read, in pre-order, with each node placed before its
        /// subnodes.
        /// </summary>
        public ReadOnlyCollection<T> ListAllNodes
        {
            get
            {
                List<T> ReturnNodes = new List<T>();

                ForEach((x) => { ReturnNodes.Add(x); });

                return (new ReadOnlyCollection<T>(ReturnNodes));
            }
        }



        public virtual void FillTree() { }
    }

}
