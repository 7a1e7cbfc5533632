using System.Diagnostics;

namespace quameVik.CoreModule
{
	/// <summary>
	/// Debug output of the designer-time helpers.
	/// </summary>
	public static class ProjectDataObject
	{
		/// <summary>
		/// Writes the message to the debug listeners.
		/// </summary>
		public static void DebugMessage(string message)
		{
			Debug.WriteLine(message);
		}
	}
}
