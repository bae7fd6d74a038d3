// Stands in for ComponentOne C1.C1Zip (C1ZipFile, its entries), which is not served: the archive
// work is handed on to DotNetZip (Ionic.Zip).
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using Ionic.Zip;

namespace C1.C1Zip
{
    /// <summary>A zip archive on disk: Create or Open it, work on its Entries, then Close.</summary>
    public class C1ZipFile
    {
        private string _path;

        public C1ZipFile()
        {
            Entries = new C1ZipEntryCollection(this);
        }

        public C1ZipEntryCollection Entries { get; }

        internal string FileName
        {
            get
            {
                if (_path == null) throw new InvalidOperationException("No zip file is open.");
                return _path;
            }
        }

        /// <summary>Writes a new empty archive at path (replacing any file there) and opens it.</summary>
        public void Create(string path)
        {
            using (var zip = new ZipFile())
            {
                zip.Save(path);
            }
            Open(path);
        }

        /// <summary>Opens an existing archive; it fails when the file is missing or not a zip.</summary>
        public void Open(string path)
        {
            Entries.Load(path);
            _path = path;
        }

        public void Close()
        {
            _path = null;
            Entries.Load(null);
        }
    }

    public class C1ZipEntry
    {
        internal C1ZipEntry(string fileName)
        {
            FileName = fileName;
        }

        /// <summary>The entry's name inside the archive.</summary>
        public string FileName { get; }
    }

    /// <summary>The entries of the open archive, in archive order.</summary>
    public class C1ZipEntryCollection
    {
        private readonly C1ZipFile _owner;
        private List<C1ZipEntry> _entries = new List<C1ZipEntry>();

        internal C1ZipEntryCollection(C1ZipFile owner)
        {
            _owner = owner;
        }

        public int Count
        {
            get { return _entries.Count; }
        }

        public C1ZipEntry this[int index]
        {
            get { return _entries[index]; }
        }

        // Reads the entry list of the archive at path (none when path is null); throws when it is not a zip.
        internal void Load(string path)
        {
            if (path == null)
            {
                _entries = new List<C1ZipEntry>();
                return;
            }
            using (ZipFile zip = ZipFile.Read(path))
            {
                _entries = zip.Entries.Select(e => new C1ZipEntry(e.FileName)).ToList();
            }
        }

        /// <summary>Adds the file under its bare name (replacing an entry of that name) and saves the archive.</summary>
        public void Add(string fileName)
        {
            using (ZipFile zip = ZipFile.Read(_owner.FileName))
            {
                zip.UpdateFile(fileName, "");
                zip.Save();
            }
            Load(_owner.FileName);
        }

        /// <summary>Writes the entry at index to destFileName, creating its folder if needed.</summary>
        public void Extract(int index, string destFileName)
        {
            string name = _entries[index].FileName;
            string dir = Path.GetDirectoryName(Path.GetFullPath(destFileName));
            Directory.CreateDirectory(dir);
            using (ZipFile zip = ZipFile.Read(_owner.FileName))
            using (FileStream output = File.Create(destFileName))
            {
                zip[name].Extract(output);
            }
        }
    }
}
