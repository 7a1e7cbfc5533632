namespace quameVik.Android
{
    public delegate void AirActionDelegate<T>(T obj);
}
