using System;

namespace quameVik.CoreModule
{
	/// <summary>
	/// Creates instances of a type given as a type parameter.
	/// </summary>
	public static class MyClass2
	{
		/// <summary>
		/// A new T made with the constructor that fits the arguments (none: the parameterless one).
		/// </summary>
		public static T CreateInstanceT<T>(params object[] args)
		{
			if (args == null || args.Length == 0)
				return Activator.CreateInstance<T>();
			return (T)Activator.CreateInstance(typeof(T), args);
		}
	}
}
