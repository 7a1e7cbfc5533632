/*
 * Orders skCell objects by the integer value of a pdTreeButton held in their skTagEx. It also
 * carries tree-node event data (a node, old and new text, a button) with the Cancel flag inherited
 * from CancelEventArgs.
 */
using System;
using System.Windows.Forms;
using System.Collections;
using System.Collections.Generic;


namespace quameVik.CoreModule
{
	public class pdTreeButtonCompare : IComparer<skCell>
	{
		/// <summary>
		/// A null cell, a missing skTagEx or a non-pdTreeButton tag counts as 0; e.g. buttons 3 and
		/// 1 give 3 - 1 = 2, placing x after y.
		/// </summary>
		int IComparer<skCell>.Compare(skCell x, skCell y)
		{
			int a = 0;
			int b = 0;
			if(x!=null && x.skTagEx!=null && x.skTagEx is pdTreeButton){ a = (int)((pdTreeButton)x.skTagEx);}
			if(y!=null && y.skTagEx!=null && y.skTagEx is pdTreeButton){ b = (int)((pdTreeButton)y.skTagEx);}
			return a - b;
		}
	}
	
	#region pdTreeViewArgs
	/// <summary>
	/// Button is never set by a constructor and stays at its default until assigned through the property.
	/// </summary>
	public class pdTreeViewArgs : System.ComponentModel.CancelEventArgs
	{
		#region const property
		private string        m_NewText = "";
		private string        m_OldText = "";
		private pdTreeNode       m_Node = null;
		private pdTreeButton     m_Btn;
		#endregion


		#region constructors
		public pdTreeViewArgs()
		{
			this.m_NewText = String.Empty;
			this.m_OldText = String.Empty;
		}

		public pdTreeViewArgs(pdTreeNode node)
		{
			this.m_NewText = String.Empty;
			this.m_OldText = String.Empty;
			this.m_Node = node;
		}

		public pdTreeViewArgs(pdTreeNode node, bool cancel)
		{
			this.m_NewText = String.Empty;
			this.m_OldText = String.Empty;
			this.m_Node = node;
			// Sets the inherited CancelEventArgs flag; the other constructors leave it false.
			this.Cancel = cancel;
		}

		public pdTreeViewArgs(String strNewText, String strOldText, pdTreeNode node)
		{
			// The next lines overwrite these defaults, so the given strings, null included, are
			// stored as passed.
			this.m_NewText = String.Empty;
			this.m_OldText = String.Empty;
			this.m_NewText = strNewText;
			this.m_OldText = strOldText;
			this.m_Node = node;
		}
		#endregion


		#region public property
		public string NewText
		{
			get
			{
				return this.m_NewText;
			}
			set
			{
				this.m_NewText = value; 
			}
		}
		public string OldText
		{
			get
			{
				return this.m_OldText;
			}
			set
			{
				this.m_OldText = value; 
			}
		}

		public pdTreeNode Node
		{
			get
			{
				return this.m_Node;
			}
			set
			{
				this.m_Node = value;
			}
		}
		public pdTreeButton Button
		{
			get
			{
				return this.m_Btn;
			}
			set
			{
				this.m_Btn = value;
			}
		}
		#endregion
	}
	#endregion
}
