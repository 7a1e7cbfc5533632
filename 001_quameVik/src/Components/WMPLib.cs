/*
 * Defines typed wrapper classes for playback controls, errors, error items, media items and a
 * media collection, each built from a raw object passed to its constructor. WMPMedia is the only
 * class that keeps that object, and it is created only through FromObject. Every other getter and
 * method returns a fixed value whatever its arguments: null, 0, false, true or an empty string.
 * Setters and void methods do nothing, so no state passes between the classes. Every member is
 * marked NoInlining, so the JIT keeps each one as a separate call and does not fold its constant
 * into the caller.
 */
using System;
using System.Collections.Generic;
using System.Runtime.CompilerServices;
namespace quameVik.Components {
    /// <summary>
    /// The constructor is internal, so only code in this assembly can create a WMPControls.
    /// </summary>
    public class WMPControls {
        private object controls;
        /// <summary>
        /// The getter returns null rather than a WMPMedia, so callers must null-check it before
        /// reading media properties. Assigning a value has no effect.
        /// </summary>
        public WMPMedia currentItem {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get {
                return null;
            }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set {
            }
        }
        public int currentMarker {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get {
                return 0;
            }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set {
            }
        }
        /// <summary>
        /// The getter reads 0 even right after a value is assigned, because the setter discards
        /// what it is given.
        /// </summary>
        public double currentPosition {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get {
                return 0;
            }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set {
            }
        }
        /// <summary>
        /// Read-only and null, not an empty string, unlike the string properties of WMPMedia.
        /// </summary>
        public string currentPositionString {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get {
                return null;
            }
        }
        /// <summary>
        /// IndexerName makes the indexer appear to other .NET languages as a property named
        /// isAvailable instead of Item. The getter returns true for any key, including null or an
        /// unknown name.
        /// </summary>
        [IndexerName("isAvailable")]
        public bool this[string bstrItem] {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get {
                return true;
            }
        }
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal WMPControls(object objControls) {
        }
        /// <summary>
        /// Like every action method on this class, it returns without doing anything and throws
        /// nothing, so calls in any order are harmless.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public void fastForward() {
        }
        [MethodImpl(MethodImplOptions.NoInlining)]
        public void fastReverse() {
        }
        [MethodImpl(MethodImplOptions.NoInlining)]
        public void play() {
        }
        [MethodImpl(MethodImplOptions.NoInlining)]
        public void pause() {
        }
        [MethodImpl(MethodImplOptions.NoInlining)]
        public void next() {
        }
        [MethodImpl(MethodImplOptions.NoInlining)]
        public void previous() {
        }
        [MethodImpl(MethodImplOptions.NoInlining)]
        public void playItem(WMPMedia media) {
        }
        [MethodImpl(MethodImplOptions.NoInlining)]
        public void stop() {
        }
    }
    /// <summary>
    /// Unlike WMPControls, the constructor is public, so any caller can wrap an object.
    /// </summary>
    public class WMPError {
        private object error;
        public Object ObjectError {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get {
                return null;
            }
        }
        /// <summary>
        /// The count is 0, so a loop from 0 to errorCount never reads the indexer below.
        /// </summary>
        public int errorCount {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get {
                return 0;
            }
        }
        /// <summary>
        /// Returns null for any index, including negative or out-of-range ones; it throws no
        /// exception.
        /// </summary>
        public WMPErrorItem this[int Index] {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get {
                return null;
            }
        }
        [MethodImpl(MethodImplOptions.NoInlining)]
        public WMPError(Object objError) {
        }
        [MethodImpl(MethodImplOptions.NoInlining)]
        public void clearErrorQueue() {
        }
        [MethodImpl(MethodImplOptions.NoInlining)]
        public void webHelp() {
        }
    }
    /// <summary>
    /// Code and remedy read 0, while description, context and customUrl read null, so formatting an
    /// error needs null checks.
    /// </summary>
    public class WMPErrorItem {
        private object errorItem;
        public Object ObjectErrorItem {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get {
                return null;
            }
        }
        public int errorCode {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get {
                return 0;
            }
        }
        public string errorDescription {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get {
                return null;
            }
        }
        public Object errorContext {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get {
                return null;
            }
        }
        public int remedy {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get {
                return 0;
            }
        }
        public string customUrl {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get {
                return null;
            }
        }
        [MethodImpl(MethodImplOptions.NoInlining)]
        public WMPErrorItem(Object objErrorItem) {
        }
    }
    /// <summary>
    /// The private field media is the one stored reference in this file, and ObjectMedia returns it
    /// unchanged.
    /// </summary>
    public class WMPMedia {
        private object media;
        public Object ObjectMedia {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get {
                return media;
            }
        }
        /// <summary>
        /// The constructor is private, so FromObject is the only way to obtain an instance.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        private WMPMedia(Object objMedia) {
            media = objMedia;
        }
        /// <summary>
        /// String members here return "" rather than null, so they can be concatenated or compared
        /// without a null check.
        /// </summary>
        public string sourceURL {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get {
                return "";
            }
        }
        public string name {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get {
                return "";
            }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set {
            }
        }
        public int imageSourceWidth {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get {
                return 0;
            }
        }
        public int imageSourceHeight {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get {
                return 0;
            }
        }
        public int markerCount {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get {
                return 0;
            }
        }
        public double duration {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get {
                return 0;
            }
        }
        public string durationString {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get {
                return "";
            }
        }
        public int attributeCount {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get {
                return 0;
            }
        }
        /// <summary>
        /// Returns "" for any index; because attributeCount is 0, a loop bounded by it never calls
        /// this method.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public string getAttributeName(int Index) {
            return "";
        }
        [MethodImpl(MethodImplOptions.NoInlining)]
        public string getItemInfo(string bstrItemName) {
            return "";
        }
        /// <summary>
        /// Returns 0 for any marker number; markerCount is also 0, so a loop bounded by it never
        /// calls this method.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public double getMarkerTime(int MarkerNum) {
            return 0;
        }
        [MethodImpl(MethodImplOptions.NoInlining)]
        public string getMarkerName(int MarkerNum) {
            return "";
        }
        [MethodImpl(MethodImplOptions.NoInlining)]
        public string getItemInfoByAtom(int lAtom) {
            return "";
        }
        [MethodImpl(MethodImplOptions.NoInlining)]
        public void setItemInfo(string bstrItemName, string bstrVal) {
        }
        /// <summary>
        /// Returns false for every playlist argument, including null.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public bool isMemberOf(WMPPlaylist pPlaylist) {
            return false;
        }
        [MethodImpl(MethodImplOptions.NoInlining)]
        public bool isReadOnlyItem(string bstrItemName) {
            return false;
        }
        /// <summary>
        /// Maps null to null instead of wrapping it. For example, FromObject(null) yields null, and
        /// FromObject(x) yields a WMPMedia whose ObjectMedia is x.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static WMPMedia FromObject(Object objMedia) {
            return objMedia == null ? null : new WMPMedia(objMedia);
        }
    }
    /// <summary>
    /// The constructor is internal, so only code in this assembly can create a collection.
    /// </summary>
    public class WMPMediaCollection {
        private object mediaCollection;
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal WMPMediaCollection(Object objMediaCollection) {
        }
        /// <summary>
        /// Returns null for any URL, so code that reads the returned WMPMedia must check for null
        /// first.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public WMPMedia add(string bstrURL) {
            return null;
        }
        [MethodImpl(MethodImplOptions.NoInlining)]
        public WMPPlaylist getAll() {
            return null;
        }
        [MethodImpl(MethodImplOptions.NoInlining)]
        public WMPPlaylist getByName(string bstrName) {
            return null;
        }
        [MethodImpl(MethodImplOptions.NoInlining)]
        public WMPPlaylist getByGenre(string bstrGenre) {
            return null;
        }
        [MethodImpl(MethodImplOptions.NoInlining)]
        public WMPPlaylist getByAuthor(string bstrAuthor) {
            return null;
        }
        [MethodImpl(MethodImplOptions.NoInlining)]
        public WMPPlaylist getByAlbum(string bstrAlbum) {
            return null;
        }
        [MethodImpl(MethodImplOptions.NoInlining)]
        public WMPPlaylist getByAttribute(string bstrAttribute, string bstrValue) {
            return null;
        }
        /// <summary>
        /// Returns a null list, not an empty one, so a foreach over the result throws
        /// NullReferenceException unless the caller checks for null first.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public List<string> getAttributeStringCollection(string bstrAttribute, string bstrMediaType) {
            return null;
        }
        [MethodImpl(MethodImplOptions.NoInlining)]
        public int getMediaAtom(string bstrItemName) {
            return 0;
        }
        /// <summary>
        /// Both remove and setDeleted accept any WMPMedia, including null, and return without
        /// effect.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public void remove(WMPMedia pItem) {
        }
        [MethodImpl(MethodImplOptions.NoInlining)]
        public void setDeleted(WMPMedia pItem) {
        }
    }
}
