/*
 * Base class for tree nodes that store their subnodes and parent as untyped ITreeNode values and
 * expose them typed as T through casts. RecurseDown visits a node and its subtree in pre-order,
 * and RecurseUp walks from a node to the root through Parent. The Func overloads stop as soon as
 * the callback returns true and report whether that happened.
 */
using System;
using System.Collections.Generic;

namespace tscore
{
    public abstract class TS_TreeNode<T> : ITreeNode<T>
    where T : TS_TreeNode<T>
    {

        private IEnumerable<ITreeNode> _SubNodes;
        private ITreeNode _Parent;

        public IList<T> SubNodes
        {
            // The stored sequence must be an IList<T> for this cast, so a sequence of another kind
            // set through the interface makes this getter throw.
            get { return (IList<T>)_SubNodes; }
            set { _SubNodes = value; }
        }

        public T Parent
        {
            get { return (T)_Parent; }
            set { _Parent = value; }
        }

        #region Interface
        /// <summary>
        /// The explicit implementation lets code that holds only ITreeNode read and replace the
        /// same fields.
        /// </summary>
        IEnumerable<ITreeNode> ITreeNode._SubNodes
        {
            get
            {
                return _SubNodes;
            }
            set
            {
                _SubNodes = value;
            }
        }

        ITreeNode ITreeNode._Parent
        {
            get
            {
                return _Parent;
            }
            set
            {
                _Parent = value;
            }
        }
        #endregion

        public void RecurseDown(Action<T> A)
        {
            A((T)this);
            // A null subnode list marks a leaf.
            if (_SubNodes != null)
            {
                // Each subnode must be a T, or the foreach cast throws.
                foreach (T node in _SubNodes)
                {
                    node.RecurseDown(A);
                }
            }
        }

        public bool RecurseDown(Func<T, bool> F)
        {
            if (F((T)this))
            {
                return true;
            }
            if (_SubNodes != null)
            {
                foreach (T node in _SubNodes)
                {
                    if (node.RecurseDown(F))
                    {
                        return true;
                    }
                }
            }
            return false;
        }

        public void RecurseUp(Action<T> A)
        {
            A((T)this);
            // The walk ends at the first node whose Parent is null.
            if (Parent != null)
            {
                Parent.RecurseUp(A);
            }
        }

        /// <summary>
        /// Returns true if F matches this node or any ancestor, checking the nearest one first.
        /// </summary>
        public bool RecurseUp(Func<T, bool> F)
        {
            if (F((T)this))
            {
                return true;
            }

            if (Parent != null && Parent.RecurseUp(F))
            {
                return true;
            }

            return false;
        }

    }

}
