/*
 * Holds the metadata of one media file, with tag text such as title and artist, timing in seconds,
 * frame rate, audio rates and picture size. Almost every member reads or writes one field, and
 * each field keeps its default of 0, false or null until set. DurationMilliseconds and FrameCount
 * are computed from Duration (and, for FrameCount, the frame rate) on every read, so they follow
 * any later change to those values. Nothing here ties StartTime and EndTime to Duration, or
 * Sampling to AudioSample, so each of these can be set without changing the others.
 */
using System;
using System.Runtime.CompilerServices;
namespace quameVik.CoreFoundation
{
	public class VideoInfo
	{
		private string title;
		private string artist;
		private string album;
		private string albumArtist;
		private string genre;
		private string composer;
		private string comment;
		private string copyright;
		private string author;
		private bool hasLyrics;
		private string soundTrack;
		private int sampling;
		/// <summary>
		/// Seconds; DurationMilliseconds and FrameCount both read this value.
		/// </summary>
		private double duration;
		private double startTime;
		private double fps;
		private int audioSample;
		private double endTime;
		private int bitRate;
		private int progress;
		private int year;
		private int width;
		private int height;

		public string Title
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return this.title;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				this.title = value;
			}
		}

		public string Artist
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return this.artist;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				this.artist = value;
			}
		}

		public string Album
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return this.album;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				this.album = value;
			}
		}

		public string AlbumArtist
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return this.albumArtist;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				this.albumArtist = value;
			}
		}

		public string Genre
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return this.genre;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				this.genre = value;
			}
		}

		public string Composer
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return this.composer;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				this.composer = value;
			}
		}

		public bool HasLyrics
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return this.hasLyrics;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				this.hasLyrics = value;
			}
		}

		public string Author
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return this.author;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				this.author = value;
			}
		}

		public string Copyright
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return this.copyright;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				this.copyright = value;
			}
		}

		public string Comment
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return this.comment;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				this.comment = value;
			}
		}

		public string SoundTrack
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return this.soundTrack;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				this.soundTrack = value;
			}
		}

		/// <summary>
		/// Sampling and AudioSample are stored in separate fields, so setting one leaves the other
		/// as it was.
		/// </summary>
		public int Sampling
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return this.sampling;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				this.sampling = value;
			}
		}

		public int BitRate
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return this.bitRate;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				this.bitRate = value;
			}
		}

		public double Duration
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return this.duration;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				this.duration = value;
			}
		}

		public int DurationMilliseconds
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				// Rounds the duration to whole milliseconds: 12.3456 s gives 12345.6 and so 12346.
				// Math.Round sends halves to the even neighbour. Durations longer than about 24.8
				// days don't fit in an int.
				return (int)Math.Round(this.duration * 1000.0);
			}
		}

		public int Year
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return this.year;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				this.year = value;
			}
		}

		public int Width
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return this.width;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				this.width = value;
			}
		}

		public int Height
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return this.height;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				this.height = value;
			}
		}

		public double StartTime
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return this.startTime;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				this.startTime = value;
			}
		}

		public double EndTime
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return this.endTime;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				this.endTime = value;
			}
		}

		/// <summary>
		/// Frames per second of the video stream.
		/// </summary>
		public double FPS
		{
			get
			{
				return this.fps;
			}
			set
			{
				this.fps = value;
			}
		}

		/// <summary>
		/// Sampling rate in Hz of the audio stream.
		/// </summary>
		public int AudioSample
		{
			get
			{
				return this.audioSample;
			}
			set
			{
				this.audioSample = value;
			}
		}

		/// <summary>
		/// Number of video frames: Duration (seconds) times FPS.
		/// </summary>
		public int FrameCount
		{
			get
			{
				// The product is cut to a whole number, not rounded: 10.5 s at 29.97 fps gives
				// 314.685 and so 314 frames. While FPS is still 0 the result is 0.
				return (int)(this.Duration * this.fps);
			}
		}

		public int Progress
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return this.progress;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				this.progress = value;
			}
		}
	}
}
