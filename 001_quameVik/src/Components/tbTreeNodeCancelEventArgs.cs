/*
 * Carries a proposed text change for a tbTreeNode, holding the new text, the old text and the
 * node, to event handlers, which can veto the change through the inherited Cancel flag.
 */
using System.ComponentModel;
using System.Runtime.CompilerServices;

namespace quameVik.Components
{
	public class tbTreeNodeCancelEventArgs : CancelEventArgs
	{
		private string mNewText;

		private string mOldText;

		private tbTreeNode mNode;

		/// <summary>
		/// The public setter lets a handler change the proposed text after construction.
		/// </summary>
		public string NewText
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return mNewText;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				mNewText = value;
			}
		}

		public string OldText
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return mOldText;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				mOldText = value;
			}
		}

		public tbTreeNode Node
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return mNode;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				mNode = value;
			}
		}

		/// <summary>
		/// Stores the arguments as given, without checks, and Cancel starts false through the base
		/// constructor.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public tbTreeNodeCancelEventArgs(string strNewText, string strOldText, tbTreeNode node)
		{
			mNewText = strNewText;
			mOldText = strOldText;
			mNode = node;
		}
	}
}
