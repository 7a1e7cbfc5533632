namespace quameVik.CoreModule
{
	/// <summary>
	/// Kind of button: plain, check, radio, label, or sized by its text, icon or background image.
	/// </summary>
	public enum skButtonStyle
	{
		Normal,
		Check,
		Radio,
		Label,
		Light,
		StretchByText,
		StretchByIcon,
		StretchByIconWithoutSplit,
		StretchByBackgroundImage
	}
}
