using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.IO;
using System.Windows.Forms;
using C1.Win.C1Themes;
using C1.Win.C1Themes.Serialization;
using C1.Win.C1Themes.Utils;

#region Theme operations

#region Operation data scheme / ThemeOperation
/// <summary>
/// Base class for a single operation that updates an old theme to the new one.
/// </summary>
internal abstract class ThemeOperation : ISerializable
{
	#region This -> ThemeOperation [ ISerializable implementation, defaults ]

	/// <summary>
	/// See documentation for ISerializable.
	/// </summary>
	public abstract void Reset();

	/// <summary>
	/// Applies this operation.
	/// </summary>
	/// <param name="oldTheme">Old theme to be updated to the new one.</param>
	/// <param name="newTheme">New theme as update target.</param>
	/// <param name="list">The operation list this operation belongs to.</param>
	public abstract void Apply(C1Theme oldTheme, C1Theme newTheme, ThemeOperationList list);

	/// <summary>
	/// See documentation for ISerializable class.
	/// </summary>
	/// <param name="owner">See documentation for ISerializable class.</param>
	/// <param name="propName">See documentation for ISerializable class.</param>
	/// <param name="type">See documentation for ISerializable class.</param>
	/// <param name="valueString">See documentation for ISerializable class.</param>
	public virtual void ReadProp(Serializer owner, string propName, Type type, string valueString)
	{
		// Any property name a subclass does not handle ends here, so an unknown attribute in the
		// operation data stops reading and reports the reader position.
		throw new SerializerException(string.Format("Unknown property [{0}].", propName), owner.Reader);
	}

	/// <summary>
	/// See documentation for ISerializable class.
	/// </summary>
	/// <param name="owner">See documentation for ISerializable class.</param>
	public virtual void Write(Serializer owner)
	{
		// Operation data is only read; writing it is not supported.
		throw new EShouldNeverBeHere();
	}

	public virtual void AfterDeserialization(Serializer owner)
	{
	}

	#endregion

	#region This -> ThemeOperation [ internal methods & operations ]

	/// <summary>
	/// Looks up one item per side. A side whose theme or path is null is skipped and its out value
	/// stays null, yet the result can still be true, so callers that use both items must pass both
	/// paths. Returns false when a given path is not found.
	/// </summary>
	protected bool TryGetItemPair(C1Theme owner, string ownerPath, C1Theme newTheme, string newPath, out ThemeItem ownerItem, out ThemeItem newThemeItem)
	{
		ownerItem = null;
		newThemeItem = null;

		if (owner != null && ownerPath != null)
		{
			ownerItem = owner.Children.GetItemByPath(ownerPath);
			if (ownerItem == null)
				return false;
		}
		if (newTheme != null && newPath != null)
		{
			newThemeItem = newTheme.Children.GetItemByPath(newPath);
			if (newThemeItem == null)
				return false;
		}

		if (ownerItem != null
			&& newThemeItem != null)
		{
			// Items of different types pair up only when the new item can reference the old one.
			if (ownerItem.GetType() != newThemeItem.GetType()
				&& !newThemeItem.CanReference(ownerItem))
			{
				return false;
			}
		}
		return true;
	}

	protected void SetReferenceByPath(C1Theme theme, string path, ThemeItem reference)
	{
		ThemeItem target = theme.Children.GetItemByPath(path);
		if (target == null)
			return;

		MakeReference(target, reference);
	}

	protected void SetPathReference(C1Theme theme, ThemeItem themeItem, string path)
	{
		ThemeItem reference = theme.Children.GetItemByPath(path);
		if (reference == null)
			return;

		MakeReference(themeItem, reference);
	}

	/// <summary>
	/// When CanReference refuses, the item is left unchanged; otherwise its own value is cleared
	/// first so that only the reference remains.
	/// </summary>
	protected void MakeReference(ThemeItem item, ThemeItem reference)
	{
		if (!item.CanReference(reference))
			return;

		item.MakeEmpty();
		item.Ref = reference;
	}
	#endregion

	private bool mReferencesEnabled = true;

	protected bool ReferencesEnabled
	{
		get { return mReferencesEnabled; }
		set { mReferencesEnabled = value; }
	}

	/// <summary>
	/// The Conditional attribute removes calls to this method, arguments included, from builds
	/// without DEBUG defined.
	/// </summary>
	[Conditional("DEBUG")]
	protected void DebugLog(string format, params string[] args)
	{
		if (!ReferencesEnabled)
			return;
	}
}
#endregion

#region Operation data scheme / UpdateRefsOperation

/// <remarks>
/// This operation redirects references of an item in the old theme to an item in the new theme.
/// 
///		Old = '\' separated path in the old theme
///		New = '\' separated path in the new theme
/// 
/// When both paths end with '\', both items are looked up and the item and all its
/// sub-items with the same name are redirected. When neither path ends with '\',
/// the paths are redirected as they are.
/// </remarks>
internal class UpdateRefsOperation : ThemeOperation
{
	private const string OLD = "Old";
	private const string NEW = "New";

	private ThemeOperationList mList;
	private string mOldValue, mNewValue;

	public override void Reset()
	{
		OldValue = null;
		NewValue = null;
	}

	public override void ReadProp(Serializer owner, string propName, Type type, string valueString)
	{
		switch (propName)
		{
			case OLD: OldValue = owner.ReadString(); break;
			case NEW: NewValue = owner.ReadString(); break;
			default:
				base.ReadProp(owner, propName, type, valueString);
				break;
		}
	}

	protected string OldValue
	{
		get { return mOldValue; }
		private set { mOldValue = value; }
	}

	protected string NewValue
	{
		get { return mNewValue; }
		private set { mNewValue = value; }
	}

	public override void Apply(C1Theme oldTheme, C1Theme newTheme, ThemeOperationList list)
	{
		AttachList(list);

		// A trailing '\' marks a group. Only matching forms do anything: two groups redirect item
		// trees, two plain paths add one redirect, and a mix adds nothing.
		bool oldIsGroup = OldValue[OldValue.Length - 1] == '\\';
		bool newIsGroup = NewValue[NewValue.Length - 1] == '\\';

		if (oldIsGroup && newIsGroup)
		{
			ThemeItem oldItem, newItem;
			// Both group paths must resolve and pass the type check, otherwise nothing is
			// recorded.
			if (TryGetItemPair(oldTheme, OldValue, newTheme, NewValue, out oldItem, out newItem))
				RedirectItems(oldItem, newItem);
		}
		else if (!oldIsGroup && !newIsGroup)
		{
			// Plain paths are recorded without being looked up; they are resolved only when
			// ThemeOperationList.ApplyAll applies the collected mappings.
			AddRedirect(OldValue, NewValue);
		}

		// mList is set only for the duration of Apply; AddRedirect and RedirectItems rely on it
		// being attached.
		DetachList();
	}

	protected void AttachList(ThemeOperationList list)
	{
		mList = list;
	}

	protected void DetachList()
	{
		mList = null;
	}

	private void AddRedirect(string oldPath, string newPath)
	{
		mList.AddPathRedirect(oldPath, newPath);
	}

	/// <summary>
	/// Records old full name to new full name for this pair, then walks the old item's children.
	/// </summary>
	private void RedirectItems(ThemeItem oldItem, ThemeItem newItem)
	{
		if (oldItem == null || newItem == null)
			return;

		mList.AddPathRedirect(oldItem.FullName, newItem.FullName);

		if (!oldItem.HasChildren)
			return;

		// do recursively
		foreach (ThemeItem subItem in oldItem.Children)
		{
			// Sub-items are matched by name under the new item; an old sub-item without a namesake
			// is skipped together with everything below it.
			ThemeItem newSubItem = newItem.Children.GetItemByPath(subItem.Name);
			if (newSubItem != null)
			{
				RedirectItems(subItem, newSubItem);
			}
		}
	}
}
#endregion

#region Operation data scheme / CopyValueOperation

/// <remarks>
/// This operation copies the value of the item given by Old in the old theme
/// to the item given by New in the new theme. When UpdateRefs is set, the
/// references are redirected afterwards as done by <see cref="UpdateRefsOperation"/>.
/// </remarks>
internal class CopyValueOperation : UpdateRefsOperation
{
	#region CopyValueOperation / [ new attributes ]
	/// <summary>
	/// Specifies whether references are updated as done by <see cref="UpdateRefsOperation"/>.
	/// </summary>
	private const string UPDATEREFS = "UpdateRefs";

	private bool mUpdateRefs;

	#endregion

	public override void Reset()
	{
		base.Reset();
		UpdateRefs = false;
	}

	public override void ReadProp(Serializer owner, string propName, Type type, string valueString)
	{
		if (propName == UPDATEREFS)
		{
			UpdateRefs = owner.ReadBool();
			return;
		}

		base.ReadProp(owner, propName, type, valueString);
	}

	protected bool UpdateRefs
	{
		get { return mUpdateRefs; }
		private set { mUpdateRefs = value; }
	}

	public override void Apply(C1Theme oldTheme, C1Theme newTheme, ThemeOperationList list)
	{
		ThemeItem oldItem, newItem;

		// Nothing happens when either path is missing in its theme or the two types do not pair
		// up.
		if (!TryGetItemPair(oldTheme, OldValue, newTheme, NewValue, out oldItem, out newItem))
			return;

		newItem.AssignValueFrom(oldItem);
		newItem.RedirectReferences(newTheme);

		// fix up local references
		ReferencesEnabled = false;
		// An item at the old path that also exists in the new theme is turned into a reference to
		// the item now holding the copied value, when CanReference allows it.
		SetReferenceByPath(newTheme, OldValue, newItem);
		ReferencesEnabled = true;

		// optional: specified by attribute
		if (UpdateRefs)
			base.Apply(oldTheme, newTheme, list);
	}
}
#endregion

#region Operation data scheme / RemoveOperation

/// <summary>
/// This operation removes single path.
/// 
///		Path = '\' separated path being removed.
/// 
/// </summary>
internal class RemoveOperation : ThemeOperation
{
	private const string PATH = "Path";

	private string mPath, mParentPath, mItemName;

	public override void Reset()
	{
		ParentPath = null;
	}

	public override void ReadProp(Serializer owner, string propName, Type type, string valueString)
	{
		if (propName == PATH)
		{
			FullPath = owner.ReadString();

			// got parent and item
			int index = FullPath.LastIndexOf('\\');
			if (index >= 0)
			{
				ParentPath = FullPath.Substring(0, index);
				ItemName = FullPath.Substring(index + 1);
			}
		}
		else
			base.ReadProp(owner, propName, type, valueString);
	}

	protected string FullPath
	{
		get { return mPath; }
		private set { mPath = value; }
	}

	protected string ParentPath
	{
		get { return mParentPath; }
		private set { mParentPath = value; }
	}

	protected string ItemName
	{
		get { return mItemName; }
		private set { mItemName = value; }
	}

	public override void Apply(C1Theme oldTheme, C1Theme newTheme, ThemeOperationList list)
	{
		ThemeItem oldItem, newItem;

		// this operation works on the new theme
		if (!TryGetItemPair(null, null, newTheme, FullPath, out oldItem, out newItem))
			return;

		// collecting linked items up to the bottom
		List<ThemeItem> linked = new List<ThemeItem>();
		newItem.GetLinkedItems(linked, true, true);

		// releasing all linked items
		foreach (ThemeItem release in linked)
		{
			// Linked items are emptied before the removal, so none is left pointing at an item
			// that is no longer in the tree.
			release.MakeEmpty();
		}

		// removing item
		ThemeItem newParent = newTheme.Children.GetItemByPath(ParentPath);
		// Removal goes through the parent's children by name; a parent without children is left as
		// it is.
		if (newParent != null && newParent.HasChildren)
			newParent.Children.Remove(ItemName);
	}
}
#endregion

#region Operation data scheme / ChangeReferenceOperation

/// <summary>
/// This operation changes the specified path to reference the 
/// specfied reference item.
/// 
///		Path = path being changed.
///		Old  = reference item value that was set by the Path attribute
///		New  = reference item to set item referred by the Path attribute
/// 
/// </summary>
internal class ChangeReferenceOperation : ThemeOperation
{
	private const string PATH = "Path";
	private const string OLD = "Old";
	private const string NEW = "New";

	private string mPath, mOldValue, mNewValue;

	public override void Reset()
	{
		SourcePath = null;
		OldTargetPath = null;
		NewTargetPath = null;
	}

	public override void ReadProp(Serializer owner, string propName, Type type, string valueString)
	{
		switch (propName)
		{
			case PATH: SourcePath = owner.ReadString(); break;
			case OLD: OldTargetPath = owner.ReadString(); break;
			case NEW: NewTargetPath = owner.ReadString(); break;
			default:
				base.ReadProp(owner, propName, type, valueString);
				break;
		}
	}

	protected string SourcePath
	{
		get { return mPath; }
		private set { mPath = value; }
	}

	protected string OldTargetPath
	{
		get { return mOldValue; }
		private set { mOldValue = value; }
	}

	protected string NewTargetPath
	{
		get { return mNewValue; }
		private set { mNewValue = value; }
	}

	/// <summary>
	/// The same SourcePath is looked up in both themes. The reference is switched to NewTargetPath
	/// only when the new item still points at what OldTargetPath gives; an item pointing elsewhere
	/// is left as it is.
	/// </summary>
	public override void Apply(C1Theme oldTheme, C1Theme newTheme, ThemeOperationList list)
	{
		ThemeItem oldItem, newItem;

		// from the path and previous reference, find reference item
		if (!TryGetItemPair(oldTheme, SourcePath, newTheme, SourcePath, out oldItem, out newItem))
			return;

		// referenced by the old item
		ThemeItem itemNewReference = newTheme.Children.GetItemByPath(OldTargetPath);

		// when reference item is not changed, update item
		if (newItem.Ref == itemNewReference)
		{
			// when the new reference is not null
			if (itemNewReference != null || string.IsNullOrEmpty(OldTargetPath))
				SetPathReference(newTheme, newItem, NewTargetPath);

			// when the new reference is null, check the reference in the old theme
			else if (oldItem != null)
			{
				// When OldTargetPath gives no item in the new theme, the old theme decides: the
				// switch happens only if the old item referenced an existing item at that path.
				ThemeItem oldReference = oldTheme.Children.GetItemByPath(OldTargetPath);
				if (oldItem.Ref == oldReference
					&& oldReference != null)
					SetPathReference(newTheme, newItem, NewTargetPath);
			}
		}
	}
}
#endregion

#region Operation data scheme / SetIfEmptyOrDefaultOperation

/// <summary>
/// This operation sets the specified value or reference if the current property
/// value is default or empty.
/// 
/// 	Old					= path of the item in the old theme being checked.
/// 	New					= path of the item in the new theme being changed.
/// 	DefaultValue		= (serialized string) the property value that is being default value.
/// 	NewValue			= (serialized string) new value to set
/// 	DefaultReference	= path of the reference item that is being default reference.
/// 	NewReference		= path of the new reference item to set
/// </summary>
internal class SetIfEmptyOrDefaultOperation : ThemeOperation
{
	private const string OLD = "Old";
	private const string NEW = "New";
	private const string DEFVALUE = "DefaultValue";
	private const string NEWVALUE = "NewValue";
	private const string DEFREF = "DefaultReference";
	private const string NEWREF = "NewReference";

	private string mSourcePath, mTargetPath, mDefaultValue, mNewValue, mDefReference, mNewReference;

	public override void Reset()
	{
		ConditionSourcePath = null;
		ConditionTargetPath = null;
		ConditionDefaultText = null;
		AssignValueText = null;
		ConditionReferencePath = null;
		AssignReferencePath = null;
	}

	public override void ReadProp(Serializer owner, string propName, Type type, string valueString)
	{
		switch (propName)
		{
			case OLD: ConditionSourcePath = owner.ReadString(); break;
			case NEW: ConditionTargetPath = owner.ReadString(); break;
			case DEFVALUE: ConditionDefaultText = owner.ReadString(); break;
			case NEWVALUE: AssignValueText = owner.ReadString(); break;
			case DEFREF: ConditionReferencePath = owner.ReadString(); break;
			case NEWREF: AssignReferencePath = owner.ReadString(); break;
			default:
				base.ReadProp(owner, propName, type, valueString);
				break;
		}
	}

	protected string ConditionSourcePath
	{
		get { return mSourcePath; }
		private set { mSourcePath = value; }
	}

	protected string ConditionTargetPath
	{
		get { return mTargetPath; }
		private set { mTargetPath = value; }
	}

	protected string ConditionDefaultText
	{
		get { return mDefaultValue; }
		private set { mDefaultValue = value; }
	}

	protected string AssignValueText
	{
		get { return mNewValue; }
		private set { mNewValue = value; }
	}

	protected string ConditionReferencePath
	{
		get { return mDefReference; }
		private set { mDefReference = value; }
	}

	protected string AssignReferencePath
	{
		get { return mNewReference; }
		private set { mNewReference = value; }
	}

	/// <summary>
	/// Only ThicknessProp text is parsed: "5" gives Padding(5) on all sides, "1,2,3,4" gives left
	/// 1, top 2, right 3, bottom 4. Other part counts and other types give null; a non-numeric part
	/// makes int.Parse throw FormatException.
	/// </summary>
	private object GetPropValue(string value, Type type)
	{
		if (value == null)
			return null;

		if (type == typeof(ThicknessProp))
		{
			string[] ss = value.Split(new char[] { ',' });
			if (ss.Length == 1)
				return new Padding(int.Parse(ss[0]));
			else if (ss.Length == 4)
				return new Padding(int.Parse(ss[0]), int.Parse(ss[1]), int.Parse(ss[2]), int.Parse(ss[3]));
			else
				return null;
		}

		return null;
	}

	/// <summary>
	/// Both paths must be given, since both items are used. The new item is changed when the old
	/// one is empty, holds the default value, or references the default reference item.
	/// </summary>
	public override void Apply(C1Theme oldTheme, C1Theme newTheme, ThemeOperationList list)
	{
		ThemeItem oldItem, newItem;

		if (!TryGetItemPair(oldTheme, ConditionSourcePath, newTheme, ConditionTargetPath, out oldItem, out newItem))
			return;

		// when the value is not default nor empty, quit
		if (!oldItem.IsEmpty)
		{
			object defValue = GetPropValue(ConditionDefaultText, oldItem.GetType());
			ThemePropBase oldProp = oldItem as ThemePropBase;
			// An old item that is not a ThemePropBase counts as default whenever the default value
			// text parses.
			bool isDefault = defValue != null && (oldProp == null || object.Equals(defValue, oldProp.Value));

			if (!isDefault)
			{
				if (ConditionReferencePath == null)
					return;

				ThemeItem defRef = oldTheme.Children.GetItemByPath(ConditionReferencePath);
				if (oldItem.Ref != defRef)
					return;
			}
		}

		// change
		if (AssignValueText != null)
		{
			ThemePropBase dest = newItem as ThemePropBase;
			if (dest != null)
			{
				dest.MakeEmpty();
				dest.Value = GetPropValue(AssignValueText, newItem.GetType());
				return;
			}
		}

		if (AssignReferencePath != null)
			SetPathReference(newTheme, newItem, AssignReferencePath);
	}
}
#endregion

#endregion

#region Operation data scheme / ThemeOperationList
/// <summary>
/// Root of the operation data scheme.
/// A list of operations and the path redirections collected while applying them.
/// </summary>
internal class ThemeOperationList : List<ThemeOperation>, ISerializable
{
	#region This -> ThemeOperationList [ ISerializable implementation ]

	/// <summary>
	/// See documentation for ISerializable.
	/// </summary>
	public void Reset()
	{
		Clear();
	}

	/// <summary>
	/// See documentation for ISerializable class.
	/// </summary>
	/// <param name="owner">See documentation for ISerializable class.</param>
	/// <param name="propName">See documentation for ISerializable class.</param>
	/// <param name="type">See documentation for ISerializable class.</param>
	/// <param name="valueString">See documentation for ISerializable class.</param>
	public void ReadProp(Serializer owner, string propName, Type type, string valueString)
	{
		// Every child element is read as an object; objects that are not operations are dropped.
		ThemeOperation operation = owner.ReadObject() as ThemeOperation;

		if (operation == null)
			return;

		Add(operation);
	}

	/// <summary>
	/// See documentation for ISerializable class.
	/// </summary>
	/// <param name="owner">See documentation for ISerializable class.</param>
	public void Write(Serializer owner)
	{
		throw new EShouldNeverBeHere();
	}

	public void AfterDeserialization(Serializer owner)
	{
	}

	#endregion

	#region This -> ThemeOperationList [ public methods & operations ]

	/// <summary>
	/// Updates the specified old theme to the new theme.
	/// </summary>
	/// <param name="oldTheme">Old theme to be updated to the new one.</param>
	/// <param name="newTheme">New theme as update target.</param>
	public void ApplyAll(C1Theme oldTheme, C1Theme newTheme)
	{
		// apply all operations
		foreach (ThemeOperation operation in this)
		{
			operation.Apply(oldTheme, newTheme, this);
		}

		// finally redirect all references to fix up all old local references
		foreach (KeyValuePair<string, string> mapping in mMapping)
			ApplyMapping(oldTheme, newTheme, mapping.Key, mapping.Value);

		// Cleared so that another ApplyAll starts with no mappings.
		mMapping.Clear();
	}

	/// <summary>
	/// Adds a mapping describing the relationship between old and new local reference item.
	/// </summary>
	/// <param name="oldItem">Full path name of the old item.</param>
	/// <param name="newItem">Full path name of the new item in the target theme.</param>
	public void AddPathRedirect(string oldItem, string newItem)
	{
		// Each old path may be redirected once; Dictionary.Add throws ArgumentException on a
		// repeat.
		mMapping.Add(oldItem, newItem);
	}

	/// <summary>
	/// Loads an operation list from a manifest resource of this assembly.
	/// </summary>
	/// <param name="resourceName">Name of the manifest resource.</param>
	/// <returns>The loaded list, or null when the resource does not exist.</returns>
	public static ThemeOperationList LoadFromResource(string resourceName)
	{
		// Read from the assembly that defines C1Theme, not the calling one.
		Stream stream = typeof(C1Theme).Assembly.GetManifestResourceStream(resourceName);
		if (stream == null)
			return null;

		try
		{
			ThemeSerializer2 serializer = new ThemeSerializer2();
			ThemeOperationList list = new ThemeOperationList();
			serializer.Read(list, stream);
			return list;
		}
		finally
		{
			// The stream is disposed even when reading throws; the exception still reaches the
			// caller.
			stream.Dispose();
		}
	}
	#endregion

	#region This -> ThemeOperationList [ internal methods & operations ]

	/// <summary>
	/// Every item GetLinkedItems collects for the old reference is found in the new theme, emptied
	/// and pointed at newReference. Example: a linked item "P\Q" that has its own redirect to "R\Q"
	/// is updated at "R\Q".
	/// </summary>
	private void ApplyMapping(C1Theme oldTheme, C1Theme newTheme, string oldItem, string newItem)
	{
		ThemeItem oldReference = oldTheme.Children.GetItemByPath(oldItem);
		if (oldReference == null)
			return;
		ThemeItem newReference = newTheme.Children.GetItemByPath(newItem);

		List<ThemeItem> linked = new List<ThemeItem>();

		oldReference.GetLinkedItems(linked, true, true);

		foreach (ThemeItem oldLinked in linked)
		{
			string path = oldLinked.FullName;
			if (mMapping.ContainsKey(path))
				path = mMapping[path];

			ThemeItem newLinked = newTheme.Children.GetItemByPath(path);
			if (newLinked != null)
			{
				newLinked.MakeEmpty();
				newLinked.Ref = newReference;
			}
		}
	}

	#endregion

	#region ThemeOperationList / privates

	private Dictionary<string, string> mMapping = new Dictionary<string, string>();

	#endregion

	#region Operation data scheme / ThemeSerializer2

	/// <summary>
	/// Factory for the operation data structure.
	/// </summary>
	private class ThemeSerializer2 : Serializer
	{
		private static readonly TypeInfoTable xtt;

		#region ThemeSerializer2 / [ static constructor ]
		static ThemeSerializer2()
		{
			xtt = new TypeInfoTable();

			// Each tag names an element in the operation data; Register throws when a tag or type
			// repeats.
			xtt.Register(typeof(CopyValueOperation), "CopyValue", delegate () { return new CopyValueOperation(); });
			xtt.Register(typeof(UpdateRefsOperation), "UpdateRefs", delegate () { return new UpdateRefsOperation(); });
			xtt.Register(typeof(RemoveOperation), "Remove", delegate () { return new RemoveOperation(); });
			xtt.Register(typeof(ChangeReferenceOperation), "ChangeReference", delegate () { return new ChangeReferenceOperation(); });
			xtt.Register(typeof(SetIfEmptyOrDefaultOperation), "SetIfEmptyOrDefault", delegate () { return new SetIfEmptyOrDefaultOperation(); });
		}

		#endregion

		#region Serializer / [ [ abstract ] implementation ]
		/// <summary>
		/// Operation data carries paths as plain strings, so serializer references resolve to
		/// nothing.
		/// </summary>
		protected override object GetReferenceValue(string path)
		{
			return null;
		}

		protected override string GetReferencePath(object value)
		{
			return null;
		}
		#endregion

		#region ThemeSerializer2 / [ public properties ]

		/// <remarks>
		/// Provide XML tags for elements to xml reader.
		/// </remarks>
		public override TypeInfoTable TypeInfoTable { get { return xtt; } }

		#endregion
	}

	#endregion
}
#endregion
