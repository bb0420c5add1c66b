using System;
using System.Collections.Generic;
using System.ComponentModel;

namespace C1.Win.C1Themes.Utils
{
	/// <summary>
	/// Table of serializable types and their tags (names to be used when serializing).
	/// </summary>
	/// <remarks>Can be used by themes and migrations, works like look-aside table.
	/// Supports user-defined overridden, to be served by both themes and migration.</remarks>
	[EditorBrowsable(EditorBrowsableState.Never)]
	public class TypeInfoTable
	{
		/// <summary>
		/// Register fills all three dictionaries together, keeping one entry per name and one per
		/// type.
		/// </summary>
		private Dictionary<string, TypeInfoEntry> m_nameToObject = new Dictionary<string, TypeInfoEntry>();
		private Dictionary<Type, string> m_objectToName = new Dictionary<Type, string>();
		private Dictionary<Type, CreateObjectDelegate> m_objectToCreator = new Dictionary<Type, CreateObjectDelegate>();

		private class TypeInfoEntry
		{
			public Type ObjectType;
			public CreateObjectDelegate CreateObject;
			public TypeInfoEntry(Type type, CreateObjectDelegate createDelegate)
			{
				ObjectType = type;
				CreateObject = createDelegate;
			}
		}

		/// <summary>
		/// A name without '.' is looked up only in the C1Theme namespace, e.g. "Foo" as
		/// "&lt;namespace&gt;.Foo", through Type.GetType, which searches the calling assembly and
		/// mscorlib. A dotted name tries Type.GetType, then the entry assembly (null in some
		/// hosts), then every loaded assembly; the first match wins and null means none matched.
		/// </summary>
		private Type GetTypeIndirect(string typeName)
		{
			if (typeName.IndexOf('.') < 0)
				return Type.GetType(typeof(C1Theme).Namespace + "." + typeName);
			else
			{
				Type type = Type.GetType(typeName);
				if (type != null)
					return type;
				System.Reflection.Assembly assembly = System.Reflection.Assembly.GetEntryAssembly();
				if (assembly != null)
				{
					type = assembly.GetType(typeName);
					if (type != null)
						return type;
				}
				foreach (System.Reflection.Assembly asm in System.AppDomain.CurrentDomain.GetAssemblies())
				{
					type = asm.GetType(typeName);
					if (type != null)
						return type;
				}
				return null;
			}
		}

		/// <summary>
		/// Adds a TypeInfoTable to another one.
		/// </summary>
		/// <param name="table">The <see cref="TypeInfoTable"/> with elements to be added.</param>
		public void Add(TypeInfoTable table)
		{
			// A name or type already present in this table makes Register throw.
			foreach (KeyValuePair<string, TypeInfoEntry> pair in table.m_nameToObject)
			{
				Register(pair.Value.ObjectType, pair.Key, pair.Value.CreateObject);
			}
		}

		/// <summary>
		/// Registers a mapping between a CLR type (class) and its serialization name.
		/// </summary>
		/// <param name="type">The CLR type (class) representing this mapping.</param>
		/// <param name="typeName">The serialization name.</param>
		/// <param name="createDelegate">A delegate (function) that is calling the (default) constructor of the <paramref name="type"/></param>
		public void Register(Type type, string typeName, CreateObjectDelegate createDelegate)
		{
			// Dictionary.Add throws ArgumentException on a duplicate name or type.
			m_nameToObject.Add(typeName, new TypeInfoEntry(type, createDelegate));
			m_objectToName.Add(type, typeName);
			m_objectToCreator.Add(type, createDelegate);
		}

		/// <summary>
		/// Gets the "default" constructor (called a Delegate in .NET Framework) for a particular serialization name.
		/// </summary>
		/// <param name="typeName">The serialization name.</param>
		public CreateObjectDelegate GetCreateDelegate(string typeName)
		{
			// Null when the name is not registered; GetTypeByTypeName falls back further, this
			// does not.
			TypeInfoEntry info;
			if (m_nameToObject.TryGetValue(typeName, out info))
				return info.CreateObject;
			return null;
		}

		/// <summary>
		/// Gets the "default" constructor (called a Delegate in .NET Framework) for a particular CLR type (class).
		/// </summary>
		/// <param name="type">The CLR type.</param>
		/// <returns>The delegate (function) to invoke for calling default (i.e., without parameter) constructor.</returns>
		public CreateObjectDelegate GetCreateDelegate(Type type)
		{
			CreateObjectDelegate result;
			if (m_objectToCreator.TryGetValue(type, out result))
				return result;
			return null;
		}

		/// <summary>
		/// Gets the serialization name of a particular CLR type (class).
		/// </summary>
		/// <param name="type">The CLR type.</param>
		/// <returns>The serialization name, as registered in this class (TypeInfoTable).</returns>
		public string GetTypeNameByType(Type type)
		{
			string result;
			if (m_objectToName.TryGetValue(type, out result))
				return result;
			// An unregistered type goes by its full name; for a type in a namespace that contains
			// '.', so GetTypeByTypeName finds it again through GetTypeIndirect.
			return type.FullName;
		}

		/// <summary>
		/// Gets a CLR type (class) of a particular serialization name.
		/// </summary>
		/// <param name="typeName">The serialization name.</param>
		/// <returns>The CLR Type.</returns>
		public Type GetTypeByTypeName(string typeName)
		{
			TypeInfoEntry te;
			if (m_nameToObject.TryGetValue(typeName, out te))
				return te.ObjectType;
			return GetTypeIndirect(typeName);
		}
	}
}
