// Stand-in for PGK.Extensions: the file extension 008 calls (ElledexApp's signature folders).
namespace PGK.Extensions
{
    using System;
    using System.Collections.Generic;
    using System.IO;

    public static partial class FileInfoExtensions
    {
        /// <summary>Deletes the files; with consolidateExceptions it tries them all and then throws the failures together.</summary>
        public static void Delete(this IEnumerable<FileInfo> files, bool consolidateExceptions)
        {
            var errors = new List<Exception>();
            foreach (var file in files)
            {
                try { file.Delete(); }
                catch (Exception ex) when (consolidateExceptions) { errors.Add(ex); }
            }
            if (errors.Count > 0) throw new AggregateException(errors);
        }
    }
}
