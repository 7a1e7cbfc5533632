/*
 * Holds a single FunctionMapping that outside code can only reach through GetInstanse, because the
 * constructor is private. As written, GetInstanse and FunctionUsed both return null, and
 * AddFunctionMapping leaves the object unchanged.
 */
using System.Text;

namespace quameVik.CoreFoundation
{
	public class FunctionMapping
	{
		private static FunctionMapping _instance;
		private static readonly object _synRoot = new object();
		private static readonly object _sySRoot = new object();
		private StringBuilder _functionsUsed; //需要统计的功能点

		/// <summary>
		/// 功能点名称
		/// </summary>
		public string FunctionUsed
		{
			get
            {
                return null;
            }
		}

		public static FunctionMapping GetInstanse()
		{
            return null;
		}

		/// <summary>
		/// Private, so code outside the class cannot create an instance.
		/// </summary>
		private FunctionMapping()
		{
			
		}

		/// <summary>
		/// 添加需要统计的功能点
		/// </summary>
		public void AddFunctionMapping(FunctionKey key)
		{
			
		}
	}
}
