/*
 * A TreeView that lists a form definition's elements under one root, in an objects group and a
 * row-info group, and keeps its own multi-selection list beside the control's single native
 * selection. SetData rebuilds the whole tree through InitNodes, then adds one child per row-info
 * entry and one per recognised static element. A user selection passes through OnBeforeSelect,
 * which records the Shift anchor or handles a Ctrl deselect, and then OnAfterSelect, which applies
 * the Ctrl toggle, the Shift range or a plain click to mNodesCollection, repaints and raises
 * AfterCustomSelect. The Select*Node methods call OnAfterSelect directly, so a modifier key held
 * at that moment still changes their result. The group nodes exist only after SetData has run.
 */
using System;
using System.Collections;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

using jp.co.braravel.SSXMLCommon;
using jp.co.braravel.CyriVio;
using jp.co.braravel.CustomComponent;
using jp.co.braravel.FormColorSettings;

namespace jp.co.braravel.CyriVioDesigner
{
	/// <summary>
	/// ObjectBrowser の概要の説明をします。
	/// </summary>
	public class ObjectBrowser : TreeView
	{
		#region メモ
/*
  ブラウザーといいつつも、実際はクライアントのObjectを操作するための窓枠に近い。
  ブラウザでドキュメントをブラウズするのとはちょっと違う。
 */
		#endregion


		#region メンバ変数

		/// <summary>
		/// 選択されたノードを保持する
		/// </summary>
		private ArrayList mNodesCollection = new ArrayList();

		/// <summary>
		/// Assigned in OnBeforeSelect to the node about to be selected.
		/// </summary>
		private TreeNode mLastNode;
    /// <summary>
    /// Anchor of a Shift range: set on every selection made without Shift, and moved to the clicked
    /// node after each Shift range.
    /// </summary>
    private TreeNode mFirstNode;
    
		/// <summary>
		/// Created in InitNodes and null until SetData runs; removePaintFromNodes starts its walk
		/// here.
		/// </summary>
		private TreeNode mRootNode  ;
		private TreeNode mRowInfoNode;
 
		public TreeNode staticContentsNode;
		public TreeNode dynamicContentsNode;

		#endregion

		#region デリゲート定義
		/// <summary>
		/// Backing delegate of AfterCustomSelect, null while nobody subscribes, which is why every
		/// call site checks it first.
		/// </summary>
		private AfterCustomSelectHandler m;
		public event AfterCustomSelectHandler AfterCustomSelect
		{
			add { m += value; }
			remove { m -= value; }
		}
		#endregion

		#region constructor and other public method

		public ObjectBrowser()
		{
			// この呼び出しはデザイナーで必要です。
			InitializeComponent();
		}

    /// <summary>
    /// Empties the list and resets the colours of every node; needs SetData to have built
    /// mRootNode.
    /// </summary>
    public void ClearSelectedNodes()
    {
      SelectedNodes.Clear();
      removePaintFromNodes(mRootNode);
    }

    /// <summary>
    /// Skips OnBeforeSelect, so mFirstNode is not updated, and the action is reported as ByMouse; t
    /// must be a valid child index or the indexer throws.
    /// </summary>
    public void SelectDynamicNode(int t) 
    {
			TreeNode n = dynamicContentsNode.Nodes[t];
			TreeViewEventArgs tree = new TreeViewEventArgs(n, TreeViewAction.ByMouse);
			OnAfterSelect(tree);      
    }

		public void SelectStaticNode(int t) 
    {
			// Child index t matches a staticElements index only when every element passed to
			// SetData was one of the six listed types.
			TreeNode n = staticContentsNode.Nodes[t];
			TreeViewEventArgs tree = new TreeViewEventArgs(n, TreeViewAction.ByMouse);
			OnAfterSelect(tree);      
    }

		public void SelectRowInfoNode(int t) 
		{
			TreeNode n = mRowInfoNode.Nodes[t];
			TreeViewEventArgs tree = new TreeViewEventArgs(n, TreeViewAction.ByMouse);
			OnAfterSelect(tree);      
		}

    /// <summary>
    /// Replaces the whole selection, static nodes first and then dynamic ones; each list item is
    /// unboxed as an int index.
    /// </summary>
    public void SelectNodes(ArrayList StaticNodeIndexes, ArrayList DynamicNodeIndexes)
    {
      mNodesCollection.Clear();
      foreach (int i in StaticNodeIndexes)
      {
        mNodesCollection.Add(staticContentsNode.Nodes[i]);
      }
      foreach (int i in DynamicNodeIndexes)
      {
        mNodesCollection.Add(dynamicContentsNode.Nodes[i]);
      }
      removePaintFromNodes(mRootNode);
      paintSelectedNodes();
      if (m != null)
      {
        // The event carries the root node rather than a selected node, so subscribers have to read
        // SelectedNodes.
        m(new TreeViewEventArgs(this.Nodes[0],TreeViewAction.Unknown));
      }
    }

		/// <summary>
		/// 設定情報の値をセットする
		/// </summary>
		/// <param name="parameters"></param>
		/// <param name="staticElements"></param>
		/// <param name="dynamicElements"></param>
		public void SetData(Parameters parameters ,ICustomPaint[] staticElements, ICustomPaint[]dynamicElements, ArrayList RowInfoElements)
		{
			// InitNodes clears the tree and creates fresh group nodes, so each call starts from an
			// empty tree.
			InitNodes();
			for (int i = 0; i < RowInfoElements.Count; i++)
			{
				// Each row-info entry is shown by its ToString text and uses image 7 for both the
				// normal and the selected state.
				mRowInfoNode.Nodes.Add(new TreeNode(RowInfoElements[i].ToString(),7,7));
			}
			mRowInfoNode.Expand();
			

			// Elements of any other type get no node.
			for (int i = 0; i < staticElements.Length; ++i)
			{
				if (staticElements[i] is TextField)
				{
					TextField tmp = (TextField) staticElements[i];
					// Labels longer than 25 characters are cut: a 30-character text shows its
					// first 25 characters plus "...", while a 25-character text stays whole.
					string nodeString = tmp.Text.Length > 25 ? tmp.Text.Substring(0, 25) + "..." : tmp.Text;
					staticContentsNode.Nodes.Add(new TreeNode("Text field [" + nodeString + "]" , 4, 4));
				}
				else if (staticElements[i] is LabelField)
				{
					LabelField tmp = (LabelField) staticElements[i];
					string nodeString = tmp.Text.Length > 25 ? tmp.Text.Substring(0, 25) + "..." : tmp.Text;
					staticContentsNode.Nodes.Add(new TreeNode("Label field [" + nodeString + "]" , 11, 11));
				}
				else if (staticElements[i] is ComboBoxField)
				{
					ComboBoxField tmp = (ComboBoxField) staticElements[i];
					string nodeString = tmp.Text.Length > 25 ? tmp.Text.Substring(0, 25) + "..." : tmp.Text;
					staticContentsNode.Nodes.Add(new TreeNode("ComboBox field [" + nodeString + "]" , 9, 9));
				}
				else if (staticElements[i] is CheckBoxField)
				{
					CheckBoxField tmp = (CheckBoxField) staticElements[i];
					string nodeString = tmp.Text.Length > 25 ? tmp.Text.Substring(0, 25) + "..." : tmp.Text;
					staticContentsNode.Nodes.Add(new TreeNode("CheckBox field [" + nodeString + "]" , 10, 10));
				}
				else if (staticElements[i] is Line)
				{
					Line tmp = (Line) staticElements[i];
					// Line and Rect show a fixed label with no text and share image 10 with
					// CheckBox.
					staticContentsNode.Nodes.Add(new TreeNode("Line field " , 10, 10));
				}
				else if (staticElements[i] is Rect)
				{
					Rect tmp = (Rect) staticElements[i];
					staticContentsNode.Nodes.Add(new TreeNode("Rect field " , 10, 10));
				}
			}

			staticContentsNode.Expand();
		}

		/// <summary>
		/// Refreshes an existing node's label with the same 25-character rule; images are not
		/// touched, and Line, Rect and any other type leave the text unchanged.
		/// </summary>
		public void SetNodeText(ICustomPaint theObject, TreeNode theNode)
		{
			if (theObject is TextField)
			{
				TextField tmp = (TextField) theObject;
				string nodeString = tmp.Text.Length > 25 ? tmp.Text.Substring(0, 25) + "..." : tmp.Text;
				theNode.Text = "Text field [" + nodeString + "]";
				return;
			}
			if (theObject is LabelField)
			{
				LabelField tmp = (LabelField) theObject;
				string nodeString = tmp.Text.Length > 25 ? tmp.Text.Substring(0, 25) + "..." : tmp.Text;
				theNode.Text ="Label field [" + nodeString + "]";
				return;
			}
			if (theObject is ComboBoxField)
			{
				ComboBoxField tmp = (ComboBoxField) theObject;
				string nodeString = tmp.Text.Length > 25 ? tmp.Text.Substring(0, 25) + "..." : tmp.Text;
				theNode.Text = "ComboBox field [" + nodeString + "]";
				return;
			}
			if (theObject is CheckBoxField)
			{
				CheckBoxField tmp = (CheckBoxField) theObject;
				string nodeString = tmp.Text.Length > 25 ? tmp.Text.Substring(0, 25) + "..." : tmp.Text;
				theNode.Text = "CheckBox field [" + nodeString + "]";
				return;
			}
		}

    /// <summary>
		/// パラメータノードか
		/// </summary>
		/// <param name="theNode"></param>
		/// <returns></returns>
    public bool IsDynamicNode(TreeNode theNode)
    {
      if (theNode == null)
      {
        return false;
      }
      return theNode.Parent == dynamicContentsNode;
    }

    public bool IsDynamicNode(string stringNode)
    {
      if (stringNode == "")
      {
        return false;
      }
      // Matches the group node's own label, not the label of one of its children.
      return stringNode == dynamicContentsNode.Text;
    }
    
		/// <summary>
		/// ルートノードか
		/// </summary>
		/// <param name="theNode"></param>
		/// <returns></returns>
    public bool IsRootNode(TreeNode theNode)
    {
      if (theNode == null)
      {
        return false;
      }
      // Reads Nodes[0], which exists only after SetData has added the root.
      return theNode == Nodes[0];
    }

		/// <summary>
		/// オブジェクトノードか
		/// </summary>
		/// <param name="theNode"></param>
		/// <returns></returns>
    public bool IsStaticNode(TreeNode theNode)
    {
      if (theNode == null)
      {
        return false;
      }
      return theNode.Parent == staticContentsNode;
    }

    public bool IsStaticNode(string stringNode)
    {
      if (stringNode == "")
      {
        return false;
      }
      return stringNode == staticContentsNode.Text;
    }

		/// <summary>
		/// 行情報ノードか
		/// </summary>
		/// <param name="theNode"></param>
		/// <returns></returns>
    public bool IsRowInfoNo(TreeNode theNode)
    {
      if (theNode == null)
      {
        return false;
      }
      return theNode.Parent == mRowInfoNode;
    }

    /// <summary>
    /// The getter returns the live list. The setter clears the old list only when a different list
    /// is passed, then adopts the caller's list itself, so later selections change that same list
    /// object.
    /// </summary>
    public ArrayList SelectedNodes
    {
      get
      {
        return mNodesCollection;
      }
      set
      {
        // Before SetData there is no tree to reset, but the new nodes are still painted.
        if (mRootNode != null)
        {
          removePaintFromNodes(mRootNode);
        }
        if (value != mNodesCollection)
        {
          mNodesCollection.Clear();
        }
        mNodesCollection = value;
        paintSelectedNodes();
      }
    }

    /// <summary>
    /// Assignments are discarded, so the control keeps the base background colour, which
    /// removePaintFromNodes uses to restore unselected nodes.
    /// </summary>
    public override Color BackColor
    {
      get
      {
        return base.BackColor;
      }
      set
      {
      }
    }

    #endregion


		#region event handler and others

    /// <summary>
    /// ノードを選択する前に呼び出され、このメソッドをオーバーライドしてTree選択をコントロールすることができる
    /// </summary>
    /// <param name="e">
    /// TreeViewCancelEventArgs=選択しようとしているノードと、選択動作の原因となったアクション（マウス操作またはキー操作）を取得する。
    /// このイベントをキャンセルすると、ノードは選択されない。
    ///</param>
    protected override void OnBeforeSelect(TreeViewCancelEventArgs e)
    {
      base.OnBeforeSelect (e);
      
      // An exact comparison, so Ctrl+Shift counts as neither Ctrl nor Shift.
      bool isControlKeyPressed = ModifierKeys == Keys.Control;  // Ctrlキーが押されている
      bool isShiftKeyPressed = ModifierKeys == Keys.Shift;		// Shiftキーが押されている
      if(isControlKeyPressed && mNodesCollection.Contains(e.Node))
			#region Ctrlキーが押され、ノードが選択済みの場合
      {
        // Cancelling stops AfterSelect from firing, so the node is removed here and the event is
        // raised below with a new unattached node, because no real node ends up selected.
        e.Cancel = true;
        removePaintFromNodes(mRootNode);
        mNodesCollection.Remove(e.Node);
        paintSelectedNodes();
				// AfterSelectが存在しない為、ここで呼び出し
				if (m != null)
				{
					m(new TreeViewEventArgs(new TreeNode(),TreeViewAction.Unknown));
				}

      }
			#endregion
      else
			#region その他の処理
      {
        mLastNode = e.Node;
        // With Shift held the earlier anchor is kept, so the range extends from it.
        if (!isShiftKeyPressed)
        {
          mFirstNode = e.Node;
        }
      }
			#endregion
    }

		/// <summary>
		/// ノードの選択が行われた時に呼び出され、このメソッドをオーバーライドしてTree選択をコントロールすることができる
		/// </summary>
		/// <param name="e">
		/// TreeViewEventArgs=新たに選択されたノード。
		/// </param>
		protected override void OnAfterSelect(TreeViewEventArgs e)
		{
			base.OnAfterSelect (e);

			bool isControlKeyPressed = ModifierKeys == Keys.Control;  // Ctrlキーが押されている
			bool isShiftKeyPressed = ModifierKeys == Keys.Shift;		// Shiftキーが押されている
			if(isControlKeyPressed)
			{
				// Ctrl toggles membership; the removal branch is mainly reached through direct
				// OnAfterSelect calls, because OnBeforeSelect cancels the same case for user
				// selections.
				if (!mNodesCollection.Contains(e.Node))
				{
					mNodesCollection.Add(e.Node);
				}
				else
				{
					// Resets only this node and its subtree before the remaining selection is
					// repainted.
					removePaintFromNodes(e.Node);
					mNodesCollection.Remove(e.Node);
				}
				paintSelectedNodes();
			}
			else if (isShiftKeyPressed)
			#region Shift押下の場合、開始ノードから現在のノードまでの範囲を選択する
			{
				#region 変数定義
				Queue nodesQueue = new Queue();
				// With no anchor recorded yet, the range starts and ends at the clicked node.
				TreeNode startNode = mFirstNode != null ? mFirstNode : e.Node;
				TreeNode endNode = e.Node;
				// Ancestry is tested in both directions; after the swap startNode is always the
				// ancestor.
				bool isParentsNode = isParent(startNode, e.Node);
				if (!isParentsNode)
				{
					isParentsNode = isParent(endNode, startNode);
					if (isParentsNode)
					{
						TreeNode tmpNode = startNode;
						startNode = endNode;
						endNode   = tmpNode;
					}
				}
				#endregion

				if (isParentsNode)
				// 親子関係にあるノードを反転しようとしている場合
				{
					// Walks up from the descendant to the ancestor inclusive: a Shift range from
					// the root to an object child adds the child, the objects group and the root,
					// and the loop ends when nd passes the root onto its null parent.
					for (TreeNode nd = endNode; nd != startNode.Parent; nd = nd.Parent)
					{
						if (!mNodesCollection.Contains(nd))
						{
							nodesQueue.Enqueue(nd);
						}
					}
				}
				else if ((startNode.Parent == null && endNode.Parent == null) || (startNode.Parent != null && startNode.Parent.Nodes.Contains(endNode)))
				{
					#region on same generation
					int startIndex = startNode.Index;
					int endIndex = endNode.Index;

					if(endIndex < startIndex)
					// デザイン開始ノード以下のノードを選ぼうとした場合は逆にする
					{
						TreeNode tmpNode = startNode;
						startNode = endNode;
						endNode   = tmpNode;

						startIndex = startNode.Index;
						endIndex = endNode.Index;
					}

					TreeNode tmpFv = startNode;
					// Follows NextNode from the lower index to the higher: start index 2 and end
					// index 5 add nodes 2, 3, 4 and 5.
					for (int i = startIndex; i <= endIndex; ++i)
					{
						if (!mNodesCollection.Contains(tmpFv))
						{
							nodesQueue.Enqueue(tmpFv);
						}
						tmpFv = tmpFv.NextNode;
					}
					#endregion
				}
				else
				// 違う親を持つノードの場合は、開始ノードと現在のノードを選択する
				{
					// With unrelated parents only the two end nodes are added.
					if (!mNodesCollection.Contains(startNode))
					{
						nodesQueue.Enqueue(startNode);
					}
					if (!mNodesCollection.Contains(endNode))
					{
						nodesQueue.Enqueue(endNode);
					}
				}
				// Nodes already in the list were skipped above, so no node is added twice.
				mNodesCollection.AddRange(nodesQueue);
				removePaintFromNodes(mRootNode);
				paintSelectedNodes();
				mFirstNode = e.Node;
			}
		#endregion
		else
		#region 通常クリック時の処理
		{
			// A plain click resets all colours and keeps just the clicked node, which is not
			// repainted and shows only the control's own highlight.
			if (mNodesCollection != null && mNodesCollection.Count > 0)
			{
				removePaintFromNodes(mRootNode);
				mNodesCollection.Clear();
			}
			mNodesCollection.Add(e.Node);
			    SelectedNode = e.Node;
		}
    #endregion

		// Raised after all three branches with the original event arguments.
		if (m != null)
		{
			m(e);
		}
		}
		#endregion

		#region private method

		private void InitNodes()
		{
			this.Nodes.Clear();
			// Every group uses image 0 when not selected and image 1 when selected.
			mRowInfoNode = new TreeNode("列情報", 0, 1);
			staticContentsNode = new TreeNode("オブジェクト", 0, 1);
			// A search form has no dynamic objects: the node stays out of the tree, so no node is
			// taken for one of its children (a null node would match the root's null parent).
			dynamicContentsNode = new TreeNode("動的オブジェクト", 0, 1);
			
			
			mRootNode = new TreeNode("設定情報", 0, 1);
			
			// The root holds the objects group first and the row-info group second, and it is the
			// only top-level node, which IsRootNode relies on.
			mRootNode.Nodes.Add(staticContentsNode);
			mRootNode.Nodes.Add(mRowInfoNode);
			
			mRootNode.Expand();

			this.Nodes.Add(mRootNode);
		}

    /// <summary>
    /// Only applies the highlight colours and never clears them, so callers reset the tree first
    /// with removePaintFromNodes.
    /// </summary>
    protected void paintSelectedNodes()
    {
      foreach (TreeNode nd in mNodesCollection)
      {
        nd.BackColor = SystemColors.Highlight;
        nd.ForeColor = SystemColors.HighlightText;
      }
    }

    /// <summary>
    /// Depth-first walk that gives CurrentNode and all its descendants the control's own colours.
    /// </summary>
    protected void removePaintFromNodes(TreeNode CurrentNode)
    {
      if (CurrentNode.Nodes.Count > 0)
      {
        foreach (TreeNode nd in CurrentNode.Nodes)
        {
          removePaintFromNodes(nd);
        }
      }
      CurrentNode.BackColor = BackColor;
      CurrentNode.ForeColor = ForeColor;
    }
    
    /// <summary>
    /// True when both nodes are the same, or when parentNode turns up while walking childNode's
    /// Parent chain up toward the top.
    /// </summary>
    protected bool isParent(TreeNode parentNode, TreeNode childNode)
    {
      if (parentNode == childNode)
      {
        return true;
      }

      TreeNode parant = childNode;
      bool foundFlag = false;
      while (!foundFlag && parant != null)
      {
        parant = parant.Parent;
        foundFlag = parant == parentNode;
      }

      return foundFlag;
    }
    #endregion



    #region Designer generated code

    /// <summary> 
    /// 必要なデザイナ変数です。
    /// </summary>
    private System.ComponentModel.Container components = null;

    /// <summary> 
    /// 使用されているリソースに後処理を実行します。
    /// </summary>
    protected override void Dispose( bool disposing )
    {
      if( disposing )
      {
        if (components != null) 
        {
          components.Dispose();
        }
      }
      base.Dispose( disposing );
    }

    #region コンポーネント デザイナで生成されたコード 
    /// <summary> 
    /// デザイナ サポートに必要なメソッドです。このメソッドの内容を 
    /// コード エディタで変更しないでください。
    /// </summary>
    private void InitializeComponent()
    {
    }
    #endregion

    #endregion
	}
}
