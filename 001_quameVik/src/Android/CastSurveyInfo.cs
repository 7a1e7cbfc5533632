using System.Collections.Generic;
using System.Runtime.CompilerServices;
using quameVik.Android;

namespace quameVik.Android
{
    /// <summary>
    /// Display settings for a cast survey: size, round count, embedding flag and named URLs.
    /// </summary>
    public class CastSurveyInfo
    {
        [MethodImpl(MethodImplOptions.NoInlining)]
        public CastSurveyInfo()
        {
        }

        public int Width { [MethodImpl(MethodImplOptions.NoInlining)] get; [MethodImpl(MethodImplOptions.NoInlining)] set; }

        public int Height { [MethodImpl(MethodImplOptions.NoInlining)] get; [MethodImpl(MethodImplOptions.NoInlining)] set; }

        public int Rounds { [MethodImpl(MethodImplOptions.NoInlining)] get; [MethodImpl(MethodImplOptions.NoInlining)] set; }

        public bool Embed { [MethodImpl(MethodImplOptions.NoInlining)] get; [MethodImpl(MethodImplOptions.NoInlining)] set; }

        /// <summary>
        /// Urls is never assigned in the constructor, so it stays null until a caller sets it.
        /// </summary>
        public Dictionary<string, string> Urls { [MethodImpl(MethodImplOptions.NoInlining)] get; [MethodImpl(MethodImplOptions.NoInlining)] set; }
    }
}
