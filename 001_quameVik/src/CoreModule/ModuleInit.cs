// Plain stand-in for the module initializer that the packaging tool put into the shipped build;
// the sources only call it, and there is nothing left for it to do.
namespace quameVik.CoreModule
{
	internal static class ModuleInit
	{
		/// <summary>
		/// Does nothing; the module needs no set-up.
		/// </summary>
		public static void Init()
		{
		}
	}
}
