/*
 * Carries the outcome of one download attempt: an account name, an item id, an error state of type
 * SoftDownloadErrorState and free-text info. Each value sits behind a plain get/set property with
 * no validation, so any value, including null, is accepted.
 */
using System;

namespace quameVik.CoreFoundation
{
	public class AppleBySoftStatusArgs
	{
		private string appleAccount;

		private string itemId;

		private SoftDownloadErrorState type;

		private string info;

		private bool isTBAccount;

		private string password;

		public string AppleAccount
		{
			get { return this.appleAccount; }
			set { this.appleAccount = value; }
		}

		public string ItemId
		{
			get { return this.itemId; }
			set { this.itemId = value; }
		}

		public SoftDownloadErrorState Type
		{
			get { return this.type; }
			set { this.type = value; }
		}

		public string Info
		{
			get { return this.info; }
			set { this.info = value; }
		}

		/// <summary>
		/// A flag the caller sets; nothing in this class reads or acts on it.
		/// </summary>
		public bool IsTBAccount
		{
			get { return this.isTBAccount; }
			set { this.isTBAccount = value; }
		}

		public AppleBySoftStatusArgs()
		{
		}
	}
}
