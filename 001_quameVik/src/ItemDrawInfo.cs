/*
 * Mutable record holding what is needed to draw one item: image, text, their bounds, font, color,
 * offsets and line metrics.
 */
using System.Drawing;
using quameVik.CoreModule;

internal class ItemDrawInfo
{
	public skItemInfo Item;

	public Image Image;

	public Rectangle ImageBounds;

	public Rectangle TextBounds;

	public string Text;

	public Font Font;

	public Color TextColor;

	public int Index;

	public int OffsetX;

	public int OffsetY;

	public int LineCount;

	public Size ImageSize;

	public int LineHeight;

	public ItemDrawInfo()
	{
	}
}
