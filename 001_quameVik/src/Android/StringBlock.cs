/*
 * Parses a string pool chunk from an ARSCBinaryReader and returns its strings by index. read
 * checks the header's counts and offsets, then fills the offset table, the raw string bytes and
 * any style data, consuming the reader in that order. Every later lookup goes through getString,
 * which decodes UTF-8 or UTF-16LE depending on the flag stored by read. find searches by value,
 * getHTML and touch pass strings through processHtml to strip tags, and touch can point one index
 * at another's offset, which changes what later lookups return.
 */
using System;
using System.Text;
using System.IO;
using System.Runtime.CompilerServices;

namespace quameVik.Android{
    public class StringBlock {
        /// <summary>
        /// One entry per string index, each an offset into strings; touch may overwrite entries
        /// after read.
        /// </summary>
        private int[] stringOffsets;
        /// <summary>
        /// Raw string data, spanning from stringsOffset up to stylesOffset, or up to the chunk end
        /// when there are no styles.
        /// </summary>
        private byte[] strings;
        private int[] styleOffsets;
        private int[] styles;
        /// <summary>
        /// Taken from the UTF8_FLAG bit of the header flags; selects the decoding branch in
        /// getString, find and getRawChars.
        /// </summary>
        private bool m_isUtf8;
        private int[] cachedOffsets;
        private static int CHUNK_TYPE = 0x001C0001;
        private static int UTF8_FLAG = 0x00000100;
        [MethodImpl(MethodImplOptions.NoInlining)]
        private StringBlock() {
        }
        [MethodImpl(MethodImplOptions.NoInlining)]
        private int[] getRawChars (int index) {
            if (m_isUtf8) {
                return decodeLength (strings, stringOffsets[index]);
            } else {
                int offset = stringOffsets[index];
                int length = getShort (strings, offset);
                int[] result = new int[length];
                offset += 2;
                for (int i = 0; i < length; ++ i) {
                    result[i] = getShort (strings, offset + (i*2));
                }
                return result;
            }
        }
        [MethodImpl(MethodImplOptions.NoInlining)]
        private String getUtf8String (int offset, int length) {
            return Encoding.UTF8.GetString (strings,
                                            offset+3, length);
        }
        [MethodImpl(MethodImplOptions.NoInlining)]
        private static int getShort(byte[] array, int offset) {
            // Little-endian 16-bit read: bytes 0x34, 0x12 give 0x1234.
            return (int)(array[offset] & 0xFF) | ((array[offset+1] & 0xFF) << 8);
        }
        
        [MethodImpl(MethodImplOptions.NoInlining)]
        private static int getInt(int[] array, int offset) {
            // Joins four consecutive elements from low to high, keeping only the low 8 bits of
            // each.
            return (array[offset] & 0xFF) | ((array[offset+1] & 0xFF) << 8) |
                ((array[offset+2] & 0xFF) << 16) | ((array[offset+3] & 0xFF) << 24);
        }
        [MethodImpl(MethodImplOptions.NoInlining)]
        private static int[] decodeLength(byte[] b, int offset) {
            // The high bit of the first byte picks width 2, otherwise 1.
            int width;
            int val0 = b[offset] & 0xFF;
            if ((val0 & 0x80) != 0) {
                width = 2;
            } else {
                width = 1;
            }
            int[] array;
            int val1 = b[offset + 1] & 0xFF;
            // When the second byte's high bit is set, the result is {width, low 7 bits of byte 0
            // shifted up 8, OR byte 1}.
            if((val1 & 0x80) != 0) {
                array = new int[2];
                array[0] = width;
                array[1] = ((val0 & 0x7F) << 8) | val1;
                return array;
            }
            // Otherwise the result is {1, low 7 bits of byte 0, then width bytes starting at
            // offset+1}; for example, bytes 0x05, 0x41 give {1, 5, 0x41}.
            array = new int[2+width];
            array[0]=1;
            array[1]=val0&0x7F;
            int offset2 = offset+1;
            for(int i=0;i<width;++i){
                array[2+i]= b[offset2+i] & 0xFF;
            }
            return array;
        }
        [MethodImpl(MethodImplOptions.NoInlining)]
        public bool touch(int index, int own) { 
            String str = getString(index);
            String ownStr = getString(own);
            StringBuilder html = new StringBuilder(str);
            StringBuilder ownHtml = new StringBuilder(ownStr);
            // processHtml changes a builder only when its string contains '<', so tag-free strings
            // keep their full length.
            processHtml(str, html, true);
            processHtml(ownStr, ownHtml, true);
            int htmlLen = html.Length;
            int ownHtmlLen = ownHtml.Length;
            // When the tag-stripped lengths differ, index is redirected to own's offset and
            // getString(index) returns own's text from then on.
            if (htmlLen != ownHtmlLen) {
                stringOffsets[index] = stringOffsets[own];
                return false;
            }
            return true;
        }
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static StringBlock read(ARSCBinaryReader reader) {
            // The two 16-bit fields before the chunk size are read and discarded.
            reader.readShort();
            reader.readShort();
            int chunkSize = reader.readInt();
            int stringCount = reader.readInt();
            int styleOffsetCount = reader.readInt();
            int flags = reader.readInt();
            int stringsOffset = reader.readInt();
            int stylesOffset = reader.readInt();
            // Each offset entry is 4 bytes, so neither count can exceed chunkSize/4, and both
            // offsets must fall inside the chunk.
            if (chunkSize < 0 ||
                stringCount < 0 || stringCount > chunkSize / 4 ||
                styleOffsetCount < 0 || styleOffsetCount > chunkSize / 4 ||
                stringsOffset < 0 || stringsOffset > chunkSize ||
                stylesOffset < 0 ||
                (stylesOffset != 0 && (stylesOffset < stringsOffset || stylesOffset > chunkSize))) {
                throw new InvalidDataException("Malformed string pool chunk header.");
            }
            StringBlock block = new StringBlock();
            block.stringOffsets = reader.readIntArray(stringCount);
            if (styleOffsetCount != 0) {
                block.styleOffsets = reader.readIntArray(styleOffsetCount);
            }
            block.m_isUtf8 = (flags & UTF8_FLAG) != 0;
            // Example: with chunkSize 200 and stringsOffset 60, no styles gives 140 bytes of
            // string data, while stylesOffset 160 gives 100 bytes followed by (200-160)/4 = 10
            // style ints.
            int size = ((stylesOffset == 0) ? chunkSize : stylesOffset) - stringsOffset;
            block.strings = reader.readByteArray(size);
            if (stylesOffset != 0) {
                block.styles = reader.readIntArray((chunkSize - stylesOffset) / 4);
            }
            return block;
        }
        [MethodImpl(MethodImplOptions.NoInlining)]
        public int getCount() { 
            // A block that has not been filled by read reports zero strings.
            if (stringOffsets != null) {
                return (int)(stringOffsets.Length);
            }
            return 0;
        }
        [MethodImpl(MethodImplOptions.NoInlining)]
        public int find(string str) {
            if (str == null)
                return -1;
            for (int i = 0; i != stringOffsets.Length; ++i) {
                int offset = stringOffsets[i];
                // Entries whose offset leaves no room for a 2-byte length are skipped, not treated
                // as errors.
                if (strings == null || offset < 0 || offset > strings.Length - 2)
                    continue;
                if (m_isUtf8) {
                    if (str.Equals(getString(i)))
                        return i;
                    continue;
                }
                // In UTF-16 mode the stored unit count is compared with str.Length before any
                // characters are compared.
                int length = getShort(strings, offset);
                if (length != str.Length)
                    continue;
                int j = 0;
                for (; j != length; ++j) {
                    if ((null == getString(i)) ||
                        (str[j] != getString(i)[j]))
                        break;
                }
                // Only a full run of matching characters returns; the first matching index wins.
                if (j == length)
                    return i;
            }
            return -1;
        }
        [MethodImpl(MethodImplOptions.NoInlining)]
        private void processHtml(String text, StringBuilder result, bool flag) {
            // If text is empty or contains no '<', result is left exactly as the caller built it.
            if ((text == null) || (text.Length<=0)) {
                return;
            }
            int i = text.IndexOf('<');
            if (i<0) {
                return;
            }
            // Example: "a<b>c" appends "a" at the tag, then " c" at the end, giving "a c"; text
            // after a tag is preceded by a space.
            result.Length=(0);
            int len = text.Length;
            int lastCopyIndex = 0;
            while (i<len) {
                char ch2 = text[i];
                if (ch2 == '<') {
                    int end = i+1;
                    if ((end<len) && (text[end]=='/')) {
                        end++;
                    }
                    // A tag name is an optional '/' followed by lowercase ASCII letters only.
                    while ((end<len) && (text[end]>='a') && (text[end]<='z')) {
                        end++;
                    }
                    String tag = text.Substring(i+1,end-(i+1));
                    bool codeEscape = "code".Equals(tag);
                    bool sampleEscape = "pre".Equals(tag);
                    bool escape = codeEscape || sampleEscape;
                    while ((end<len) && (text[end]!='>')) {
                        end++;
                    }
                    // A '<' with no later '>' ends processing and leaves result with the text
                    // gathered so far.
                    if (end>=len) {
                        return;
                    }
                    if (i > lastCopyIndex) {
                        if (lastCopyIndex != 0) {
                            result.Append(' ');
                        }
                        result.Append(text.Substring(lastCopyIndex,i-lastCopyIndex));
                    }
                    lastCopyIndex = end+1;
                    // For code or pre, the content up to the matching closing tag has '<' and '>'
                    // replaced. result is then rebuilt as that escaped content plus the rest of
                    // the text, and anything collected earlier is discarded. Scanning then
                    // continues over the new text, starting where the escaped content ends.
                    if (escape) {
                        end++;
                        int close = text.IndexOf("</" + tag, end);
                        if (close < 0) {
                            close = len;
                        }
                        String escapeStart = codeEscape?"&lt;": RuntimeBootstrap.Bootstrap.TF6OIHeboFd(369468);
                        String escapeEnd = codeEscape?"&gt;": RuntimeBootstrap.Bootstrap.TF6OIHeboFd(369476);
                        String escapedText = text.Substring(end, close-end).Replace("<", escapeStart).Replace(">", escapeEnd);
                        result.Length=(0);
                        result.Append(escapedText);
                        i = result.Length;
                        result.Append(text.Substring(close));
                        text = result.ToString();
                        lastCopyIndex = 0;
                        len = text.Length;
                    }
                }
                i++;
            }
            if (lastCopyIndex == 0) {
                return;
            }
            // Text after the last tag is added with a leading space, but only if at least one tag
            // was consumed.
            if (lastCopyIndex < len) {
                result.Append(' ');
                result.Append(text.Substring(lastCopyIndex));
            }
        }
        [MethodImpl(MethodImplOptions.NoInlining)]
        public String getHTML(int index) {
            String raw = getString(index);
            if (raw == null) {
                return raw;
            }
            // Strings without '<' skip the builder entirely.
            if (raw.IndexOf('<') < 0) {
                return raw;
            }
            StringBuilder processed = new StringBuilder(raw);
            processHtml(raw, processed, false);
            return processed.ToString();
        }
        [MethodImpl(MethodImplOptions.NoInlining)]
        public String getString (int index) {
            if (index < 0 ||
                stringOffsets == null ||
                index >= stringOffsets.Length) {
                return null;
            }
            int offset = stringOffsets[index];
            // Out-of-range indexes, a missing pool or an offset with fewer than 2 bytes after it
            // all yield null.
            if (strings == null || offset < 0 || offset > strings.Length - 2) {
                return null;
            }
            if (m_isUtf8) {
                // The UTF-8 entry holds two lengths, each 1 byte, or 2 bytes when the high bit is
                // set. The first is skipped and the second gives the byte count; 0x81, 0x02 gives
                // (1<<8)|2 = 258.
                int pos = offset + (((strings[offset] & 0x80) != 0) ? 2 : 1);
                if (pos >= strings.Length) {
                    return null;
                }
                int byteLen = strings[pos] & 0xFF;
                if ((byteLen & 0x80) != 0) {
                    if (pos + 1 >= strings.Length) {
                        return null;
                    }
                    byteLen = ((byteLen & 0x7F) << 8) | (strings[pos + 1] & 0xFF);
                    pos += 2;
                } else {
                    pos += 1;
                }
                if (byteLen > strings.Length - pos) {
                    return null;
                }
                // Example: bytes 0x03 0x03 'a' 'b' 'c' skip one length byte, read byteLen 3 and
                // decode "abc".
                return Encoding.UTF8.GetString(strings, pos, byteLen);
            }
            int length = getShort(strings, offset);
            // UTF-16 length counts 16-bit units, so the byte span is length*2 after the 2-byte
            // prefix.
            if (length * 2 > strings.Length - (offset + 2)) {
                return null;
            }
            return Encoding.Unicode.GetString(strings, offset + 2, length * 2);
        }
    }
}
