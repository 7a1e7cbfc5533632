/*
 * Models a tree of Android file and folder entries as AndroidFileEntry objects, with two small
 * holders beside it for storage-space figures and user/group/other permissions. An entry is built
 * either from a directory and name pair or from a path string split at its last '/'. Each new
 * entry starts valid, with owner and group "sdcard_rw" and a permission derived from them. Entries
 * are linked with AddChild, which sets Parent. FullPath then walks the Parent chain from the top,
 * starting from the topmost entry's Directory and appending each display-mapped Name, and AddChild
 * and CompareTo both judge sameness by that computed path.
 */
using System;
using System.Collections.Generic;
using System.Text;

namespace quameVik.Android {

    #region INDEX
    /// <summary>
    /// One file or folder entry; most members are plain get/set, while IsDirectory and IsLink are
    /// worked out on every read from the one-letter Infor code.
    /// </summary>
    public class AndroidFileEntry {
        /// <summary>
        /// Type code: the constructors write "d" for folders and "-" otherwise; IsDirectory tests
        /// for "d" and IsLink for "l".
        /// </summary>
        private string _infor;
        public string Directory {
            get {
                return this._directory;
            }
            set {
                this._directory = value;
            }
        }
        private string _directory;
        public string Name {
            get {
                return this._name;
            }
        }
        private string _name;
        /// <summary>
        /// LinkName is only read by FillPathBuilder, where a non-empty value on a link entry ends
        /// the path with '/' unless the value is "/".
        /// </summary>
        public string LinkName {
            get {
                return this._linkName;
            }
            set {
                this._linkName = value;
            }
        }
        private string _linkName;
        /// <summary>
        /// The constructors set Uri to the directory part; FillPathBuilder's trailing-slash rule
        /// compares it with "/".
        /// </summary>
        public string Uri {
            get {
                return this._uri;
            }
            set {
                this._uri = value;
            }
        }
        private string _uri;
        /// <summary>
        /// ChildUri is Uri + Name; only the (string, bool) constructor adds a trailing '/' for
        /// folders.
        /// </summary>
        public string ChildUri {
            get {
                return this._childUri;
            }
            set {
                this._childUri = value;
            }
        }
        private string _childUri;
        public string Infor {
            get {
                return this._infor;
            }
            set {
                this._infor = value;
            }
        }
        public List<AndroidFileEntry> Children {
            get {
                return this._children;
            }
            set {
                this._children = value;
            }
        }
        private List<AndroidFileEntry> _children;
        /// <summary>
        /// Set at construction to DateTime.Now.Ticks, which is local time in 100-nanosecond ticks.
        /// </summary>
        public long FetchTime {
            get {
                return this._fetchTime;
            }
            set {
                this._fetchTime = value;
            }
        }
        private long _fetchTime;
        public bool IsValid {
            get {
                return this._isValid;
            }
            set {
                this._isValid = value;
            }
        }
        private bool _isValid;
        public long Size {
            get {
                return this._size;
            }
            set {
                this._size = value;
            }
        }
        private long _size;
        public int Orientation {
            get {
                return this._orientation;
            }
            set {
                this._orientation = value;
            }
        }
        private int _orientation;
        public DateTime Date {
            get {
                return this._date;
            }
            set {
                this._date = value;
            }
        }
        private DateTime _date;
        public string Owner {
            get {
                return this._owner;
            }
            set {
                this._owner = value;
            }
        }
        private string _owner;
        public string Group {
            get {
                return this._group;
            }
            set {
                this._group = value;
            }
        }
        private string _group;
        public AndroidFileTypes FileType {
            get {
                return this._fileType;
            }
            set {
                this._fileType = value;
            }
        }
        private AndroidFileTypes _fileType;
        public AndroidMediaTypes MediaType {
            get {
                return this._mediaType;
            }
            set {
                this._mediaType = value;
            }
        }
        private AndroidMediaTypes _mediaType;
        /// <summary>
        /// Captured once in each constructor from IsApplicationFileName and never recomputed, so
        /// renaming through Directory does not change it.
        /// </summary>
        public bool IsApplicationPackage {
            get {
                return this._isApplicationPackage;
            }
        }
        private bool _isApplicationPackage;
        public bool IsRoot {
            get {
                return this._isRoot;
            }
        }
        private bool _isRoot;
        public bool IsExecutable {
            get {
                return this._isExecutable;
            }
        }
        private bool _isExecutable;
        /// <summary>
        /// Read from Infor each time; the constructors only write "d" or "-", so this is true only
        /// after a caller sets Infor to "l".
        /// </summary>
        public bool IsLink {
            get {
                if (this.Infor == "l") {
                    return true;
                }
                return false;
            }
        }
        /// <summary>
        /// Holds the value IsLink had when the constructor ran, which the constructors' Infor
        /// values make false.
        /// </summary>
        private bool _isLink;
        /// <summary>
        /// Mirrors IsValid; both read the same field.
        /// </summary>
        public bool IsExists {
            get {
                return this._isValid;
            }
        }
        public AirFilePermission Permissions {
            get {
                return this._permissions;
            }
            set {
                this._permissions = value;
            }
        }
        private AirFilePermission _permissions;
        public bool IsDirectory {
            get {
                return (this.Infor == "d");
            }
        }
        /// <summary>
        /// False for names under 6 characters or with '-' in the last 6; e.g. "abc.apk" checks
        /// "bc.apk", finds no '-', and is true, while "app-1.apk" checks "-1.apk" and is false.
        /// </summary>
        public bool IsApplicationFileName {
            get {
                if (this._name.Length < 6) {
                    return false;
                }
                if (this._name.IndexOf('-', this._name.Length - 6) > -1) {
                    return false;
                }
                return true;
            }
        }
        public string ImagePath {
            get {
                return this._imagePath;
            }
            set {
                this._imagePath = value;
            }
        }
        private string _imagePath;
        public string EntryID {
            get {
                return this._entryId;
            }
            set {
                this._entryId = value;
            }
        }
        private string _entryId;
        public string PhotoLibID {
            get {
                return this._photoLibId;
            }
            set {
                this._photoLibId = value;
            }
        }
        private string _photoLibId;
        public string ThumbName {
            get {
                return this._thumbName;
            }
            set {
                this._thumbName = value;
            }
        }
        private string _thumbName;
        /// <summary>The path on the phone, Directory + Name, without the display mapping of FullPath.</summary>
        public string Path {
            get {
                // Directory from the path split keeps its trailing '/', so "/sdcard/a.txt" gives
                // "/sdcard/" + "a.txt" back unchanged.
                return this.Directory + this.Name;
            }
        }
        /// <summary>
        /// Both path properties build with resolveLinks true; FullEscapePath differs only in
        /// passing escapePath true.
        /// </summary>
        public virtual string FullPath {
            get {
                StringBuilder pathBuilder = new StringBuilder();
                this.FillPathBuilder(pathBuilder, false);
                return pathBuilder.ToString();
            }
        }
        public string FullEscapePath {
            get {
                StringBuilder pathBuilder = new StringBuilder();
                this.FillPathBuilder(pathBuilder, true);
                return pathBuilder.ToString();
            }
        }
        /// <summary>
        /// A root entry may only be read; an entry owned by a read-write owner or group
        /// (e.g. "sdcard_rw") may be written too.
        /// </summary>
        private static AirFilePermission ToPermission(bool isRoot, bool isDir, string owner, string group) {
            // The root check comes first, so a root entry is read-only whatever its owner or
            // group.
            if (isRoot) {
                return AirFilePermission.ReadOnly;
            }
            // Null owner or group count as "", so owner "root" with group "system" gives ReadOnly,
            // while either one being "sdcard_rw" gives ReadWrite.
            return (owner ?? "").EndsWith("_rw") || (group ?? "").EndsWith("_rw") ? AirFilePermission.ReadWrite : AirFilePermission.ReadOnly;
        }
        /// <summary>
        /// Leaves every field at its default, so subclasses must fill Name and Directory before the
        /// path properties are used.
        /// </summary>
        protected AndroidFileEntry() {
        }
        public AndroidFileEntry Parent {
            get {
                return this._parent;
            }
            set {
                this._parent = value;
            }
        }
        private AndroidFileEntry _parent;
        /// <summary>
        /// Free slot for caller data; this class never reads or writes it.
        /// </summary>
        public object Tag;
        /// <summary>
        /// dir is stored as-is as Directory and Uri, not split, and Path and ChildUri join it to
        /// name with no separator, so dir is expected to end in '/'.
        /// </summary>
        internal AndroidFileEntry(string dir, string name, AndroidFileTypes type, bool isroot) {
            this._name = name;
            this._directory = dir;
            // IsApplicationFileName reads _name, so _name must already be set here.
            this._isApplicationPackage = IsApplicationFileName;
            this._isRoot = isroot;
            this.IsValid = true;
            this.Date = default(DateTime);
            this._size = 0L;
            this.Orientation = 0;
            this.FetchTime = DateTime.Now.Ticks;
            this._uri = dir;
            this.ChildUri = this.Uri + this.Name;
            this.Infor = type == AndroidFileTypes.FOLD ? "d" : "-";
            this.FileType = type;
            this.Owner = "sdcard_rw";
            this.Group = "sdcard_rw";
            this.Parent = null;
            this._isLink = IsLink;
            // Computed last because it reads Owner and Group; with "sdcard_rw" a non-root entry
            // gets ReadWrite and a root entry ReadOnly.
            this._permissions = ToPermission(isroot, IsDirectory, this.Owner, this.Group);
        }
        /// <summary>
        /// Always makes a file of type Unknown with Infor "-", so IsDirectory is false even for a
        /// path ending in '/'.
        /// </summary>
        public AndroidFileEntry(string path) {
            this._directory = GetDirectoryPart(path);
            this._name = GetNamePart(path);
            this._isApplicationPackage = IsApplicationFileName;
            this.MediaType = AndroidMediaTypes.iPhone;
            this.IsValid = true;
            this.Date = default(DateTime);
            this._size = 0L;
            this.Orientation = 0;
            this.FetchTime = DateTime.Now.Ticks;
            this._uri = this.Directory;
            this._childUri = this.Uri + this.Name;
            this.Infor = "-";
            this._fileType = AndroidFileTypes.Unknown;
            this.Owner = "sdcard_rw";
            this._group = "sdcard_rw";
            this._parent = null;
            this._isLink = IsLink;
            this._permissions = ToPermission(false, IsDirectory, this.Owner, this.Group);
        }
        /// <summary>
        /// With isDir false, the path "/" is still treated as a folder: Directory "/", Name "",
        /// type FOLD.
        /// </summary>
        public AndroidFileEntry(string path, bool isDir) {
            if (isDir) {
                this._directory = GetDirectoryPart(path);
                this._name = GetNamePart(path);
                this._fileType = AndroidFileTypes.FOLD;
            }
            else {
                if (path == "/") {
                    this._directory = path;
                    this._name = "";
                    this._fileType = AndroidFileTypes.FOLD;
                }
                else {
                    this._directory = GetDirectoryPart(path);
                    this._name = GetNamePart(path);
                    this._fileType = AndroidFileTypes.FILE;
                }
            }
            this._isApplicationPackage = IsApplicationFileName;
            this.MediaType = AndroidMediaTypes.iPhone;
            this.IsValid = true;
            this.Date = default(DateTime);
            this._size = 0L;
            this.Orientation = 0;
            this.FetchTime = DateTime.Now.Ticks;
            this._uri = this.Directory;
            // Infor has to be set before the IsDirectory test just below, which reads it.
            this.Infor = FileType == AndroidFileTypes.FOLD ? "d" : "-";
            if (IsDirectory) { //是文件夹才加/
                this._childUri = this.Uri + this.Name + "/";
            }
            else {
                this._childUri = this.Uri + this.Name;
            }
            this.Owner = "sdcard_rw";
            this.Group = "sdcard_rw";
            this._parent = null;
            this._isLink = IsLink;
            this._permissions = ToPermission(false, IsDirectory, this.Owner, this.Group);
        }
        /// <summary>
        /// Trailing slashes are dropped first, so "/sdcard/DCIM/" gives "/sdcard/"; a one-character
        /// path such as "/" is left whole and gives "/"; a path with no '/' gives "".
        /// </summary>
        private static string GetDirectoryPart(string path) {
            string trimmed = path.Length > 1 ? path.TrimEnd('/') : path;
            int index = trimmed.LastIndexOf('/');
            return index < 0 ? "" : trimmed.Substring(0, index + 1);
        }
        /// <summary>
        /// Counterpart of GetDirectoryPart: "/sdcard/DCIM/" gives "DCIM", "/" gives "", and "abc"
        /// gives "abc".
        /// </summary>
        private static string GetNamePart(string path) {
            string trimmed = path.Length > 1 ? path.TrimEnd('/') : path;
            int index = trimmed.LastIndexOf('/');
            return index < 0 ? trimmed : trimmed.Substring(index + 1);
        }
        /// <summary>
        /// Parent is set before the duplicate check because the check compares FullPath, which
        /// walks the Parent chain; Parent stays set even when the child is not added.
        /// </summary>
        public void AddChild(AndroidFileEntry child) {
            child.Parent = this;
            if (this._children == null) {
                this._children = new List<AndroidFileEntry>();
            }
            bool exists = false;
            // The loop does not stop at the first match; any child with an equal FullPath keeps
            // the new one out of the list.
            foreach (AndroidFileEntry afe in this._children) {
                if (child.CompareTo(afe)) {
                    exists = true;
                }
            }
            if (!exists) {
                this._children.Add(child);
            }
        }
        /// <summary>
        /// Returns the first child whose Name matches by ordinal string equality, or null when
        /// there are no children or no match.
        /// </summary>
        public AndroidFileEntry FindChild(string name) {
            if (this.Children == null) {
                return null;
            }
            foreach (AndroidFileEntry child in this.Children) {
                if (child.Name == name) {
                    return child;
                }
            }
            return null;
        }
        /// <summary>
        /// Tests equality, not order: true when both FullPath strings are equal, each computed
        /// through its own Parent chain.
        /// </summary>
        public bool CompareTo(AndroidFileEntry afe) {
            return string.Equals(this.FullPath, afe.FullPath);
        }
        public bool CompareTo(string valueStr) {
            return string.Equals(this.FullPath, valueStr);
        }
        /// <summary>
        /// Replacements run in order, so the more specific "/sdcard/..." prefixes are rewritten
        /// before the plain "/sdcard/" is removed.
        /// </summary>
        private string MapDisplayName(string a) {
            return a.Replace("/sdcard/Download", "/5/下载")
                .Replace("/sdcard/时间与相册/", "/5/")
                .Replace("/sdcard/播放列表", "/5/Playlists")
                .Replace("/sdcard/", "");
        }
        /// <summary>
        /// Adds one mapped Name per level, topmost ancestor first; unlike FillPathBuilder it leaves
        /// out the topmost Directory.
        /// </summary>
        protected void FillPathSegments(List<string> listSegments) {
            if (this.Parent != null) {
                this.Parent.FillPathSegments(listSegments);
            }

            listSegments.Add(MapDisplayName(this.Name));
        }
        /// <summary>
        /// Recurses up to the topmost ancestor, which contributes its raw Directory, then each
        /// level appends its mapped Name on the way back down.
        /// </summary>
        protected void FillPathBuilder(StringBuilder pathBuilder, bool escapePath, bool resolveLinks) {
            if (this.Parent != null) {
                this.Parent.FillPathBuilder(pathBuilder, escapePath, resolveLinks);
                // The parent may have ended without '/' (e.g. a folder directly under "/"), so a
                // separator is added here when the builder does not already end in one.
                if (pathBuilder.Length > 0 && pathBuilder[pathBuilder.Length - 1] != '/') {
                    pathBuilder.Append("/");
                }
            }
            else {
                // Only the topmost entry's Directory goes in, and it is not passed through
                // MapDisplayName.
                pathBuilder.Append(this.Directory);
            }

            if (escapePath) {
                pathBuilder.Append(MapDisplayName(this.Name));
            }
            else {
                pathBuilder.Append(MapDisplayName(this.Name));
            }
            // For a link with a target, '/' follows unless the target is "/"; e.g. Directory
            // "/sdcard/" and folder "DCIM" give "/sdcard/DCIM/" through the else branch.
            if (resolveLinks && IsLink && !string.IsNullOrEmpty(LinkName)) {
                if (LinkName != "/") {
                    pathBuilder.Append("/");
                }
            }
            else {
                // Otherwise a '/' follows directories that are not application-package names and
                // whose Uri is not "/". An entry sitting directly under "/" therefore gets no
                // separator after it; a child of it adds the separator above.
                if (IsDirectory && !IsApplicationPackage && Uri != "/") {
                    pathBuilder.Append("/");
                }
            }
        }
        protected void FillPathBuilder(StringBuilder pathBuilder, bool escapePath) {
            FillPathBuilder(pathBuilder, escapePath, true);
        }

        /// <summary>
        /// Sorts nulls first, then folders before files, then by Name.
        /// </summary>
        public class FileEntryComparer : Comparer<AndroidFileEntry> {
            public override int Compare(AndroidFileEntry x, AndroidFileEntry y) {
                if (x == null && y == null)
                    return 0;

                if (x == null)
                    return -1;

                if (y == null)
                    return 1;

                if (!x.IsDirectory && y.IsDirectory)
                    return 1;

                if (x.IsDirectory && !y.IsDirectory)
                    return -1;

                // string.CompareTo compares by the current culture, not ordinally.
                return (x).Name.CompareTo((y).Name);
            }
        }
    }
    #endregion

    #region AndroidSpaceInfo
    /// <summary>
    /// Plain holder for one directory's space figures; nothing here sets or checks their units, or
    /// whether Used + Available adds up to Total.
    /// </summary>
    public class AndroidSpaceInfo {
        private string _dirName;
        public string DirName {
            get {
                return this._dirName;
            }
            set {
                this._dirName = value;
            }
        }

        private int _total;
        public int Total {
            get {
                return this._total;
            }
            set {
                this._total = value;
            }
        }

        private int _used;
        public int Used {
            get {
                return this._used;
            }
            set {
                this._used = value;
            }
        }

        private int _available;
        public int Available {
            get {
                return this._available;
            }
            set {
                this._available = value;
            }
        }
    }
    #endregion

    #region AndroidFilePermissions
    /// <summary>
    /// Holds separate user, group and other permission values with get/set access.
    /// </summary>
    public class AndroidFilePermissions {
        private AndroidFilePermission _user;
        private AndroidFilePermission _group;
        private AndroidFilePermission _other;

        public AndroidFilePermissions() {
        }

        public AndroidFilePermissions(string permissions) {
        }

        public AndroidFilePermissions(AndroidFilePermission user,
            AndroidFilePermission group,
            AndroidFilePermission other) {
            this._user = user;
            this._group = group;
            this._other = other;
        }

        //Specifies the user permissions for a file
        public AndroidFilePermission User {
            get {
                return this._user;
            }
            set {
                this._user = value;
            }
        }

        //Specifies the group permissions for a file
        public AndroidFilePermission Group {
            get {
                return this._group;
            }
            set {
                this._group = value;
            }
        }

        //Specifies the other permissions for a file
        public AndroidFilePermission Other {
            get {
                return this._other;
            }
            set {
                this._other = value;
            }
        }

        public override string ToString() {
            return "";
        }

        /// <summary>
        /// Concatenates the hash codes of User, Group and Other as decimal strings in that order
        /// with no separator; each part is one digit only if its hash code is a single digit.
        /// </summary>
        public string ToChmod() {
            string result = "", c;

            c = Convert.ToString(User.GetHashCode());
            result = result + c;

            c = Convert.ToString(Group.GetHashCode());
            result = result + c;

            c = Convert.ToString(Other.GetHashCode());
            result = result + c;

            return result;
        }
    }
    #endregion
}
