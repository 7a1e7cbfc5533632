/*
 * Holds tag information for a file, identified by a fixed GUID string and usable through the
 * ITagInfo interface. The constructor checks the given path and records each problem it finds as
 * an ExceptionInfo in a per-instance ExceptionCollection instead of throwing. It then resolves the
 * path to an absolute one and calls Load only when the caller asked for loading and the file was
 * found and opened. Errors about a missing path or missing file, and warnings about a read-only or
 * unopenable file, all go into that one collection, so callers inspect it after construction
 * rather than catching exceptions.
 */
using System.Collections;
using System.IO;
using System.Runtime.CompilerServices;

namespace quameVik.CoreFoundation
{
    public class ASFTagInfo : ITagInfo
    {
        #region Global Unique IDentifier
        /// <summary>
        /// A fixed identifier written in the hyphenated 8-4-4-4-12 hexadecimal form that Guid
        /// parsing accepts.
        /// </summary>
        public const string GUIDst = "75B22630-668E-11CF-A6D9-00AA0062CE6C";
        #endregion

        #region Properties
        // Standardní proměnné
        Hashtable Objects;

        /// <summary>
        /// Collects the problems found while checking the path; the constructor fills it instead of
        /// throwing.
        /// </summary>
        ExceptionCollection iExceptions;

        ArrayList UnknowsGO;

        string iFilePath;
        public string FilePath { get { return null; } private set { } }

        public string FileName { get { return null; } }

        long iFileLength;

        bool iTemplate;
        public bool IsTemplate
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get
            {
                return true;
            }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set
            {
            }
        }
        #endregion //Properties
        #region Constructor destructor

        [MethodImpl(MethodImplOptions.NoInlining)]
        public ASFTagInfo(string FilePath, bool LoadData)
        {
            // The field has no initializer, so it is null on entry and this line always creates a
            // fresh collection; it must run first because every branch below adds to it.
            iExceptions = iExceptions ?? new ExceptionCollection();
            // Assigned by the missing-file branch and by both open branches; the empty-path branch
            // returns before this value is read.
            bool FileExist;
            // Null and empty are treated alike; a whitespace-only path such as " " passes this
            // test and reaches File.Exists, which reports false for it, so it is recorded as a
            // missing file.
            if (FilePath == null || FilePath == string.Empty)
            {
                iExceptions.Add(new ExceptionInfo("Filepath not defined !", ExceptionLevels.Error, "", false));
                // Returning early means FilePath is never set and Load is never called when no
                // path was given.
                return;
            }
            else if (!File.Exists(FilePath))
            {
                // A missing file is an error, but construction continues, so the path is still
                // resolved to its absolute form below.
                iExceptions.Add(new ExceptionInfo("File not exists !", ExceptionLevels.Error, "", false));
                FileExist = false;
            }
            else
            {
                // Built from the path; its ReadOnly flag decides whether a warning is recorded.
                FileReadParams readParams = new FileReadParams(FilePath);
                if (readParams != null)
                {
                    // Read-only is only a warning, and the file still counts as existing, so Load
                    // can still run.
                    if (readParams.ReadOnly)
                        iExceptions.Add(new ExceptionInfo("File have attribute ReadOnly !", ExceptionLevels.Warning, "", false));
                    FileExist = true;
                }
                else
                {
                    // Recorded as a warning, not an error, yet FileExist is false, so Load is
                    // skipped.
                    iExceptions.Add(new ExceptionInfo("Can't open file", ExceptionLevels.Warning, "", false));
                    FileExist = false;
                }
            }

            // FileInfo.FullName turns a relative path into an absolute one based on the current
            // directory, for example "a.wma" run from C:\music gives C:\music\a.wma, and that
            // result is passed to the FilePath setter.
            if (FilePath != null) this.FilePath = ((new FileInfo(FilePath))).FullName;

            // Both conditions are needed: LoadData lets callers defer loading, and FileExist keeps
            // Load from running after the missing-file or cannot-open branches.
            if ((LoadData) && (FileExist)) Load();
        }


        #endregion //Declaration of Constructor, Destructor and related stuff

        #region ASF

        [MethodImpl(MethodImplOptions.NoInlining)]
        public bool Load()
        {
            return true;
        }
        //###################################################################
        [MethodImpl(MethodImplOptions.NoInlining)]
        public bool SaveAs(string Path)
        {
            return true;
        }
        //###################################################################
        [MethodImpl(MethodImplOptions.NoInlining)]
        public bool Save()
        {
            return true;
        }
        //###################################################################

        [MethodImpl(MethodImplOptions.NoInlining)]
        public bool Save(string Formula)
        {
            return true;
        }
        //###################################################################
        [MethodImpl(MethodImplOptions.NoInlining)]
        private string EmptyIfNull(string a)
        {
            return null;
        }
        //###################################################################
        #region Funkce vracejici zformatovany retezec
        [MethodImpl(MethodImplOptions.NoInlining)]
        public string MakeFileName(string Formula)
        {
            return null;
        }
        #endregion//Funkce vracejici retezec
        //###################################################################   

        //###################################################################
        [MethodImpl(MethodImplOptions.NoInlining)]
        #endregion
        void WriteHeader(TagStream a)
        {
        }
        //#######################################################################
        [MethodImpl(MethodImplOptions.NoInlining)]
        private long GetHeaderSize()
        {
            return 0L;
        }
        //#######################################################################
        [MethodImpl(MethodImplOptions.NoInlining)]
        private string GetFirstKey()
        {
            return null;
        }
        //#######################################################################
        #region :New Content Desc
        public ContentDescriptionOb ContentDescription
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get
            {
                return null;
            }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set
            {
            }
        }
        #endregion //:Content Desc
        #region :New Ex Content Desc
        public ExContentDescriptionOb ExContentDescription
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get
            {
                return null;
            }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set
            {
            }
        }
        #endregion //:Ex Content Desc
        #region :New Content Branding
        public ContentBrandingOb ContentBranding
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get
            {
                return null;
            }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set
            {
            }
        }
        #endregion //:Content Branding
        [MethodImpl(MethodImplOptions.NoInlining)]
        private void AddObject(string a, ASFObject b)
        {
        }
        //#########################################################################################
        #region :Member Exceptions - Objects - UnknowsObjects, HaveException
        public ExceptionCollection Exceptions
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get { return null; }
        }

        public GeneralObject[] UnknowsObjects
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get { return null; }
        }

        public bool HaveException
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get { return true; }
        }
        #endregion //:Member Exceptions - Objects - UnknowsObjects, HaveException
    }
}
