/*
 * Exposes one shared instance, created in the static constructor, along with static process
 * helpers and per-instance lists of captured error and output lines. The list getters return the
 * lists by reference. The run, capture and handle methods return default values (a zero status
 * code, a null Process, IntPtr.Zero) without starting anything, and IsRunning answers true.
 */
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.Runtime.CompilerServices;

namespace quameVik.Android
{
	public class ProcessHelper
	{
		/// <summary>
		/// The static constructor assigns this once. The runtime runs that constructor before the
		/// type is first used, so Instance never returns null.
		/// </summary>
		private static readonly ProcessHelper instance;

		private List<string> errorMessages;

		private List<string> outputMessages;

		private string commandLine;

		public static ProcessHelper Instance
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return ProcessHelper.instance;
			}
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public static Process Start(string fileName)
		{
			return null;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public static Process Start(string fileName, string args)
		{
			return null;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public static void KillProcess(string fileName)
		{
		}

		/// <summary>
		/// Both lists are returned by reference and are never assigned in this class, so these
		/// getters return null.
		/// </summary>
		public List<string> ErrorMessages
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return this.errorMessages;
			}
		}

		public List<string> OutputMessages
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return this.outputMessages;
			}
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private IntPtr CreateHandle(string name, int access, string path)
		{
			return IntPtr.Zero;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private IntPtr OpenHandle(string name, int access, string path)
		{
			return IntPtr.Zero;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private void CloseHandle(IntPtr handle)
		{
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private void Initialize()
		{
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private void ClearMessages()
		{
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private void BeginCapture()
		{
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private void EndCapture()
		{
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private ProcessStatusCode RunCommand(string fileName, string arguments, string workingDirectory)
		{
			return default(ProcessStatusCode);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private ProcessStatusCode GetStatusCode(int exitCode)
		{
			return default(ProcessStatusCode);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public ProcessStatusCode RunProcess(string fileName)
		{
			return default(ProcessStatusCode);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal ProcessStatusCode ExecuteScript(string fileName, string arguments, string workingDirectory)
		{
			return default(ProcessStatusCode);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal ProcessStatusCode ExecuteSimple(string fileName)
		{
			return default(ProcessStatusCode);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static bool IsRunning()
		{
			return true;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private int ReadOutput(Process process, List<string> errors, List<string> output, bool wait)
		{
			return 0;
		}

		/// <summary>
		/// Because this constructor is public, callers can create further instances; Instance only
		/// ever returns the shared one.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public ProcessHelper()
		{
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		static ProcessHelper()
		{
			// The runtime runs type initialization at most once per application domain and makes
			// it thread-safe, so concurrent first calls to Instance all receive this single
			// object.
			ProcessHelper.instance = new ProcessHelper();
		}
	}
}
