/*
 * Extends a generic dictionary so that a null key can hold a value. The null entry lives in two
 * fields beside the base table, and the indexer, the key check and both list builders consult
 * those fields as well as the base dictionary.
 */
using System.Collections;
using System.Collections.Generic;
using System.Runtime.CompilerServices;

namespace JRo5BZBbpmxLAFSsp79
{
	internal class NullKeyDictionary<TKey, TValue> : Dictionary<TKey, TValue>
	{
		private bool hasNullKey;

		private TValue nullKeyValue;

		public new TValue this[TKey key]
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				// Casting to object lets the null test compile for an unconstrained TKey.
				// Value-type keys never take the null branch.
				if ((object)key != null)
				{
					return base[key];
				}
				if (hasNullKey)
				{
					return nullKeyValue;
				}
				// Reading the null key before any write to it throws, just as a missing key does.
				throw new KeyNotFoundException();
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				if ((object)key == null)
				{
					// A later write to the null key overwrites its value, and no member here
					// clears the flag.
					hasNullKey = true;
					nullKeyValue = value;
				}
				else
				{
					base[key] = value;
				}
			}
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public bool HasKeyAllowingNull(TKey key)
		{
			if ((object)key != null)
			{
				return ContainsKey(key);
			}
			return hasNullKey;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		[SpecialName]
		public IList KeysWithNull()
		{
			ArrayList arrayList = new ArrayList(Keys);
			if (hasNullKey)
			{
				// The null key is added last, so its position matches the null-key value that
				// ValuesWithNull adds last.
				arrayList.Add(null);
			}
			return arrayList;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		[SpecialName]
		public IList<TValue> ValuesWithNull()
		{
			List<TValue> list = new List<TValue>(Values);
			if (hasNullKey)
			{
				list.Add(nullKeyValue);
			}
			return list;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public NullKeyDictionary()
		{
			Bootstrap.Bootstrapper.MTW40aczJramc();
		}
	}
}
