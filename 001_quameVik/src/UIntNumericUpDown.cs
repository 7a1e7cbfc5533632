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
			return (uint)base.Value;
		}
		set
		{
			base.Value = value;
		}
	}

	/// <summary>
	/// The range is that of uint: 0 to 4294967295.
	/// </summary>
	public UIntNumericUpDown()
	{
		base.Minimum = 0;
		base.Maximum = uint.MaxValue;
	}
}
