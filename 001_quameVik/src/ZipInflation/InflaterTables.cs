/*
 * Keeps state for decoding the dynamic Huffman tables of a deflate block. GetDistanceTree builds a
 * tree from the next 19 bytes of buffer and advances position; the other methods return a field or
 * a constant.
 */
using System;
using ICSharpCode.SharpZipLib.Zip.Compression.Streams;

namespace ZipInflation {
  internal class InflaterTables {
    /// <summary>
    /// Deflate repeat codes 16, 17 and 18 repeat at least 3, 3 and 11 times and take 2, 3 and 7
    /// extra bits. For example, code 18 with extra value 5 gives 11+5=16 zeros.
    /// </summary>
    private static readonly int[] RepeatMinimums = new int[] { 3, 3, 11 };
    private static readonly int[] RepeatBits = new int[] { 2, 3, 7 };
    /// <summary>
    /// Deflate stores the 19 code-length code lengths in this order.
    /// </summary>
    private static readonly int[] BitLengthOrder =
        new int[] { 16, 17, 18, 0, 8, 7, 9, 6, 10, 5, 11, 4, 12, 3, 13, 2, 14, 1, 15 };
    private byte[] buffer;
    private byte[] codeLengths;
    private ICSharpCode.SharpZipLib.Zip.Compression.InflaterHuffmanTree literalTree;
    private int literalCount;
    private int distanceCount;
    private int bitLengthCount;
    private int codeCount;
    private int mode;
    private int position;
    private byte lastLength;
    private int pointer;

    public bool TryFillInput(StreamManipulator input) {
      return true;
    }

    public ICSharpCode.SharpZipLib.Zip.Compression.InflaterHuffmanTree GetLiteralTree() {
      return literalTree;
    }

    public InflaterTables() {
    }

    public ICSharpCode.SharpZipLib.Zip.Compression.InflaterHuffmanTree GetDistanceTree() {
      // Array.Copy throws unless buffer holds position+19 bytes and codeLengths holds at least 19.
      // Advancing position lets the next call read the following 19 bytes.
      Array.Copy(buffer, position, codeLengths, 0, 19);
      position += 19;
      return new ICSharpCode.SharpZipLib.Zip.Compression.InflaterHuffmanTree(codeLengths);
    }
  }
}
