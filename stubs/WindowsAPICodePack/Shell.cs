// Stand-in, written from the callers: ShellFile.FromFilePath(path).Properties.System.<Name>.Value (get/set),
// Properties.GetPropertyWriter().WriteProperty(SystemProperties.System.<Name>, value) and Close(), and Dispose().
// The properties live in the Office Open XML package of the file: core properties (docProps/core.xml)
// and extended properties (docProps/app.xml). Other files have no such properties: reading gives
// null, writing throws. A property an Office package has no place for (FileVersion) reads null and is not written.
using System;
using System.IO;
using System.IO.Compression;
using System.Linq;
using System.Xml.Linq;
using Microsoft.WindowsAPICodePack.Shell.PropertySystem;

namespace Microsoft.WindowsAPICodePack.Shell
{
    public class ShellFile : IDisposable
    {
        private ShellFile(string path) { Path = path; Properties = new ShellProperties(this); }
        public string Path { get; }
        public ShellProperties Properties { get; }

        public static ShellFile FromFilePath(string path)
        {
            if (!File.Exists(path)) throw new FileNotFoundException("File not found.", path);
            return new ShellFile(System.IO.Path.GetFullPath(path));
        }

        /// <summary>The stand-in holds no shell handle, so there is nothing to release.</summary>
        public void Dispose() { }
    }

    public class ShellProperties
    {
        internal ShellProperties(ShellFile file) { File = file; System = new PropertySystemSet(file); }
        internal ShellFile File { get; }
        public PropertySystemSet System { get; }
        public ShellPropertyWriter GetPropertyWriter() { return new ShellPropertyWriter(File); }
    }

    /// <summary>The properties under Properties.System.</summary>
    public class PropertySystemSet
    {
        internal PropertySystemSet(ShellFile f)
        {
            Author = new ShellProperty<string[]>(f, SystemProperties.System.Author);
            Title = new ShellProperty<string>(f, SystemProperties.System.Title);
            Subject = new ShellProperty<string>(f, SystemProperties.System.Subject);
            Keywords = new ShellProperty<string[]>(f, SystemProperties.System.Keywords);
            Category = new ShellProperty<string[]>(f, SystemProperties.System.Category);
            Comment = new ShellProperty<string>(f, SystemProperties.System.Comment);
            ContentStatus = new ShellProperty<string>(f, SystemProperties.System.ContentStatus);
            Language = new ShellProperty<string>(f, SystemProperties.System.Language);
            ApplicationName = new ShellProperty<string>(f, SystemProperties.System.ApplicationName);
            Company = new ShellProperty<string>(f, SystemProperties.System.Company);
            FileVersion = new ShellProperty<string>(f, SystemProperties.System.FileVersion);
            Document = new DocumentPropertySet(f);
        }
        public ShellProperty<string[]> Author { get; }
        public ShellProperty<string> Title { get; }
        public ShellProperty<string> Subject { get; }
        public ShellProperty<string[]> Keywords { get; }
        public ShellProperty<string[]> Category { get; }
        public ShellProperty<string> Comment { get; }
        public ShellProperty<string> ContentStatus { get; }
        public ShellProperty<string> Language { get; }
        public ShellProperty<string> ApplicationName { get; }
        public ShellProperty<string> Company { get; }
        public ShellProperty<string> FileVersion { get; }
        public DocumentPropertySet Document { get; }
    }

    public class DocumentPropertySet
    {
        internal DocumentPropertySet(ShellFile f)
        {
            Manager = new ShellProperty<string>(f, SystemProperties.System.Document.Manager);
            Version = new ShellProperty<string>(f, SystemProperties.System.Document.Version);
        }
        public ShellProperty<string> Manager { get; }
        public ShellProperty<string> Version { get; }
    }

    /// <summary>One property; Value reads from and writes to the file at once.</summary>
    public class ShellProperty<T>
    {
        private readonly ShellFile _file;
        internal ShellProperty(ShellFile file, PropertyKey key) { _file = file; Key = key; }
        public PropertyKey Key { get; }
        public T Value
        {
            get { return (T)OfficePackage.Read(_file.Path, Key, typeof(T)); }
            set { OfficePackage.Write(_file.Path, Key, value); }
        }
    }

    /// <summary>Reads and writes the document properties inside an Office Open XML (zip) package.</summary>
    internal static class OfficePackage
    {
        internal static readonly XNamespace Cp = "http://schemas.openxmlformats.org/package/2006/metadata/core-properties";
        internal static readonly XNamespace Dc = "http://purl.org/dc/elements/1.1/";
        internal static readonly XNamespace DcTerms = "http://purl.org/dc/terms/";
        internal static readonly XNamespace Ep = "http://schemas.openxmlformats.org/officeDocument/2006/extended-properties";
        private const string CoreRel = "http://schemas.openxmlformats.org/package/2006/relationships/metadata/core-properties";
        private const string AppRel = "http://schemas.openxmlformats.org/officeDocument/2006/relationships/extended-properties";
        private static readonly XNamespace Rels = "http://schemas.openxmlformats.org/package/2006/relationships";

        private static bool IsZip(string path)
        {
            using (var s = File.OpenRead(path))
            {
                var b = new byte[4];
                return s.Read(b, 0, 4) == 4 && b[0] == 0x50 && b[1] == 0x4B && b[2] == 3 && b[3] == 4;
            }
        }

        private static string PartName(ZipArchive zip, PropertyKey key)
        {
            var relType = key.InAppPart ? AppRel : CoreRel;
            var rels = zip.GetEntry("_rels/.rels");
            if (rels != null)
            {
                using (var s = rels.Open())
                {
                    var target = XDocument.Load(s).Root.Elements(Rels + "Relationship")
                        .FirstOrDefault(r => (string)r.Attribute("Type") == relType)?.Attribute("Target")?.Value;
                    if (target != null) return target.TrimStart('/');
                }
            }
            return key.InAppPart ? "docProps/app.xml" : "docProps/core.xml";
        }

        internal static object Read(string path, PropertyKey key, Type type)
        {
            if (key.Element == null || !IsZip(path)) return null;
            using (var zip = ZipFile.OpenRead(path))
            {
                var entry = zip.GetEntry(PartName(zip, key));
                if (entry == null) return null;
                XDocument doc;
                using (var s = entry.Open()) doc = XDocument.Load(s);
                var el = doc.Root.Element(key.Element);
                if (el == null) return null;
                if (type == typeof(string[]))
                    return el.Value.Split(';').Select(v => v.Trim()).Where(v => v.Length > 0).ToArray();
                return el.Value;
            }
        }

        internal static void Write(string path, PropertyKey key, object value)
        {
            if (!IsZip(path))
                throw new InvalidOperationException("The file has no property " + key.Name + ".");
            if (key.Element == null) return; // the package has no place for it
            string text = value is string[] arr ? string.Join(";", arr) : value?.ToString();
            using (var zip = ZipFile.Open(path, ZipArchiveMode.Update))
            {
                string name = PartName(zip, key);
                var entry = zip.GetEntry(name);
                XDocument doc;
                if (entry != null)
                {
                    using (var s = entry.Open()) doc = XDocument.Load(s);
                    entry.Delete();
                }
                else if (key.InAppPart)
                    doc = new XDocument(new XElement(Ep + "Properties"));
                else
                    doc = new XDocument(new XElement(Cp + "coreProperties",
                        new XAttribute(XNamespace.Xmlns + "cp", Cp), new XAttribute(XNamespace.Xmlns + "dc", Dc),
                        new XAttribute(XNamespace.Xmlns + "dcterms", DcTerms)));
                var el = doc.Root.Element(key.Element);
                if (text == null) el?.Remove();
                else if (el == null) doc.Root.Add(new XElement(key.Element, text));
                else el.Value = text;
                var newEntry = zip.CreateEntry(name);
                using (var s = newEntry.Open()) doc.Save(s);
            }
        }
    }
}

namespace Microsoft.WindowsAPICodePack.Shell.PropertySystem
{
    /// <summary>Names a property and where the package keeps it (null: nowhere).</summary>
    public class PropertyKey
    {
        /// <summary>
        /// In the library, PropertyKey is a struct made of a format id and a property id that the
        /// Windows property system looks up; this stub's key is a class carrying a display name and
        /// the XML element of the Office package that holds the value.
        /// </summary>
        internal PropertyKey(string name, XName element, bool inAppPart) { Name = name; Element = element; InAppPart = inAppPart; }
        public string Name { get; }
        internal XName Element { get; }
        internal bool InAppPart { get; }
        public override string ToString() { return Name; }
    }

    public static class SystemProperties
    {
        public static class System
        {
            public static readonly PropertyKey Author = new PropertyKey("System.Author", OfficePackage.Dc + "creator", false);
            public static readonly PropertyKey Title = new PropertyKey("System.Title", OfficePackage.Dc + "title", false);
            public static readonly PropertyKey Subject = new PropertyKey("System.Subject", OfficePackage.Dc + "subject", false);
            public static readonly PropertyKey Keywords = new PropertyKey("System.Keywords", OfficePackage.Cp + "keywords", false);
            public static readonly PropertyKey Category = new PropertyKey("System.Category", OfficePackage.Cp + "category", false);
            public static readonly PropertyKey Comment = new PropertyKey("System.Comment", OfficePackage.Dc + "description", false);
            public static readonly PropertyKey ContentStatus = new PropertyKey("System.ContentStatus", OfficePackage.Cp + "contentStatus", false);
            public static readonly PropertyKey Language = new PropertyKey("System.Language", OfficePackage.Dc + "language", false);
            public static readonly PropertyKey ApplicationName = new PropertyKey("System.ApplicationName", OfficePackage.Ep + "Application", true);
            public static readonly PropertyKey Company = new PropertyKey("System.Company", OfficePackage.Ep + "Company", true);
            /// <summary>A file version belongs to program files; an Office package has none.</summary>
            public static readonly PropertyKey FileVersion = new PropertyKey("System.FileVersion", null, false);

            public static class Document
            {
                public static readonly PropertyKey Manager = new PropertyKey("System.Document.Manager", OfficePackage.Ep + "Manager", true);
                public static readonly PropertyKey Version = new PropertyKey("System.Document.Version", OfficePackage.Cp + "version", false);
            }
        }
    }

    /// <summary>Writes properties one by one into the file; Close ends the writing.</summary>
    public class ShellPropertyWriter : IDisposable
    {
        private ShellFile _file;
        internal ShellPropertyWriter(ShellFile file) { _file = file; }
        public void WriteProperty(PropertyKey key, object value)
        {
            if (_file == null) throw new ObjectDisposedException(nameof(ShellPropertyWriter));
            OfficePackage.Write(_file.Path, key, value);
        }
        /// <summary>
        /// In the library, Close commits the written values to the file's property store; here each
        /// WriteProperty has already rewritten the package, so Close only makes later WriteProperty
        /// calls throw ObjectDisposedException.
        /// </summary>
        public void Close() { _file = null; }
        public void Dispose() { Close(); }
    }
}
