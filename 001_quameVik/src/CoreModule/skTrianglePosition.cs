namespace quameVik.CoreModule
{
	/// <summary>
	/// Side of a border that carries the pointer triangle.
	/// </summary>
	public enum skTrianglePosition
	{
		None,
		Top,
		Bottom
	}
}
