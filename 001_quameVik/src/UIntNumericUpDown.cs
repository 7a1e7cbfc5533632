using System.ComponentModel;
using System.Windows.Forms;

/// <summary>
/// Kept out of the toolbox. Value hides the inherited decimal Value with a uint one.
/// </summary>
[ToolboxItem(false)]
internal class UIntNumericUpDown : NumericUpDown
{
	public uint Value
	{
		get
		{
			return default(uint);
		}
		set
		{
		}
	}

	public UIntNumericUpDown()
	{
	}
}
