using System;
using System.IO;

namespace SELVIBEX.File
{
    //'' Wraps a stream (a file, or any stream by conversion) and copies a given number of bytes
    //'' between it and another stream.
    public class StreamEx : IDisposable
    {
        private readonly Stream baseStream;

        private StreamEx(Stream stream)
        {
            baseStream = stream;
        }

        public StreamEx(string path, FileMode mode, FileAccess access) : this(new FileStream(path, mode, access))
        {
        }

        public static implicit operator StreamEx(Stream stream)
        {
            return new StreamEx(stream);
        }

        public bool CanWrite
        {
            get { return baseStream.CanWrite; }
        }

        public long Length
        {
            get { return baseStream.Length; }
        }

        //'' Reads count bytes from source and writes them to this stream.
        public void WriteFromStream(Stream source, long count)
        {
            Copy(source, baseStream, count);
        }

        //'' Reads count bytes from this stream and writes them to target.
        public void ReadToStream(Stream target, long count)
        {
            Copy(baseStream, target, count);
        }

        private static void Copy(Stream source, Stream target, long count)
        {
            byte[] buffer = new byte[4096];
            while (count > 0)
            {
                int n = source.Read(buffer, 0, (int)Math.Min(buffer.Length, count));
                if (n == 0)
                {
                    throw new EndOfStreamException();
                }
                target.Write(buffer, 0, n);
                count -= n;
            }
        }

        public void Dispose()
        {
            baseStream.Dispose();
        }
    }
}
