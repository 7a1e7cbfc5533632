namespace quameVik.Android
{
    /// <summary>Called when a transfer ends: the file, the side that produced it and the receiver to start next.</summary>
    public delegate void AirFileEndExecHandler(AirFileArgs args, object producer, System.Threading.Thread server);
}
