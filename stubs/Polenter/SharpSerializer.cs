// Stand-in for Polenter.Serialization (SharpSerializer), which no package registry serves.
// Own code, written from the project's callers (007 MapSetSerializer, DataLayerSetSerializer,
// DataLayerSetTypeNameConverter; 015 TypeNameConverter). Public read/write properties of an
// object graph are written to XML with their type names and read back; shared references and
// cycles are kept by id.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Text.RegularExpressions;
using System.Xml.Linq;
using Polenter.Serialization.Advanced;
using Polenter.Serialization.Advanced.Serializing;

namespace Polenter.Serialization.Advanced.Serializing
{
    /// <summary>Turns types into the names stored in the file and back.</summary>
    public interface ITypeNameConverter
    {
        string ConvertToTypeName(Type type);
        Type ConvertToType(string typeName);
    }
}

namespace Polenter.Serialization.Advanced
{
    /// <summary>Default converter: assembly-qualified names, optionally without version, culture and key token.</summary>
    public class TypeNameConverter : ITypeNameConverter
    {
        public TypeNameConverter() { }
        public TypeNameConverter(bool includeAssemblyVersion, bool includeCulture, bool includePublicKeyToken)
        {
            IncludeAssemblyVersion = includeAssemblyVersion; IncludeCulture = includeCulture; IncludePublicKeyToken = includePublicKeyToken;
        }
        public bool IncludeAssemblyVersion { get; } = true;
        public bool IncludeCulture { get; } = true;
        public bool IncludePublicKeyToken { get; } = true;

        public string ConvertToTypeName(Type type)
        {
            if (type == null) return null;
            string name = type.AssemblyQualifiedName;
            if (!IncludeAssemblyVersion) name = Regex.Replace(name, @", Version=[^,\]]*", "");
            if (!IncludeCulture) name = Regex.Replace(name, @", Culture=[^,\]]*", "");
            if (!IncludePublicKeyToken) name = Regex.Replace(name, @", PublicKeyToken=[^,\]]*", "");
            return name;
        }

        public Type ConvertToType(string typeName)
        {
            if (string.IsNullOrEmpty(typeName)) return null;
            var type = Type.GetType(typeName, AssemblyByName, (a, n, ic) => a == null ? Type.GetType(n, false, ic) : a.GetType(n, false, ic));
            if (type != null) return type;
            // A bare or namespace-qualified name: look through the loaded assemblies.
            foreach (var a in AppDomain.CurrentDomain.GetAssemblies())
            {
                type = a.GetType(typeName);
                if (type != null) return type;
            }
            foreach (var a in AppDomain.CurrentDomain.GetAssemblies())
            {
                Type[] types;
                try { types = a.GetTypes(); } catch (ReflectionTypeLoadException e) { types = e.Types.Where(t => t != null).ToArray(); }
                type = types.FirstOrDefault(t => t.Name == typeName);
                if (type != null) return type;
            }
            return null;
        }

        static Assembly AssemblyByName(AssemblyName name)
        {
            return AppDomain.CurrentDomain.GetAssemblies().FirstOrDefault(a => a.GetName().Name == name.Name) ?? Assembly.Load(name);
        }
    }
}

namespace Polenter.Serialization
{
    /// <summary>Properties carrying this attribute are neither written nor read.</summary>
    [AttributeUsage(AttributeTargets.Property)]
    public sealed class ExcludeFromSerializationAttribute : Attribute { }

    /// <summary>
    /// The library's advanced XML settings also offer options such as the root element name and
    /// properties to ignore; this stub keeps only the type name converter.
    /// </summary>
    public class AdvancedSharpSerializerXmlSettings
    {
        /// <summary>When set, it names and resolves every type instead of the default converter.</summary>
        public ITypeNameConverter TypeNameConverter { get; set; }
    }

    public class SharpSerializerXmlSettings
    {
        public bool IncludeAssemblyVersionInTypeName { get; set; } = true;
        public bool IncludeCultureInTypeName { get; set; } = true;
        public bool IncludePublicKeyTokenInTypeName { get; set; } = true;
        public AdvancedSharpSerializerXmlSettings AdvancedSettings { get; } = new AdvancedSharpSerializerXmlSettings();
    }

    /// <summary>
    /// The library's serializer can also write a binary format, chosen through its constructor;
    /// this stub writes only XML, with element names of its own ("Value", "Null", "Reference",
    /// "Entry", "Argument"), so files written by the library itself are not expected to read back
    /// here.
    /// </summary>
    public class SharpSerializer
    {
        readonly ITypeNameConverter converter;
        readonly ITypeNameConverter fallback;

        public SharpSerializer() : this(new SharpSerializerXmlSettings()) { }

        public SharpSerializer(SharpSerializerXmlSettings settings)
        {
            fallback = new TypeNameConverter(settings.IncludeAssemblyVersionInTypeName, settings.IncludeCultureInTypeName, settings.IncludePublicKeyTokenInTypeName);
            converter = settings.AdvancedSettings.TypeNameConverter ?? fallback;
        }

        public void Serialize(object data, string filename)
        {
            using (var stream = new FileStream(filename, FileMode.Create)) Serialize(data, stream);
        }

        public void Serialize(object data, Stream stream)
        {
            var ids = new Dictionary<object, int>(ReferenceComparer.Instance);
            new XDocument(Write("Root", data, ids)).Save(stream);
        }

        public object Deserialize(string filename)
        {
            using (var stream = new FileStream(filename, FileMode.Open, FileAccess.Read)) return Deserialize(stream);
        }

        public object Deserialize(Stream stream)
        {
            return Read(XDocument.Load(stream).Root, new Dictionary<string, object>());
        }

        string NameOf(Type t) => converter.ConvertToTypeName(t) ?? fallback.ConvertToTypeName(t);

        Type TypeOf(string name)
        {
            var t = converter.ConvertToType(name) ?? fallback.ConvertToType(name);
            if (t == null) throw new InvalidOperationException("Unknown type: " + name);
            return t;
        }

        // A converter may write a generic type by its bare name: its arguments are written beside it and close it on reading.
        IEnumerable<XElement> Arguments(Type t) =>
            t.IsGenericType ? t.GetGenericArguments().Select(a => new XElement("Argument", new XAttribute("type", NameOf(a)), Arguments(a))) : Enumerable.Empty<XElement>();

        Type TypeOf(XElement e)
        {
            var t = TypeOf((string)e.Attribute("type"));
            return t.IsGenericTypeDefinition ? t.MakeGenericType(e.Elements("Argument").Select(TypeOf).ToArray()) : t;
        }

        static bool IsSimple(Type t) =>
            t.IsPrimitive || t.IsEnum || t == typeof(string) || t == typeof(decimal) || t == typeof(DateTime) ||
            t == typeof(DateTimeOffset) || t == typeof(TimeSpan) || t == typeof(Guid) || typeof(Type).IsAssignableFrom(t);

        static IEnumerable<PropertyInfo> Properties(Type t) =>
            t.GetProperties(BindingFlags.Public | BindingFlags.Instance)
             .Where(p => p.CanRead && p.GetGetMethod() != null && p.GetIndexParameters().Length == 0 &&
                         !p.IsDefined(typeof(ExcludeFromSerializationAttribute), true))
             .GroupBy(p => p.Name).Select(g => g.First());

        XElement Write(string name, object value, Dictionary<object, int> ids)
        {
            var e = new XElement(value == null ? "Null" : "Value", new XAttribute("name", name));
            if (value == null) return e;
            var type = value.GetType();
            e.Add(new XAttribute("type", NameOf(type)), Arguments(type));
            if (IsSimple(type)) { e.Add(new XAttribute("value", ToText(value))); return e; }
            if (!type.IsValueType)
            {
                if (ids.TryGetValue(value, out int id)) return new XElement("Reference", new XAttribute("name", name), new XAttribute("id", id));
                ids[value] = ids.Count + 1;
                e.Add(new XAttribute("id", ids[value]));
            }
            if (value is IDictionary dict)
                foreach (DictionaryEntry kv in dict)
                    e.Add(new XElement("Entry", Write("Key", kv.Key, ids), Write("Value", kv.Value, ids)));
            else if (value is IEnumerable list)
                foreach (var item in list) e.Add(Write("Item", item, ids));
            if (!(value is IEnumerable) || !(type.IsArray || value is IList || value is IDictionary || IsGenericCollection(type)))
            {
                foreach (var p in Properties(type))
                {
                    if (!p.CanWrite && !IsFillable(p.PropertyType)) continue;
                    object v;
                    try { v = p.GetValue(value, null); } catch { continue; }
                    e.Add(Write(p.Name, v, ids));
                }
            }
            return e;
        }

        static bool IsGenericCollection(Type t) => AddMethod(t) != null;

        static MethodInfo AddMethod(Type t) =>
            t.GetInterfaces().Concat(new[] { t }).Where(i => i.IsGenericType && i.GetGenericTypeDefinition() == typeof(ICollection<>))
             .Select(i => i.GetMethod("Add")).FirstOrDefault();

        static bool IsFillable(Type t) => typeof(IList).IsAssignableFrom(t) || typeof(IDictionary).IsAssignableFrom(t) || IsGenericCollection(t);

        static string ToText(object v)
        {
            switch (v)
            {
                case Type t: return t.AssemblyQualifiedName;
                case DateTime d: return d.ToString("o", CultureInfo.InvariantCulture);
                case DateTimeOffset d: return d.ToString("o", CultureInfo.InvariantCulture);
                case float f: return f.ToString("R", CultureInfo.InvariantCulture);
                case double d: return d.ToString("R", CultureInfo.InvariantCulture);
                case IFormattable f: return f.ToString(null, CultureInfo.InvariantCulture);
                default: return v.ToString();
            }
        }

        static object FromText(Type t, string s)
        {
            if (t == typeof(string)) return s;
            if (t.IsEnum) return Enum.Parse(t, s);
            if (t == typeof(Guid)) return Guid.Parse(s);
            if (t == typeof(TimeSpan)) return TimeSpan.Parse(s, CultureInfo.InvariantCulture);
            if (t == typeof(DateTime)) return DateTime.Parse(s, CultureInfo.InvariantCulture, DateTimeStyles.RoundtripKind);
            if (t == typeof(DateTimeOffset)) return DateTimeOffset.Parse(s, CultureInfo.InvariantCulture, DateTimeStyles.RoundtripKind);
            if (typeof(Type).IsAssignableFrom(t)) return Type.GetType(s);
            return Convert.ChangeType(s, t, CultureInfo.InvariantCulture);
        }

        object Read(XElement e, Dictionary<string, object> ids)
        {
            if (e.Name == "Null") return null;
            if (e.Name == "Reference") return ids[(string)e.Attribute("id")];
            var type = TypeOf(e);
            if (IsSimple(type)) return FromText(type, (string)e.Attribute("value"));
            var items = e.Elements().Where(x => (string)x.Attribute("name") == "Item").ToList();
            object obj;
            if (type.IsArray)
            {
                // Every array is rebuilt with one dimension whose length is the number of "Item"
                // children; the library also keeps multi-dimensional arrays, which this stub does
                // not.
                var arr = Array.CreateInstance(type.GetElementType(), items.Count);
                Remember(e, arr, ids);
                for (int i = 0; i < items.Count; i++) arr.SetValue(Read(items[i], ids), i);
                return arr;
            }
            if (type.GetConstructor(BindingFlags.Public | BindingFlags.NonPublic | BindingFlags.Instance, null, Type.EmptyTypes, null) == null && !type.IsValueType && type.IsGenericType)
            {
                // A collection without a parameterless constructor (e.g. a read-only one) is built from a list of its items.
                var list = (IList)Activator.CreateInstance(typeof(List<>).MakeGenericType(type.GetGenericArguments()[0]));
                foreach (var i in items) list.Add(Read(i, ids));
                obj = Activator.CreateInstance(type, list);
                Remember(e, obj, ids);
                return obj;
            }
            obj = Activator.CreateInstance(type, true);
            Remember(e, obj, ids);
            Fill(obj, e, ids);
            foreach (var child in e.Elements().Where(x => x.Name != "Entry" && x.Name != "Argument" && (string)x.Attribute("name") != "Item"))
            {
                var p = type.GetProperty((string)child.Attribute("name"), BindingFlags.Public | BindingFlags.Instance);
                if (p == null || p.GetIndexParameters().Length > 0) continue;
                if (p.CanWrite && p.GetSetMethod() != null) p.SetValue(obj, Read(child, ids), null);
                else if (p.GetValue(obj, null) is object existing && child.Name == "Value") Fill(existing, child, ids);
            }
            return obj;
        }

        void Fill(object target, XElement e, Dictionary<string, object> ids)
        {
            if (target is IDictionary dict)
            {
                foreach (var entry in e.Elements("Entry"))
                    dict[Read(entry.Elements().First(), ids)] = Read(entry.Elements().Skip(1).First(), ids);
                return;
            }
            var items = e.Elements().Where(x => (string)x.Attribute("name") == "Item").ToList();
            if (items.Count == 0) return;
            if (target is IList list && !list.IsFixedSize) { foreach (var i in items) list.Add(Read(i, ids)); return; }
            var add = AddMethod(target.GetType());
            if (add != null) foreach (var i in items) add.Invoke(target, new[] { Read(i, ids) });
        }

        static void Remember(XElement e, object obj, Dictionary<string, object> ids)
        {
            var id = (string)e.Attribute("id");
            if (id != null) ids[id] = obj;
        }

        sealed class ReferenceComparer : IEqualityComparer<object>
        {
            public static readonly ReferenceComparer Instance = new ReferenceComparer();
            public new bool Equals(object x, object y) => ReferenceEquals(x, y);
            public int GetHashCode(object o) => System.Runtime.CompilerServices.RuntimeHelpers.GetHashCode(o);
        }
    }
}
