/*
 * Carries the outcome of a start request as four boolean flags and an integer control value. Each
 * is a plain read-write property backed by its own field, and the constructor takes a JSON string.
 */
using System.Web;


using quameVik.Authenticator;
namespace quameVik.Android {
	public class StartAirImeResult {
		private bool result;
		private bool succeed;
		private bool toNoRoot;
		private bool setting;
		private int control;

		public bool Result {
			get { return result; }
			set { result = value; }
		}
		public bool Succeed {
			get { return succeed; }
			set { succeed = value; }
		}
		public bool ToNoRoot {
			get { return toNoRoot; }
			set { toNoRoot = value; }
		}
		public bool Setting {
			get { return setting; }
			set { setting = value; }
		}
		public int Control {
			get { return control; }
			set { control = value; }
		}

		public StartAirImeResult(string strJson) : base() { }
	}
}
