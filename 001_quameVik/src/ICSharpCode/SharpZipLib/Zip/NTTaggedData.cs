/*
 * Holds the three NT timestamps of a zip extra-data field with tag 10 and converts them to and
 * from bytes. SetData parses a little-endian block into the three fields, and GetData writes the
 * same layout back. The property setters and IsValidValue share one range rule: from FILETIME tick
 * 0 up to DateTime.MaxValue.
 */
using System;
using System.IO;

namespace ICSharpCode.SharpZipLib.Zip {
  public class NTTaggedData : ITaggedData {
    public short TagID {
      get {
        return 10;
      }
    }

    /// <summary>
    /// Expected layout: a zero 4-byte int, a 2-byte size, then attribute tag 1 with a 2-byte size
    /// of 24, then three 8-byte FILETIME values for modification, creation and access. A size under
    /// 32 or a tag other than 1 returns early and leaves the fields unchanged. A nonzero header or
    /// a tag size other than 24 throws ZipException.
    /// </summary>
    public void SetData(byte[] data, int index, int count) {
      if (data == null)
        throw new ArgumentNullException("data");
      using (var buffer = new MemoryStream(data, index, count, false)) {
        using (var reader = new ZipHelperStream(buffer)) {
          int header = reader.ReadLEInt();
          if (header != 0)
            throw new ZipException("Header should be zero");
          int length = reader.ReadLEShort();
          if (length < 32)
            return;
          int readValue = reader.ReadLEShort();
          if (readValue != 1)
            return;
          length = reader.ReadLEShort();
          if (length != 24)
            throw new ZipException("Invalid tag length for NT data");
          long ticks = reader.ReadLELong();
          // FromFileTimeUtc produces UTC-kind values, whatever the local time zone is.
          lastModificationTime_ = DateTime.FromFileTimeUtc(ticks);
          ticks = reader.ReadLELong();
          createTime_ = DateTime.FromFileTimeUtc(ticks);
          ticks = reader.ReadLELong();
          lastAccessTime_ = DateTime.FromFileTimeUtc(ticks);
        }
      }
    }

    public byte[] GetData() {
      using (MemoryStream memoryStream = new MemoryStream()) {
        using (ZipHelperStream helperStream = new ZipHelperStream(memoryStream)) {
          // Disposing the helper leaves memoryStream to its own using block. The result is 34
          // bytes: 4+2+2+2 header bytes plus three 8-byte times.
          helperStream.IsStreamOwner = false;
          helperStream.WriteLEInt(0);
          helperStream.WriteLEShort(32);
          helperStream.WriteLEShort(1);
          helperStream.WriteLEShort(24);
          // ToFileTime converts by the value's Kind, so local times become UTC ticks. A value
          // before tick 0 would throw here.
          helperStream.WriteLELong(lastModificationTime_.ToFileTime());
          helperStream.WriteLELong(createTime_.ToFileTime());
          helperStream.WriteLELong(lastAccessTime_.ToFileTime());
          return memoryStream.ToArray();
        }
      }
    }

    /// <summary>
    /// The lower bound is FILETIME tick 0, the earliest instant ToFileTime can encode, so values
    /// that pass can be written by GetData.
    /// </summary>
    public static bool IsValidValue(DateTime value) {
      return
          value.ToUniversalTime() >= DateTime.FromFileTimeUtc(0) &&
          value.ToUniversalTime() <= DateTime.MaxValue;
    }
    /// <summary>
    /// Each time starts at tick 0, so GetData works on a fresh instance before any setter is
    /// called.
    /// </summary>
    DateTime lastModificationTime_ = DateTime.FromFileTimeUtc(0);

    public DateTime LastModificationTime {
      get {
        return lastModificationTime_;
      }
      set {
        if (!IsValidValue(value))
          throw new ArgumentOutOfRangeException("value");
        lastModificationTime_ = value;
      }
    }
    DateTime createTime_ = DateTime.FromFileTimeUtc(0);

    public DateTime CreateTime {
      get {
        return createTime_;
      }
      set {
        if (!IsValidValue(value))
          throw new ArgumentOutOfRangeException("value");
        createTime_ = value;
      }
    }
    DateTime lastAccessTime_ = DateTime.FromFileTimeUtc(0);

    public DateTime LastAccessTime {
      get {
        return lastAccessTime_;
      }
      set {
        if (!IsValidValue(value))
          throw new ArgumentOutOfRangeException("value");
        lastAccessTime_ = value;
      }
    }
  }
}
