namespace quameVik.Android
{
    /// <summary>Read, write and execute rights of one class of users; the hash code is the chmod digit.</summary>
    public class AndroidFilePermission
    {
        public bool CanRead { get; set; }
        public bool CanWrite { get; set; }
        public bool CanExecute { get; set; }

        public override int GetHashCode()
        {
            return (CanRead ? 4 : 0) + (CanWrite ? 2 : 0) + (CanExecute ? 1 : 0);
        }

        public override bool Equals(object obj)
        {
            return obj is AndroidFilePermission && obj.GetHashCode() == GetHashCode();
        }
    }
}
