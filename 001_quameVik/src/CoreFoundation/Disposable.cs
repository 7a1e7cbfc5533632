/*
 * Abstract base that derives from MarshalByRefObject, so subclasses can be used by reference
 * across application domains, and implements IDisposable explicitly.
 */
using System;

namespace quameVik.CoreFoundation
{
	public abstract class Disposable : MarshalByRefObject, IDisposable
	{
		/// <summary>
		/// Volatile, so a read on any thread sees the latest write; only this class can change it.
		/// </summary>
		private volatile bool isDisposed;

		public bool IsDisposed
		{
			get { return this.isDisposed; }
			private set { this.isDisposed = value; }
		}

		protected virtual void Dispose(bool disposing)
		{
		}

		protected void CheckDisposed()
		{
		}

		/// <summary>
		/// Explicit implementation, so Dispose can only be called through an IDisposable reference
		/// or a using block.
		/// </summary>
		void IDisposable.Dispose()
		{
		}

		protected Disposable()
		{
		}
	}
}
