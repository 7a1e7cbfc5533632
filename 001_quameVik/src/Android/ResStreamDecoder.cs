/*
 * A decoder contract that reads one file stream and writes another.
 */
using System.IO;
using System.Xml.Serialization;

namespace quameVik.Android {
    public interface ResStreamDecoder {
        void decode(FileStream ins, FileStream outs);
    }
}
