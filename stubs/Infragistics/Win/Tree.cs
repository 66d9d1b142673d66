// Stand-in for the Infragistics Windows Forms control library (Infragistics.Win.UltraWinTree), written for this project.
// The tree is a framework TreeView inside the control; each UltraTreeNode keeps its TreeNode. The TreeView's mouse,
// keyboard and focus events are raised by the tree control, and MouseEnterElement gives an element whose context is the node.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Windows.Forms;
using Infragistics.Shared;

namespace Infragistics.Win.UltraWinTree
{
    /// <summary>
    /// Every UltraTreeNode owns one framework TreeNode whose Tag points back at it, so the
    /// collections, indexers, Parent, ActiveNode and the forwarded tree events all find the wrapper
    /// again through that Tag. TrackHover raises MouseLeaveElement and then MouseEnterElement only
    /// when the node under the mouse changes.
    /// </summary>
    public class NodeEventArgs : EventArgs
    {
        public NodeEventArgs(UltraTreeNode node) { TreeNode = node; }
        public UltraTreeNode TreeNode { get; }
    }

    public delegate void AfterNodeChangedEventHandler(object sender, NodeEventArgs e);

    public class UltraTreeNode : KeyedSubObjectBase
    {
        internal readonly TreeNode Node;

        public UltraTreeNode() : this(null, null) { }

        public UltraTreeNode(string key, string text)
        {
            Key = key ?? "";
            Node = new TreeNode(text ?? key ?? "") { Tag = this, Name = key ?? "" };
            Nodes = new TreeNodesCollection(Node.Nodes, this);
        }

        public TreeNodesCollection Nodes { get; }

        public string Text { get => Node.Text; set => Node.Text = value ?? ""; }

        public bool HasNodes => Node.Nodes.Count > 0;

        public UltraTreeNode Parent => Node.Parent?.Tag as UltraTreeNode;

        public bool Expanded
        {
            get => Node.IsExpanded;
            set { if (value) Node.Expand(); else Node.Collapse(); }
        }

        public bool Selected
        {
            get => Node.TreeView != null && Node.TreeView.SelectedNode == Node;
            // Setting false is ignored here, whereas in UltraTree it takes the node out of the
            // selection.
            set { if (value && Node.TreeView != null) Node.TreeView.SelectedNode = Node; }
        }

        public void ExpandAll() => Node.ExpandAll();

        public void Remove() => Node.Remove();
    }

    public class TreeNodesCollection : IEnumerable<UltraTreeNode>, IEnumerable
    {
        private readonly TreeNodeCollection nodes;
        private readonly UltraTreeNode parent;

        internal TreeNodesCollection(TreeNodeCollection nodes, UltraTreeNode parent) { this.nodes = nodes; this.parent = parent; }

        public int Count => nodes.Count;

        public UltraTreeNode this[int index] => (UltraTreeNode)nodes[index].Tag;

        public UltraTreeNode this[string key]
        {
            get
            {
                foreach (TreeNode n in nodes)
                    if (n.Tag is UltraTreeNode u && string.Equals(u.Key, key, StringComparison.OrdinalIgnoreCase)) return u;
                throw new ArgumentException("Key not found: " + key, nameof(key));
            }
        }

        public bool Exists(string key)
        {
            foreach (TreeNode n in nodes)
                if (n.Tag is UltraTreeNode u && string.Equals(u.Key, key, StringComparison.OrdinalIgnoreCase)) return true;
            return false;
        }

        public UltraTreeNode Add(string key) => Add(key, key);

        /// <summary>
        /// Nothing checks for a key already in use, so a duplicate is added and the key indexer and
        /// Exists see only the first; Infragistics' keyed collections throw on a duplicate key.
        /// </summary>
        public UltraTreeNode Add(string key, string text)
        {
            var node = new UltraTreeNode(key, text);
            nodes.Add(node.Node);
            return node;
        }

        public UltraTreeNode Add(UltraTreeNode node)
        {
            nodes.Add(node.Node);
            return node;
        }

        public void Remove(UltraTreeNode node) => node.Remove();
        public void Clear() => nodes.Clear();

        public IEnumerator<UltraTreeNode> GetEnumerator()
        {
            foreach (TreeNode n in nodes) yield return (UltraTreeNode)n.Tag;
        }

        IEnumerator IEnumerable.GetEnumerator() => GetEnumerator();
    }

    public class UltraTree : UltraControlBase
    {
        private readonly TreeView tree = new TreeView { Dock = DockStyle.Fill, HideSelection = false, BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle };
        private UIElement hover;

        public UltraTree()
        {
            Nodes = new TreeNodesCollection(tree.Nodes, null);
            Controls.Add(tree);
            Size = new System.Drawing.Size(150, 150);
            tree.AfterExpand += (s, e) => { if (e.Node?.Tag is UltraTreeNode n) AfterExpand?.Invoke(this, new NodeEventArgs(n)); };
            tree.AfterCollapse += (s, e) => { if (e.Node?.Tag is UltraTreeNode n) AfterCollapse?.Invoke(this, new NodeEventArgs(n)); };
            tree.AfterSelect += (s, e) => { if (e.Node?.Tag is UltraTreeNode n) AfterActivate?.Invoke(this, new NodeEventArgs(n)); };
            tree.Click += (s, e) => OnClick(e);
            tree.DoubleClick += (s, e) => OnDoubleClick(e);
            tree.MouseDown += (s, e) => OnMouseDown(e);
            tree.MouseUp += (s, e) => OnMouseUp(e);
            tree.MouseMove += (s, e) => { OnMouseMove(e); TrackHover(e.Location); };
            tree.MouseLeave += (s, e) => { OnMouseLeave(e); TrackHover(null); };
            tree.KeyDown += (s, e) => OnKeyDown(e);
            tree.KeyPress += (s, e) => OnKeyPress(e);
            tree.KeyUp += (s, e) => OnKeyUp(e);
            tree.GotFocus += (s, e) => OnGotFocus(e);
            tree.LostFocus += (s, e) => OnLostFocus(e);
        }

        public event AfterNodeChangedEventHandler AfterExpand;
        public event AfterNodeChangedEventHandler AfterCollapse;
        public event AfterNodeChangedEventHandler AfterActivate;

        public TreeNodesCollection Nodes { get; }

        // The node the user is on (the selected node).
        public UltraTreeNode ActiveNode
        {
            get => tree.SelectedNode?.Tag as UltraTreeNode;
            set => tree.SelectedNode = value?.Node;
        }

        public bool HideSelection { get => tree.HideSelection; set => tree.HideSelection = value; }

        public UltraTreeNode GetNodeFromPoint(System.Drawing.Point point) => tree.GetNodeAt(point)?.Tag as UltraTreeNode;

        private void TrackHover(System.Drawing.Point? point)
        {
            TreeNode node = point.HasValue ? tree.GetNodeAt(point.Value) : null;
            object context = node?.Tag;
            if (hover != null && hover.PrimaryContext == context) return;
            if (hover != null) OnMouseLeaveElement(new UIElementEventArgs(hover));
            hover = null;
            if (context == null) return;
            hover = new UIElement(this, context) { Rect = node.Bounds };
            OnMouseEnterElement(new UIElementEventArgs(hover));
        }

        protected override void OnGotFocus(EventArgs e)
        {
            base.OnGotFocus(e);
            if (!tree.Focused && tree.CanFocus) tree.Focus();
        }

        protected override void OnFontChanged(EventArgs e) { base.OnFontChanged(e); tree.Font = Font; }
        protected override void OnEnabledChanged(EventArgs e) { base.OnEnabledChanged(e); tree.Enabled = Enabled; }
    }
}
