/*
 * Carries one progress report for a conversion job: how far it has got, the total that value
 * counts towards, a status line, the file concerned and its media type. Each constructor fills a
 * different subset of these, and any field a constructor doesn't set stays at its default of 0 or
 * null.
 */
using System;
using System.Runtime.CompilerServices;
namespace quameVik.CoreFoundation
{
	public class ConvertProgressArgs : EventArgs
	{
		private int progressValue;
		private string filePath;
		private long timeRemaining;
		private ConvertMediaType mediaType;
		private double total;
		private string status;

		public int ProgressValue
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return this.progressValue;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				this.progressValue = value;
			}
		}

		public string FilePath
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return this.filePath;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				this.filePath = value;
			}
		}

		public long TimeRemaining
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return this.timeRemaining;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				this.timeRemaining = value;
			}
		}

		public ConvertMediaType MediaType
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return this.mediaType;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				this.mediaType = value;
			}
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public ConvertProgressArgs()
		{
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public ConvertProgressArgs(int progressValue)
		{
			this.progressValue = progressValue;
		}

		/// <summary>
		/// A step of a job: how far it is (e.g. the frame reached) out of its total.
		/// </summary>
		public ConvertProgressArgs(int progressValue, double total)
		{
			this.progressValue = progressValue;
			this.total = total;
		}
		/// <summary>
		/// A step of a job with the converter's status line.
		/// </summary>
		public ConvertProgressArgs(int progressValue, double total, string status) : this(progressValue, total)
		{
			this.status = status;
		}
		/// <summary>
		/// The total that ProgressValue counts towards (frames or duration).
		/// </summary>
		public double Total
		{
			get
			{
				return this.total;
			}
		}
		public string Status
		{
			get
			{
				return this.status;
			}
		}
		/// <summary>
		/// The report sent when a job ends: FFmpeg_CommandEnd builds one with this constructor and
		/// then sets ProgressValue to 100.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public ConvertProgressArgs(string filePath, ConvertMediaType mediaType)
		{
			this.filePath = filePath;
			this.mediaType = mediaType;
		}
	}
}
