/*
 * Enumerates the first count items of an array. Index starts at -1, so Current throws if it is
 * read before a successful MoveNext.
 */
using System.Collections;

internal class ObjectArrayEnumerator : IEnumerator
{
	private object[] items;

	private int index;

	private int count;

	public ObjectArrayEnumerator(object[] items, int count)
	{
		this.items = items;
		this.count = count;
		index = -1;
	}

	public bool MoveNext()
	{
		int num = index + 1;
		if (num >= count)
		{
			return false;
		}
		index = num;
		return true;
	}

	public void Reset()
	{
		index = -1;
	}

	public object Current
	{
		get
		{
			return items[index];
		}
	}
}
