/*
 * Keeps the ordered list of tab pages for a tbTabPanel and looks them up by position or by their
 * Name key. Single additions are checked for a null page, a blank key or a duplicate key, then
 * passed to the owner's AddPage, whose result is returned. Range additions, clearing and removal
 * edit the inner list directly, then update the owner's selected key and call Refresh.
 */
using System;
using System.Collections;
using System.ComponentModel;

namespace quameVik.Components
{
	[ToolboxItem(false)]
	public class tbTabPanelPageCollection : CollectionBase
	{
		private tbTabPanel owner;

		/// <summary>
		/// True only while Clear runs; RemoveAt checks it to skip its selection reset and refresh.
		/// </summary>
		private bool _IsClrearPages;

		public object IsClrearPages
		{
			get
			{
				return _IsClrearPages;
			}
		}

		public virtual tbTabPanelPage this[int index]
		{
			get
			{
				return (tbTabPanelPage)base.List[index];
			}
			set
			{
				base.List[index] = value;
			}
		}

		/// <summary>
		/// Returns null for a blank or unknown key instead of throwing.
		/// </summary>
		public virtual tbTabPanelPage this[string key]
		{
			get
			{
				return FindPage(owner, key);
			}
		}

		public tbTabPanelPageCollection(tbTabPanel owner)
		{
			this.owner = owner;
		}

		public object Add(tbTabPanelPage page)
		{
			return AddPage(page);
		}

		public object Add(tbTabPanelPage page, int index)
		{
			return AddPage(page, true, index);
		}

		public object Add(tbTabPanelPage page, bool isDefaultSelectFirstPage)
		{
			return AddPage(page, isDefaultSelectFirstPage);
		}

		public object Add(string key, string text)
		{
			return AddPage(new tbTabPanelPage(key, text));
		}

		public object Add(string key)
		{
			return AddPage(new tbTabPanelPage(key));
		}

		/// <summary>
		/// Pages go straight into the inner list without the key checks AddPage applies. The
		/// batch's first page is selected only when nothing is selected yet.
		/// </summary>
		public virtual void AddRange(tbTabPanelPage[] pages)
		{
			if (pages == null || pages.Length == 0)
			{
				return;
			}
			base.InnerList.AddRange(pages);
			if (string.IsNullOrEmpty(owner.SelectedPageKey))
			{
				owner.SelectedPageKey = pages[0].Name;
			}
			owner.Refresh();
		}

		public virtual void Clear()
		{
			if (base.Count > 0)
			{
				_IsClrearPages = true;
				base.InnerList.Clear();
				_IsClrearPages = false;
				owner.SelectedPageKey = "";
				owner.Refresh();
			}
		}

		/// <summary>
		/// Matches by Name, so a different instance with the same key counts as contained.
		/// </summary>
		public bool Contains(tbTabPanelPage page)
		{
			return page != null && IndexOfKey(page.Name) > -1;
		}

		public void Remove(tbTabPanelPage page)
		{
			if (page == null)
			{
				return;
			}
			// An unknown key gives -1, which RemoveAt ignores.
			RemoveAt(IndexOfKey(page.Name));
		}

		public void RemoveAt(int index)
		{
			if (IsValidIndex(index) && index < base.Count)
			{
				tbTabPanelPage removedPage = this[index];
				// Visibility must be read before Dispose, because disposing clears the hosted
				// control and Visible would then report false.
				bool wasVisible = removedPage.Visible;
				base.InnerList.RemoveAt(index);
				removedPage.Dispose();
				// Shows the page before the removed one. Removing the visible page at index 2 of
				// four shows index 1, while removing index 0 shows nothing.
				if (wasVisible && -1 < index - 1 && index - 1 < base.Count)
				{
					this[index - 1].Visible = true;
				}
				bool flag = true;
				if (!_IsClrearPages)
				{
					foreach (tbTabPanelPage page in base.InnerList)
					{
						if (page.Visible)
						{
							flag = false;
							break;
						}
					}
					// When no remaining page is visible, the selection key is cleared.
					if (flag)
					{
						owner.SelectedPageKey = "";
					}
					owner.Refresh();
				}
			}
		}

		public int IndexOf(tbTabPanelPage page)
		{
			return base.InnerList.IndexOf(page);
		}

		public virtual int IndexOfKey(string key)
		{
			if (key != null && key.Length != 0)
			{
				IEnumerator enumerator = GetEnumerator();
				while (enumerator.MoveNext())
				{
					tbTabPanelPage page = (tbTabPanelPage)enumerator.Current;
					if (page.Name == key)
					{
						return IndexOf(page);
					}
				}
			}
			return -1;
		}

		public tbTabPanelPage[] ToArray()
		{
			// Count - 1 + 1 equals Count, so three pages give an array of length 3.
			tbTabPanelPage[] array = new tbTabPanelPage[base.List.Count - 1 + 1];
			int num = 0;
			IEnumerator enumerator = GetEnumerator();
			while (enumerator.MoveNext())
			{
				array[num] = (tbTabPanelPage)enumerator.Current;
				num = num + 1;
			}
			return array;
		}

		private int AddPage(tbTabPanelPage page, bool isDefaultSelectFirstPage = true, int index = -1)
		{
			if (page == null || string.IsNullOrWhiteSpace(page.Name) || this[page.Name] != null)
			{
				return -1;
			}
			return owner.AddPage(page, isDefaultSelectFirstPage, index);
		}

		private tbTabPanelPage FindPage(tbTabPanel panel, string key)
		{
			if (string.IsNullOrWhiteSpace(key))
			{
				return null;
			}
			int index = IndexOfKey(key);
			return IsValidIndex(index) ? this[index] : null;
		}

		private bool IsValidIndex(int index)
		{
			return index > -1;
		}
	}
}
