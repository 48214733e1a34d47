// Stand-in for the PGK.Extensions library: stream, file, reader and collection extension methods the project calls.
using System;
using System.Collections.Generic;
using System.Data;
using System.IO;
using System.Linq;
using System.Text;

namespace PGK.Extensions
{
    public static class StreamExtensions
    {
        public static Stream SeekToBegin(this Stream stream)
        {
            stream.Seek(0, SeekOrigin.Begin);
            return stream;
        }

        /// <summary>Reads the rest of the stream as text; the stream stays open.</summary>
        public static string ReadToEnd(this Stream stream)
        {
            using (var reader = new StreamReader(stream, Encoding.UTF8, true, 1024, true))
                return reader.ReadToEnd();
        }

        public static void Write(this Stream stream, byte[] bytes) => stream.Write(bytes, 0, bytes.Length);

        public static byte[] GetBytes(this string value, Encoding encoding) => encoding.GetBytes(value);
    }

    public static partial class FileInfoExtensions
    {
        /// <summary>Renames the file on disk to the new extension; the FileInfo then points at it.</summary>
        public static FileInfo ChangeExtension(this FileInfo file, string newExtension)
        {
            file.MoveTo(Path.ChangeExtension(file.FullName, newExtension));
            return file;
        }

        /// <summary>Renames (moves) the file on disk to the new name; a full path moves it there.</summary>
        public static FileInfo Rename(this FileInfo file, string newName)
        {
            file.MoveTo(Path.Combine(file.DirectoryName, newName));
            return file;
        }

        /// <summary>Renames the file on disk to the new name, keeping its extension.</summary>
        public static FileInfo RenameFileWithoutExtension(this FileInfo file, string newName)
        {
            file.MoveTo(Path.Combine(file.DirectoryName, newName + file.Extension));
            return file;
        }

        public static void Delete(this IEnumerable<FileInfo> files)
        {
            foreach (var file in files) file.Delete();
        }
    }

    public static class DataReaderExtensions
    {
        public static int GetInt32(this IDataReader reader, string field, int defaultValue)
        {
            var value = reader[field];
            return value is DBNull || value == null ? defaultValue : Convert.ToInt32(value);
        }

        public static DateTime GetDateTime(this IDataReader reader, string field, DateTime defaultValue)
        {
            var value = reader[field];
            return value is DBNull || value == null ? defaultValue : Convert.ToDateTime(value);
        }
    }

    public static class DisposableCollectionExtensions
    {
        public static void ClearAndDispose<T>(this ICollection<T> collection) where T : IDisposable
        {
            foreach (var item in collection.ToList()) item?.Dispose();
            collection.Clear();
        }

        public static TResult[] ToArray<T, TResult>(this IEnumerable<T> source, Func<T, TResult> selector) => source.Select(selector).ToArray();

        /// <summary>True when the object is of the type or of one derived from it.</summary>
        public static bool IsOfTypeOrInherits<T>(this object obj) => obj is T;
    }
}
