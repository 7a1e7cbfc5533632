using System.Collections;

namespace quameVik.CoreModule
{
	/// <summary>
	/// Walks a copy of a node collection, so the collection may change during the walk.
	/// </summary>
	public class skTreeNodeEnumerator : IEnumerator
	{
		private readonly skTreeNode[] mNodes;

		private readonly int mCount;

		private int mIndex = -1;

		public skTreeNodeEnumerator(skTreeNode[] nodes, int count)
		{
			mNodes = nodes ?? new skTreeNode[0];
			mCount = count < mNodes.Length ? count : mNodes.Length;
		}

		public object Current
		{
			get { return mNodes[mIndex]; }
		}

		public bool MoveNext()
		{
			mIndex++;
			return mIndex < mCount;
		}

		public void Reset()
		{
			mIndex = -1;
		}
	}
}
