// Stand-in for ComponentAce's ZipForge archiver, doing the zip work on System.IO.Compression:
// entries are named relative to BaseDir, and extraction writes them under BaseDir.
using System;
using System.IO;
using System.IO.Compression;
using System.Text.RegularExpressions;

namespace ComponentAce.Compression.Archiver
{
    public class ArchiverException : Exception
    {
        public ArchiverException(string message, Exception inner) : base(message, inner) { }
    }
}

namespace ComponentAce.Compression.ZipForge
{
    using ComponentAce.Compression.Archiver;

    public class ZipForge
    {
        private ZipArchive archive;

        public string FileName { get; set; }
        public string BaseDir { get; set; }

        public void OpenArchive(FileMode mode)
        {
            try
            {
                archive = new ZipArchive(new FileStream(FileName, mode), mode == FileMode.Open ? ZipArchiveMode.Read : ZipArchiveMode.Create);
            }
            catch (Exception ex) { throw new ArchiverException(ex.Message, ex); }
        }

        /// <summary>
        /// AddFiles here adds exactly one file by its path and expands no wildcard, unlike
        /// ZipForge's AddFiles, which takes a file mask.
        /// </summary>
        public void AddFiles(string path)
        {
            string full = Path.GetFullPath(path);
            string entryName = full.Substring(Path.GetFullPath(BaseDir).TrimEnd(Path.DirectorySeparatorChar).Length + 1);
            archive.CreateEntryFromFile(full, entryName.Replace(Path.DirectorySeparatorChar, '/'));
        }

        public void ExtractFiles(string mask)
        {
            Regex match = new Regex("^" + Regex.Escape(mask).Replace(@"\*", ".*").Replace(@"\?", ".") + "$");
            foreach (ZipArchiveEntry entry in archive.Entries)
            {
                if (entry.Name == "" || !match.IsMatch(entry.Name))
                    continue;
                string target = Path.Combine(BaseDir, entry.FullName);
                Directory.CreateDirectory(Path.GetDirectoryName(target));
                entry.ExtractToFile(target, true);
            }
        }

        public void CloseArchive()
        {
            archive.Dispose();
            archive = null;
        }
    }
}
