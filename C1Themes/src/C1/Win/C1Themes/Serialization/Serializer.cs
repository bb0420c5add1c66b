using System;
using System.Collections.Generic;
using System.Text;
using System.Xml;
using System.IO;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.ComponentModel;
using System.Globalization;
using System.Reflection;
using System.Collections;
using System.Windows.Forms;
using C1.Win.C1Themes.Utils;

#pragma warning disable 1591

namespace C1.Win.C1Themes.Serialization
{
    /// <summary>
    /// Base class that writes objects to XML and reads them back.
    /// </summary>
    [EditorBrowsable(EditorBrowsableState.Never)]
    public abstract class Serializer
    {
        #region consts & statics

        public const string c_NameAttrName = "Name";
        public const string c_DocVersionAttrName = "DocVersion";
        private const string c_TypeAttrName = "Type";
        private const string c_NullAttrName = "Null";

        static string s_ISerializeableTypeStr;

        /// <summary>
        /// Used when the root element carries no DocVersion attribute.
        /// </summary>
        static readonly C1ThemeVersion s_defDocVersion = new C1ThemeVersion("0.0", "0.0.0.0");

        internal const string WarningsCategory = "Warnings";
        internal const string BackgroundConversionCategory = "Background convertion";

        #endregion

        #region ctors

        static Serializer()
        {
            // The full name, namespace plus type name, is what Type.GetInterface matches against.
            // It is matched case-sensitively because ignoreCase is false below.
            s_ISerializeableTypeStr = typeof(ISerializable).Namespace + "." + typeof(ISerializable).Name;
        }

        protected Serializer()
        {
        }

        #endregion

        #region public

        #region public abstract

        /// <summary>
        /// Returns the path of some object for use in method WriteRefProp.
        /// </summary>
        /// <param name="refValue">Referred object.</param>
        /// <returns>Path.</returns>
        protected abstract string GetReferencePath(object refValue);

        /// <summary>
        /// Returns the referred object for the specified path.
        /// </summary>
        /// <param name="refPath">Path.</param>
        /// <returns>Referred object.</returns>
        protected abstract object GetReferenceValue(string refPath);

        #endregion

        #region public virtual

        #region public

        /// <summary>
        /// Returns the current document version.
        /// </summary>
        /// <returns>Current document version.</returns>
        public C1ThemeVersion DocVersion
        {
            get
            {
                return m_docVersion;
            }
        }

        /// <summary>
        /// Returns the default document version.
        /// </summary>
        /// <returns>Default document version.</returns>
        protected virtual C1ThemeVersion GetDefDocVersion()
        {
            // Also the fallback when the root's DocVersion cannot be parsed.
            return s_defDocVersion;
        }

        /// <summary>
        /// Checks the document version.
        /// </summary>
        protected virtual void CheckDocVersion()
        {
        }

        /// <summary>
        /// Creates an instance of the specified type.
        /// </summary>
        /// <param name="type">Type.</param>
        /// <returns>Created object.</returns>
        public object CreateObject(System.Type type)
        {
            // A create delegate from the table takes precedence. Otherwise Activator needs a
            // public parameterless constructor.
            var createDelegate = TypeInfoTable.GetCreateDelegate(type);
            if (createDelegate != null)
                return createDelegate();
            return Activator.CreateInstance(type);
        }

        public string GetTypeNameByType(System.Type type)
        {
            if (!type.IsGenericType)
                return TypeInfoTable.GetTypeNameByType(type);

            // A generic type is written as the table name of its definition followed by each
            // argument's table name, joined by '-'. Arguments are looked up directly in the table,
            // not through this method, so the table must list each argument type itself. Table
            // names must not contain '-'.
            var genTypeName = new StringBuilder(TypeInfoTable.GetTypeNameByType(type.GetGenericTypeDefinition()));
            foreach (var argType in type.GetGenericArguments())
            {
                genTypeName.Append('-');
                genTypeName.Append(TypeInfoTable.GetTypeNameByType(argType));
            }
            return genTypeName.ToString();
        }

        public virtual System.Type GetTypeByTypeName(string typeName)
        {
            if (string.IsNullOrEmpty( typeName)) return null;

            // Everything before the first '-' is the definition, and the rest is split into
            // arguments: "X-Y-Z" gives X with arguments Y and Z. An unknown part gives null, and a
            // wrong argument count makes MakeGenericType throw ArgumentException.
            int genIdx = typeName.IndexOf('-');
            if (genIdx < 0)
                return TypeInfoTable.GetTypeByTypeName(typeName);

            var genType = TypeInfoTable.GetTypeByTypeName(typeName.Substring(0, genIdx));
            if (genType == null || !genType.IsGenericType)
                return null;
            var argTypeNames = typeName.Substring(genIdx + 1).Split('-');
            var argTypes = new System.Type[argTypeNames.Length];

            for (int i = 0; i < argTypeNames.Length; i++)
            {
                argTypes[i] = TypeInfoTable.GetTypeByTypeName(argTypeNames[i]);
                if (argTypes[i] == null)
                    return null;

            }
            return genType.MakeGenericType(argTypes);
        }

        /// <summary>
        /// Returns the information table containing the standard types. 
        /// Required for supporting Save and Load objects. 
        /// Override in the inherited classes to extend with custom TypeInfoItem. 
        /// </summary>
        /// <returns>The information table containing the standard types.</returns>
        public virtual TypeInfoTable TypeInfoTable
        {
            // The base returns null. Derived classes must override this, since CreateObject and
            // the type-name methods dereference it.
            get { return null; }
        }

        #endregion

        #region internal

        /// <summary>
        /// Creates a new indented XmlTextWriter for the specified stream.
        /// </summary>
        /// <param name="stream">Stream to write to.</param>
        /// <returns>Created instance.</returns>
        public static XmlWriter CreateXmlWriter(Stream stream)
        {
            // Indentation adds whitespace only between elements and does not split elements that
            // hold text. The read methods skip whitespace nodes between elements.
            return new XmlTextWriter(stream, Encoding.UTF8) { Formatting = Formatting.Indented, Indentation = 2 };
        }

        #endregion

        #endregion

        #endregion


        #region fields

        private Dictionary<string, string> m_currentNodeAttrs = new Dictionary<string, string>();

        private XmlWriter m_writer;

        private XmlReader m_reader;

        private ISerializable m_obj;

        private C1ThemeVersion m_docVersion;

        private bool m_isCurrNodeEmpty;

        private string m_currNodeName;

        private int m_currNodeDepth;

        private string m_childObjectName;

        private string m_nodeType;

        private bool m_isNullVal;

        private string m_currAttrValue;

        private ResolveReferenceDelegate m_resolveReference;

        // references for resolving after Read
        private List<ReferenceEntry> m_refs = new List<ReferenceEntry>();

        private SerializerLog m_log = new SerializerLog();
        #endregion


        #region private

        private ElementScope CreateElementScope()
        {
            return new ElementScope(this);
        }

        /// <summary>
        /// Splits the node's attributes into two groups. Null, Type, Name and DocVersion are kept
        /// in fields; all others go to m_currentNodeAttrs for ReadProp. If the element has any
        /// attributes, the reader is left on the last attribute, not on the element. That is why
        /// ReadString, ReadObject and ElementScope check for XmlNodeType.Attribute. DocVersion is
        /// used only when bReset is false, which only the root read in Read passes, so DocVersion
        /// attributes on nested elements are ignored.
        /// </summary>
        private void UseFromStringAttr(bool bReset)
        {
            m_currentNodeAttrs.Clear();

            m_childObjectName = null;
            m_nodeType = null;
            m_isNullVal = false;

            if (!Reader.MoveToFirstAttribute())
                return;

            do
            {
                switch (Reader.Name)
                {
                    case c_NullAttrName:
                        // Only "true", in any letter case, marks a null value. Other values are
                        // ignored.
                        m_isNullVal = string.Compare(Reader.Value, "true", true) == 0;
                        break;
                    case Serializer.c_TypeAttrName:
                        m_nodeType = Reader.Value;
                        break;
                    case Serializer.c_NameAttrName:
                        m_childObjectName = Reader.Value;
                        break;
                    case Serializer.c_DocVersionAttrName:
                        if (!bReset)
                            m_docVersion = C1ThemeVersion.Parse(Reader.Value, false, GetDefDocVersion());
                        break;
                    default:
                        // Well-formed XML cannot repeat an attribute name, and the dictionary is
                        // cleared for each node, so Add does not meet duplicates.
                        m_currentNodeAttrs.Add(Reader.Name, Reader.Value);
                        break;
                }
            } while (Reader.MoveToNextAttribute());
        }

        /// <summary>
        /// Moves the reader to the next node and reads the attributes of that node.
        /// </summary>
        /// <returns>False if there are no more nodes to read.</returns>
        private bool Next()
        {
            var res = Reader.Read();
            // The empty flag, name and depth are captured before UseFromStringAttr moves onto the
            // attributes. After that move, IsEmptyElement, Name and Depth would describe the
            // attribute, whose Depth is one deeper. These fields are updated even when Read
            // returns false at the end of input.
            m_isCurrNodeEmpty = Reader.IsEmptyElement;
            m_currNodeName = Reader.Name;
            m_currNodeDepth = Reader.Depth;
            UseFromStringAttr(true);
            return res;
        }

        private void DeserializeObj(ISerializable obj)
        {
            obj.Reset();

            try
            {
                // Each plain attribute is passed to ReadProp with m_currAttrValue set, so
                // ReadString returns the attribute text without moving the reader. ReadProp must
                // not move the reader here: Next clears the dictionary being enumerated, and the
                // enumeration would then throw.
                foreach (var kv in m_currentNodeAttrs)
                {
                    m_currAttrValue = kv.Value;
                    obj.ReadProp(this, kv.Key, null, null);
                }
            }
            finally
            {
                // Cleared even if ReadProp throws, so later reads use the reader again instead of
                // returning a stale attribute value.
                m_currAttrValue = null;
            }

            if (!m_isCurrNodeEmpty)
            {
                // Reads children until the first EndElement. That end tag is this object's closing
                // tag only if every ReadProp call consumed its child element through the child's
                // own end tag. Attribute is accepted as well as Element because Next leaves the
                // reader on the last attribute of a child that has attributes.
                while (Next())
                {
                    if (Reader.NodeType == XmlNodeType.EndElement)
                        break; // the end of the object tag

                    if (Reader.NodeType == XmlNodeType.Whitespace)
                        continue;

                    if (Reader.NodeType == XmlNodeType.Comment)
                        continue;

                    if (Reader.NodeType == XmlNodeType.Element ||
                        Reader.NodeType == XmlNodeType.Attribute)
                        obj.ReadProp(this, m_currNodeName, GetTypeByTypeName(m_nodeType), m_childObjectName);
                    else if (Reader.NodeType == XmlNodeType.Text)
                    {
                        // inner text
                        var objFromString = obj as ISerializableAsString;
                        // Text directly inside an object is valid only for ISerializableAsString.
                        // CDATA, processing instructions and any other node kind throw.
                        if (objFromString != null)
                            objFromString.FromString(this, Reader.Value);
                        else
                            throw new SerializerException( Reader);
                    }
                    else
                        throw new SerializerException(Reader);
                } // while(reader.Read())
            }

            // Runs only after all attributes and children have been read, and is not reached if
            // any of them threw.
            obj.AfterDeserialization(this);
        }

        private object CreateElement(System.Type type)
        {
            var value = ReadString();

            // Empty text gives null, even for value types.
            if (string.IsNullOrEmpty(value))
                return null;

            var converter = TypeDescriptor.GetConverter(type);
            if (converter == null || !converter.CanConvertFrom(typeof(string)))
                throw new SerializerException(string.Format(
                  Strings.InvalidString, value, type), Reader);

            // Uses the invariant culture, matching ToString(object), so text written on one
            // machine parses the same on another.
            return converter.ConvertFrom(null, System.Globalization.CultureInfo.InvariantCulture, value);
        }

        /// <summary>
        /// The element is named propName when one is given, otherwise the type name, and
        /// ReadObject(Type) then falls back to the element name to find the type. DocVersion and
        /// Name are written before any content because an XmlWriter rejects attributes after text
        /// or child elements.
        /// </summary>
        private void WriteObj(string propName, object value, bool writeType, C1ThemeVersion containerDocVersion)
        {
            // value == null
            if (value == null)
            {
                // A null value has no type to name the element after, so propName is required and
                // the element carries only Null="true".
                if (string.IsNullOrEmpty(propName))
                    throw new InvalidOperationException();

                Writer.WriteStartElement(propName);
                if (containerDocVersion != null)
                    Writer.WriteAttributeString(Serializer.c_DocVersionAttrName,
                      containerDocVersion.ToString());

                Writer.WriteAttributeString(Serializer.c_NullAttrName, "true");
                Writer.WriteEndElement();
                return;
            }

            System.Type objType = value.GetType();
            string objTypeName = GetTypeNameByType(objType);

            if (string.IsNullOrEmpty(propName))
            {
                Writer.WriteStartElement(objTypeName);
            }
            else
            {
                Writer.WriteStartElement(propName);
                if (writeType)
                    Writer.WriteAttributeString(Serializer.c_TypeAttrName, objTypeName);
            }

            if (containerDocVersion != null)
                Writer.WriteAttributeString(Serializer.c_DocVersionAttrName,
                  containerDocVersion.ToString());

            var namedSerializableObj = value as INamedSerializable;
            if (namedSerializableObj != null)
                Writer.WriteAttributeString(c_NameAttrName, namedSerializableObj.Name);

            var objIsSerializable = value as ISerializable;
            if (objIsSerializable != null)
            {
                var objIsSerializableAsString = objIsSerializable as ISerializableAsString;
                if (objIsSerializableAsString != null)
                {
                    // A null result from ToString(this) means the object has no plain-text form,
                    // so it is written as child elements instead.
                    var str = objIsSerializableAsString.ToString(this);
                    if (str != null)
                        Writer.WriteString(str);
                    else
                        objIsSerializable.Write(this);
                }
                else
                    objIsSerializable.Write(this);
            }
            else
            {
                var valAsStr = null as string;
                // These type checks are in the same order as the ones in ReadObject(Type). A type
                // added to one list needs the same entry in the other, or it goes through the type
                // converter on only one side. Image uses IsAssignableFrom so derived image classes
                // are included. float is not listed and goes through the type converter.
                if (objType == typeof(int))
                    valAsStr = IntToString((int)value);
                else if (objType == typeof(double))
                    valAsStr = DoubleToString((double)value);
                else if (objType == typeof(string))
                    valAsStr = (string)value;
                else if (objType == typeof(bool))
                    valAsStr = BoolToString((bool)value);
                else if (objType.IsEnum)
                    valAsStr = value.ToString();
                else if (objType == typeof(Blend))
                    valAsStr = BlendToString((Blend)value);
                else if (objType == typeof(ColorBlend))
                    valAsStr = ColorBlendToString((ColorBlend)value);
                else if (objType == typeof(Point))
                    valAsStr = PointToString((Point)value);
                else if (typeof(Image).IsAssignableFrom(objType))
                    valAsStr = ImageToString((Image)value);
                else
                    valAsStr = ToString(value);

                Writer.WriteString(valAsStr);
            }

            Writer.WriteEndElement();
        }

        #endregion

        #region public


        /// <summary>
        /// Runs once after the whole tree is read, in the order the references were added. The
        /// setter is called even when GetReferenceValue returns null.
        /// </summary>
        protected virtual void ResolveReferences()
        {
            foreach (var refData in m_refs)
            {
                var refObj = GetReferenceValue(refData.Path);
                refData.Setter(this, refObj);
            }
        }


        #region public Read

        /// <summary>
        /// Returns the content of the current XmlElement object as a string.
        /// </summary>
        /// <returns>XmlElement as textString.</returns>
        public string ReadString()
        {
            // A pending attribute value is returned without touching the reader.
            if (m_currAttrValue != null)
                return m_currAttrValue;

            if (Reader.NodeType == XmlNodeType.Attribute)
            {
                // An empty element that has attributes yields null.
                if (m_isCurrNodeEmpty)
                    return null;

                if (!Next())
                    throw new SerializerException(Reader);
            }
            else if (Reader.NodeType == XmlNodeType.Element)
            {
                // An empty element without attributes yields string.Empty. WriteStringProp writes
                // a null value as such an element, so null strings read back as "".
                if (Reader.IsEmptyElement)
                    return string.Empty;

                if (!Next())
                    throw new SerializerException(Reader);
            }
            else
                throw new SerializerException(Reader);

            // The element must hold exactly one Text node followed by its end tag. Whitespace,
            // comments, CDATA or child elements throw. The reader is left on the end tag:
            // <Width>12</Width> gives "12" and stops on </Width>.
            if (Reader.NodeType != XmlNodeType.Text)
                throw new SerializerException(Reader);

            var retVal = Reader.Value;

            if (!Next())
                throw new SerializerException( Reader);

            if (Reader.NodeType != XmlNodeType.EndElement)
                throw new SerializerException( Reader);

            return retVal;
        }

        private bool InInNodeTypesArr(XmlNodeType[] nodeTypes, XmlNodeType nodeType)
        {
            foreach (var tp in nodeTypes)
                if (tp == nodeType)
                    return true;
            return false;
        }

        /// <summary>
        /// Skips every node kind not listed, including whitespace and comments, and returns the
        /// kind it stopped on. Reaching the end of input throws instead of returning.
        /// </summary>
        private XmlNodeType WalkOnNodeTypes(params XmlNodeType[] nodeTypes)
        {
            do
            {
                if (!Next())
                    throw new SerializerException(Reader);
            } while (!InInNodeTypesArr(nodeTypes, Reader.NodeType));
            return Reader.NodeType;
        }

        /// <summary>
        /// Returns the child elements of the current XmlElement object as a list of strings.
        /// </summary>
        /// <returns>List of strings.</returns>
        public List<string> ReadStrings()
        {
            // A list cannot come from an attribute value. An empty element and an element with no
            // child elements both read back as null, so an empty list written by WriteStringsProp
            // comes back as null rather than as an empty list.
            if (m_currAttrValue != null)
                throw new SerializerException(Reader);

            if (m_isCurrNodeEmpty)
                return null;

            if (WalkOnNodeTypes(XmlNodeType.Element, XmlNodeType.EndElement) == XmlNodeType.EndElement)
                return null;

            var retVal = new List<string>();
            do
            {
                // Child element names are not checked, so any element counts as an item. A
                // self-closing item, which is how WriteStringsProp writes a null item, reads as
                // "".
                if (m_isCurrNodeEmpty)
                    retVal.Add(string.Empty);
                else
                {
                    if (WalkOnNodeTypes(XmlNodeType.Text, XmlNodeType.EndElement) == XmlNodeType.EndElement)
                        retVal.Add(string.Empty);
                    else
                    {
                        retVal.Add(Reader.Value);
                        // Moves past the item's end tag so the loop condition looks for the next
                        // item or for the list's end tag.
                        WalkOnNodeTypes(XmlNodeType.EndElement);
                    }
                }
            } while (WalkOnNodeTypes(XmlNodeType.Element, XmlNodeType.EndElement) != XmlNodeType.EndElement);

            return retVal;
        }

        /// <summary>
        /// Returns the Drawing2D.Blend object from the current XmlElement.
        /// </summary>
        /// <returns>Drawing2D.Blend.</returns>
        public Blend ReadBlend()
        {
            var value = ReadString();
            Blend retVal;
            if (!Utils.Utils.TryBlendFromString(value, out retVal))
                throw new SerializerException(string.Format(
                  Strings.InvalidString, value, typeof(Blend)), Reader);

            return retVal;
        }

        /// <summary>
        /// Returns the Drawing2D.ColorBlend object from the current XmlElement.
        /// </summary>
        /// <returns>Drawing2D.ColorBlend.</returns>
        public ColorBlend ReadColorBlend()
        {
            var value = ReadString();
            ColorBlend retVal;
            if (!Utils.Utils.TryColorBlendFromString(value, out retVal))
                throw new SerializerException(string.Format(
                  Strings.InvalidString, value, typeof(ColorBlend)), Reader);

            return retVal;
        }

        /// <summary>
        /// Returns the Point object from the current XmlElement.
        /// </summary>
        /// <returns>Point.</returns>
        public Point ReadPoint()
        {
            var value = ReadString();
            Point retVal;
            if (!Utils.Utils.TryPointFromString(value, out retVal))
                throw new SerializerException(string.Format(
                  Strings.InvalidString, value, typeof(Point)), Reader);

            return retVal;
        }

        /// <summary>
        /// Returns the Padding object from the current XmlElement.
        /// </summary>
        /// <returns>Padding.</returns>
        public Padding ReadPadding()
        {
            var value = ReadString();
            Padding retVal;
            if (!Utils.Utils.TryPaddingFromString(value, out retVal))
                throw new SerializerException(string.Format(
                  Strings.InvalidString, value, typeof(Padding)), Reader);

            return retVal;
        }

        /// <summary>
        /// Returns the Rectangle object from the current XmlElement.
        /// </summary>
        /// <returns>Rectangle.</returns>
        public Rectangle ReadRectangle()
        {
            var value = ReadString();
            Rectangle retVal;
            if (!Utils.Utils.TryRectangleFromString(value, out retVal))
                throw new SerializerException(string.Format(
                  Strings.InvalidString, value, typeof(Rectangle)), Reader);

            return retVal;
        }

        /// <summary>
        /// Returns the ThemeFont object from the current XmlElement.
        /// </summary>
        /// <returns>ThemeFont.</returns>
        public ThemeFont ReadFont()
        {
            var value = ReadString();
            ThemeFont retVal;
            if (!ThemeFont.TryParse(value, out retVal))
                throw new SerializerException(string.Format(
                  Strings.InvalidString, value, typeof(ThemeFont)), Reader);

            return retVal;
        }

        /// <summary>
        /// Returns the Image object from the current XmlElement.
        /// </summary>
        /// <returns>Image.</returns>
        public Image ReadImage()
        {
            var value = ReadString();
            if (string.IsNullOrEmpty(value))
                return null;
            // Invalid base64 throws FormatException from Convert, not SerializerException. An
            // empty or self-closing element yields null, matching ImageToString, which writes null
            // for a null image.
            return Utils.Utils.LoadImageFromMemory(Convert.FromBase64String(value));
        }

        /// <summary>
        /// Returns the Icon object from the current XmlElement.
        /// </summary>
        /// <returns>Icon.</returns>
        public Icon ReadIcon()
        {
            var value = ReadString();
            if (string.IsNullOrEmpty(value))
                return null;
            return Utils.Utils.LoadIconFromMemory(Convert.FromBase64String(value));
        }

        /// <summary>
        /// Returns the Double object from the current XmlElement.
        /// </summary>
        /// <returns>Double.</returns>
        public double ReadDouble()
        {
            var value = ReadString();

            double retVal;
            // NumberStyles.Any with the invariant culture also accepts thousands separators and
            // exponents, so "1,000.5" reads as 1000.5. Null or empty text fails the parse and
            // throws.
            if (!double.TryParse(value, NumberStyles.Any, System.Globalization.CultureInfo.InvariantCulture,
              out retVal))
                throw new SerializerException(string.Format(
                  Strings.InvalidString, value, typeof(double)), Reader);

            return retVal;
        }

        /// <summary>
        /// Returns the Float object from the current XmlElement.
        /// </summary>
        /// <returns>Float.</returns>
        public float ReadFloat()
        {
            var value = ReadString();

            float retVal;
            if (!float.TryParse(value, NumberStyles.Any, System.Globalization.CultureInfo.InvariantCulture,
              out retVal))
                throw new SerializerException(string.Format(
                  Strings.InvalidString, value, typeof(float)), Reader);

            return retVal;
        }

        /// <summary>
        /// Returns the Int object from the current XmlElement.
        /// </summary>
        /// <returns>Int.</returns>
        public int ReadInt()
        {
            var value = ReadString();

            int retVal;
            // With NumberStyles.Any a decimal point is allowed as long as the fraction is zero:
            // "12.0" reads as 12, while "12.5" throws.
            if (!int.TryParse(value, NumberStyles.Any, System.Globalization.CultureInfo.InvariantCulture,
              out retVal))
                throw new SerializerException(string.Format(
                  Strings.InvalidString, value, typeof(int)), Reader);

            return retVal;
        }

        /// <summary>
        /// Returns the Bool object from the current XmlElement.
        /// </summary>
        /// <returns>Bool.</returns>
        public bool ReadBool()
        {
            var value = ReadString();
            bool retVal;
            if (!Utils.Utils.TryBoolFromString(value, out retVal))
                throw new SerializerException(string.Format(
                  Strings.InvalidString, value, typeof(bool)), Reader);

            return retVal;
        }

        /// <summary>
        /// Returns the Color object from the current XmlElement.
        /// </summary>
        /// <returns>Color.</returns>
        public Color ReadColor()
        {
            return Utils.Utils.ColorFromString(ReadString());
        }

        /// <summary>
        /// Returns the Enum object by the Parse method from the current XmlElement.
        /// </summary>
        /// <param name="enumType">Type of object to return.</param>
        /// <returns>Enum.</returns>
        public object ReadEnum(System.Type enumType)
        {
            var value = ReadString();
            try
            {
                // Enum.Parse is case-sensitive here and also accepts numeric strings and
                // comma-separated flag names. Any failure, including a null or empty value, is
                // reported as SerializerException with the value and the enum type.
                return Enum.Parse(enumType, value);
            }
            catch
            {
                throw new SerializerException(string.Format(
                  Strings.InvalidString, value, enumType), Reader);
            }
        }

        /// <summary>
        /// Returns the Enum array by the Parse method from the current XmlElement.
        /// </summary>
        /// <typeparam name="T">Type of object to return.</typeparam>
        /// <returns>Enum array.</returns>
        public T[] ReadEnumArray<T>()
        {
            var retVal = null as T[];

            var value = ReadString();
            if (!string.IsNullOrEmpty(value))
            {
                // Values are split on every comma. An element that is a flags combination, whose
                // ToString contains ", ", would therefore read back as several elements. Missing
                // or empty text gives a null array.
                var values = value.Split(',');
                retVal = new T[values.Length];

                for (int i = 0; i < retVal.Length; i++)
                {
                    try
                    {
                        retVal[i] = (T)Enum.Parse(typeof(T), values[i]);
                    }
                    catch
                    {
                        throw new SerializerException(string.Format(
                          Strings.InvalidString, values[i], typeof(T)), Reader);
                    }
                }
            }
            return retVal;
        }

        /// <summary>
        /// Returns the Type object from the current XmlElement.
        /// </summary>
        /// <returns>Type object.</returns>
        public System.Type ReadType()
        {
            var typeName = ReadString();
            var type = GetTypeByTypeName(typeName);
            if (type == null)
                throw new SerializerException(string.Format(Strings.InvalidType, typeName), Reader);
            return type;
        }

        /// <summary>
        /// Saves information about the asynchronous object reference.
        /// </summary>
        /// <param name="refPath">Path to object.</param>
        /// <param name="setReferenceDelegate">A delegate which sets the value of the reference.</param>
        public void AddRef(string refPath, SetReferenceDelegate setReferenceDelegate)
        {
            // Paths are only collected here. The setters run in ResolveReferences after the whole
            // document has been read, so a path may point to an object that appears later in the
            // file.
            m_refs.Add(new ReferenceEntry(refPath, setReferenceDelegate));
        }

        /// <summary>
        /// Save information about the asynchronous object reference from the current XmlElement attribute.
        /// </summary>
        /// <param name="setReferenceDelegate">A delegate which sets the value of the reference.</param>
        public void ReadRef(SetReferenceDelegate setReferenceDelegate)
        {
            var refPath = ReadString();
            AddRef(refPath, setReferenceDelegate);
        }

        /// <summary>
        /// Populate the object with data from the current XmlElement object.
        /// </summary>
        /// <param name="obj">Objects for data.</param>
        public void ReadObject(ISerializable obj)
        {
            if (m_currAttrValue != null)
            {
                var objIsSerializableAsString = obj as ISerializableAsString;
                if (objIsSerializableAsString != null)
                    objIsSerializableAsString.FromString(this, m_currAttrValue);
                else
                    throw new SerializerException(Reader);

                return;
            }

            // The scope skips whatever DeserializeObj left unread in this element, so the caller
            // continues from the element's end tag. Attribute values take the branch above because
            // there is no element to skip.
            using (var skip = CreateElementScope())
                DeserializeObj(obj);
        }

        /// <summary>
        /// Read the object of the specified type from the current XmlElement.
        /// </summary>
        /// <param name="objType">Object type.</param>
        /// <returns>Read object.</returns>
        public object ReadObject(System.Type objType)
        {
            // The type is taken first from the Type attribute, then from objType, then from the
            // element name. The element name is the type name when WriteObj had no propName.
            using (var skip = CreateElementScope())
            {
                if (Reader.NodeType != XmlNodeType.Element &&
                    Reader.NodeType != XmlNodeType.Attribute)
                    throw new SerializerException(Reader);

                // A Null="true" element yields null, and its remaining content is skipped.
                if (m_isNullVal)
                {
                    this.SkipCurrentElement();
                    return null;
                }

                System.Type type;
                if (string.IsNullOrEmpty(m_nodeType))
                {
                    // no type info in node (nodeType) -> obtaining node from m_currNodeName
                    if (objType != null)
                        type = objType;
                    else
                    {
                        type = GetTypeByTypeName(m_currNodeName);
                        if (type == null)
                            throw new SerializerException(string.Format(DesignStrings.Utils.TypeNotFound, m_currNodeName), Reader);
                    }
                }
                else
                {
                    type = GetTypeByTypeName(m_nodeType);
                    if (type == null)
                        throw new SerializerException(string.Format(DesignStrings.Utils.TypeNotFound, m_nodeType), Reader);
                }

                if (type.GetInterface(Serializer.s_ISerializeableTypeStr, false) != null)
                {
                    var obj = CreateObject(type) as ISerializable;
                    if (obj == null)
                        return null;

                    // While Obj is still null, the first object created becomes Obj. In
                    // Read(XmlReader) this is the root.
                    if (m_obj == null)
                        m_obj = obj;

                    // The name is assigned before the object's properties are read.
                    if (m_childObjectName != null)
                    {
                        var objIsNamedSerializable = obj as INamedSerializable;
                        if (objIsNamedSerializable != null)
                            objIsNamedSerializable.Name = m_childObjectName;
                    }

                    DeserializeObj(obj);
                    return obj;
                }
                else if (type == typeof(int))
                    return ReadInt();
                else if (type == typeof(double))
                    return ReadDouble();
                else if (type == typeof(string))
                    return ReadString();
                else if (type == typeof(bool))
                    return ReadBool();
                else if (type.IsEnum)
                    return ReadEnum(type);
                else if (type == typeof(Blend))
                    return ReadBlend();
                else if (type == typeof(ColorBlend))
                    return ReadColorBlend();
                else if (type == typeof(Point))
                    return ReadPoint();
                else if (typeof(Image).IsAssignableFrom(type))
                    return ReadImage();
                else
                    return CreateElement(type);
            }
        }

        /// <summary>
        /// Populate the object with data from the current XmlElement object.
        /// </summary>
        public object ReadObject()
        {
            return ReadObject((System.Type)null);
        }

        #endregion

        #region public Read from Stream, XmlReader

        /// <summary>
        /// Create an object of the class specified in the first node of XmlReader, and fill with data from this XmlReader.
        /// </summary>
        /// <param name="reader">XmlReader to read data from.</param>
        /// <returns>Data from node(s).</returns>
        public object Read(XmlReader reader)
        {
            // The reader is not closed, so the caller keeps ownership of it.
            m_obj = null;
            m_reader = reader;

            // References and log entries from an earlier Read are dropped.
            m_refs.Clear();
            this.m_log.Clear();

            // MoveToContent skips the XML declaration, comments and whitespace so that the root
            // element is current.
            reader.MoveToContent();

            if (reader.NodeType != XmlNodeType.Element)
                throw new SerializerException(Reader);

            // The default version is set first, so a root without a usable DocVersion attribute
            // keeps it. UseFromStringAttr(false) then overrides it, and CheckDocVersion sees the
            // final value before any object is read.
            m_docVersion = GetDefDocVersion();
            m_isCurrNodeEmpty = reader.IsEmptyElement;
            m_currNodeName = reader.Name;
            m_currNodeDepth = reader.Depth;
            UseFromStringAttr(false);
            CheckDocVersion();

            var retVal = ReadObject();
            // References resolve only after the full tree exists. If reading throws, they stay
            // unresolved.
            ResolveReferences();
            return retVal;
        }

        /// <summary>
        /// Create an object of the class specified in the first node of XmlReader of specified Stream,
        /// and fill with data from this XmlReader.
        /// </summary>
        /// <param name="stream">Stream to read data from.</param>
        /// <returns>Data from node(s).</returns>
        public object Read(Stream stream)
        {
            // XmlResolver is null, so DTDs and external entities named in the document are not
            // fetched. The reader is not disposed, so the stream stays open for the caller.
            var xreader = new XmlTextReader(stream) { XmlResolver = null };
            return Read(xreader);
        }

        /// <summary>
        /// Populate the object with data from the specified XmlReader.
        /// </summary>
        /// <param name="obj">Object to be filled.</param>
        /// <param name="reader">XmlReader to read data from.</param>
        public void Read(ISerializable obj, XmlReader reader)
        {
            // Set before reading so that nested ReadObject(Type) calls, which fill Obj only while
            // it is null, do not replace it.
            m_obj = obj;
            m_reader = reader;

            m_refs.Clear();
            this.m_log.Clear();

            reader.MoveToContent();
            if (reader.NodeType != XmlNodeType.Element)
                throw new SerializerException(Reader);

            m_docVersion = GetDefDocVersion();
            m_isCurrNodeEmpty = reader.IsEmptyElement;
            m_currNodeName = reader.Name;
            m_currNodeDepth = reader.Depth;
            UseFromStringAttr(false);
            CheckDocVersion();

            // The root's Name attribute is applied here because ReadObject(ISerializable) does not
            // assign names.
            if (m_childObjectName != null)
            {
                var objIsNamedSerializable = obj as INamedSerializable;
                if (objIsNamedSerializable != null)
                    objIsNamedSerializable.Name = m_childObjectName;
            }

            ReadObject(m_obj);
            ResolveReferences();
        }

        /// <summary>
        /// Populate the object with data from the XmlReader read from the specified Stream.
        /// </summary>
        /// <param name="obj">Object to be filled.</param>
        /// <param name="stream">Stream to read XmlReader from.</param>
        public void Read(ISerializable obj, Stream stream)
        {
            var xreader = new XmlTextReader(stream) { XmlResolver = null };
            Read(obj, xreader);
        }

        /// <summary>
        /// Populate the object with data from the XmlReader read from the specified file.
        /// </summary>
        /// <param name="obj">Object to be filled.</param>
        /// <param name="fileName">Filename to read XmlReader from.</param>
        public void Read(ISerializable obj, string fileName)
        {
            // FileShare.Read lets other readers open the file while it is being loaded.
            using (var f = new FileStream(fileName, FileMode.Open, FileAccess.Read, System.IO.FileShare.Read))
                Read(obj, f);
        }
        #endregion

        #region public Write to Stream, XmlWriter

        /// <summary>
        /// Saves the object with the specified name to the specified XmlWriter.
        /// </summary>
        /// <param name="name">Node Name to write object to.</param>
        /// <param name="obj">Object to save.</param>
        /// <param name="writer">XmlWriter to write to.</param>
        /// <param name="docVersion">Document version to write.</param>
        public void Write(string name, ISerializable obj, XmlWriter writer, C1ThemeVersion docVersion)
        {
            m_obj = obj;
            m_writer = writer;

            m_docVersion = docVersion;
            this.m_log.Clear();

            Writer.WriteStartDocument();
            // The root never gets a Type attribute. DocVersion is written on the root only, and
            // only when it is not null.
            WriteObj(name, obj, false, docVersion);
            Writer.WriteEndDocument();
            // Flush pushes buffered output to the stream. The writer is not closed, so the stream
            // stays open, and a FileStream disposed right after this still receives all the data.
            Writer.Flush();
        }

        /// <summary>
        /// Saves the object with the specified name to the Stream with specified XmlWriter.
        /// </summary>
        /// <param name="name">Node Name to write object to.</param>
        /// <param name="obj">Object to save.</param>
        /// <param name="stream">Stream to write to.</param>
        /// <param name="docVersion">Document version to write.</param>
        public void Write(string name, ISerializable obj, Stream stream, C1ThemeVersion docVersion)
        {
            var xWriter = CreateXmlWriter(stream);
            Write(name, obj, xWriter, docVersion);
        }

        /// <summary>
        /// Saves the object with the specified name to file with specified XmlWriter.
        /// </summary>
        /// <param name="name">Node Name to write object to.</param>
        /// <param name="obj">Object to save.</param>
        /// <param name="fileName">File to write to.</param>
        /// <param name="docVersion">Document version to write.</param>
        public void Write(string name, ISerializable obj, string fileName, C1ThemeVersion docVersion)
        {
            // FileMode.Create replaces an existing file.
            using (var f = new FileStream(fileName, FileMode.Create, FileAccess.Write, System.IO.FileShare.Read))
                Write(name, obj, f, docVersion);
        }

        /// <summary>
        /// Saves the object with the specified name to the specified XmlWriter.
        /// </summary>
        /// <param name="name">Node Name to write object to.</param>
        /// <param name="obj">Object to save.</param>
        /// <param name="writer">XmlWriter to write to.</param>
        public void Write(string name, ISerializable obj, XmlWriter writer)
        {
            Write(name, obj, writer, null);
        }

        /// <summary>
        /// Saves the object with the specified name to the Stream with specified XmlWriter.
        /// </summary>
        /// <param name="name">Node Name to write object to.</param>
        /// <param name="obj">Object to save.</param>
        /// <param name="stream">Stream to write to.</param>
        public void Write(string name, ISerializable obj, Stream stream)
        {
            Write(name, obj, stream, null);
        }

        /// <summary>
        /// Saves the object with the specified name to file with specified XmlWriter.
        /// </summary>
        /// <param name="name">Node Name to write object to.</param>
        /// <param name="obj">Object to save.</param>
        /// <param name="fileName">File to write to.</param>
        public void Write(string name, ISerializable obj, string fileName)
        {
            Write(name, obj, fileName, null);
        }

        #endregion

        #region Resolve Reference
        /// <summary>
        /// Returns an object by reference to it.
        /// </summary>
        /// <param name="dest">Referring object.</param>
        /// <param name="refPath">Path to referring object in the file.</param>
        /// <param name="r">An object that can be used instead of link.</param>
        /// <returns>True if link has been resolved false otherwise.</returns>
        public bool GetReference(object dest, string refPath, out object r)
        {
            if (m_resolveReference == null)
            {
                r = null;
                return false;
            }

            // All handlers share one args instance, so the Ref and RefResolved left by the last
            // handler to set them are returned.
            var args = new ResolveReferenceEventArgs(dest, refPath);
            m_resolveReference(this, args);
            r = args.Ref;
            return args.RefResolved;
        }

        /// <summary>
        /// Occurs when a reference is to be resolved.
        /// </summary>
        public event ResolveReferenceDelegate ResolveReference
        {
            add
            {
                m_resolveReference += value;
            }
            remove
            {
                m_resolveReference -= value;
            }
        }


        #endregion

        /// <summary>
        /// Skip to the end element, used in some complicated cases if element was not fully read.
        /// </summary>
        /// <param name="name">Name of element that is to be ended.</param>
        /// <param name="depth">Depth of element that is to be ended.</param>
        public void SkipToEndElement(string name, int depth)
        {
            // prevents the exception "Call to Skip is invalid from current state" from XmlReader.Skip
            if (m_currAttrValue != null)
            {
                // A value taken from an attribute has no element in the reader to skip, so only
                // the pending attribute value is dropped.
                m_currAttrValue = null;
                return;
            }

            // A self-closing element has no end tag, so there is nothing to skip. This is checked
            // on the captured node and, below, on the live reader.
            if (m_currNodeDepth == depth && m_isCurrNodeEmpty)
                return;

            if (Reader.Depth == depth && Reader.IsEmptyElement)
                return;

            // The current node is tested before moving, so a reader already on the matching end
            // tag stays there. End tags have the depth of their start tags: for <A><B/></A>,
            // skipping A at depth 0 stops at </A>. Reaching the end of input stops without error.
            do
            {
                if (Reader.Depth == depth && Reader.NodeType == XmlNodeType.EndElement
                    && Reader.Name == name)
                {
                    break;
                }
            } while (Next());

        }

        /// <summary>
        /// Skip to the end of the current element, used in some complicated cases if element was not fully read.
        /// </summary>
        public void SkipCurrentElement()
        {
            // Uses the captured element name and depth, which remain those of the element even
            // while the reader sits on one of its attributes.
            SkipToEndElement(m_currNodeName, m_currNodeDepth);
        }

        /// <summary>
        /// Writes list of strings.
        /// </summary>
        /// <param name="propName">Name of the list.</param>
        /// <param name="value">List of strings.</param>
        public void WriteStringsProp(string propName, IEnumerable<string> value)
        {
            // A null list is written as an empty element and reads back as null. An empty sequence
            // produces the same empty element. Items are named "Item", but ReadStrings does not
            // check the names.
            if (value == null)
            {
                Writer.WriteElementString(propName, null);
                return;
            }

            Writer.WriteStartElement(propName);

            foreach (var str in value)
            {
                Writer.WriteElementString("Item", str);
            }

            Writer.WriteEndElement();
        }

        /// <summary>
        /// Writes string.
        /// </summary>
        /// <param name="propName">Name of the attribute.</param>
        /// <param name="value">String for attribute.</param>
        public void WriteStringProp(string propName, string value)
        {
            // A null value produces an empty element, which ReadString returns as "".
            Writer.WriteElementString(propName, value);
        }

        /// <summary>
        /// Writes Drawing2D.Blend.
        /// </summary>
        /// <param name="propName">Name of the attribute.</param>
        /// <param name="value">Drawing2D.Blend for attribute.</param>
        public void WriteBlendProp(string propName, Blend value)
        {
            Writer.WriteElementString(propName, BlendToString(value));
        }

        /// <summary>
        /// Writes Drawing2D.ColorBlend.
        /// </summary>
        /// <param name="propName">Name of the attribute.</param>
        /// <param name="value">Drawing2D.ColorBlend for attribute.</param>
        public void WriteColorBlendProp(string propName, ColorBlend value)
        {
            Writer.WriteElementString(propName, ColorBlendToString(value));
        }

        /// <summary>
        /// Writes Point.
        /// </summary>
        /// <param name="propName">Name of the attribute.</param>
        /// <param name="value">Point for attribute.</param>
        public void WritePointProp(string propName, Point value)
        {
            Writer.WriteElementString(propName, PointToString(value));
        }

        /// <summary>
        /// Writes Padding.
        /// </summary>
        /// <param name="propName">Name of the attribute.</param>
        /// <param name="value">Padding for attribute.</param>
        public void WritePaddingProp(string propName, Padding value)
        {
            Writer.WriteElementString(propName, Utils.Utils.PaddingToString(value));
        }

        /// <summary>
        /// Writes Rectangle.
        /// </summary>
        /// <param name="propName">Name of the attribute.</param>
        /// <param name="value">Rectangle for attribute.</param>
        public void WriteRectangleProp(string propName, Rectangle value)
        {
            Writer.WriteElementString(propName, Utils.Utils.RectangleToString(value));
        }

        /// <summary>
        /// Writes Font.
        /// </summary>
        /// <param name="propName">Name of the attribute.</param>
        /// <param name="value">Font for attribute.</param>
        public void WriteFontProp(string propName, ThemeFont value)
        {
            Writer.WriteElementString(propName, value.ToString());
        }

        /// <summary>
        /// Writes Int.
        /// </summary>
        /// <param name="propName">Name of the attribute.</param>
        /// <param name="value">Int for attribute.</param>
        public void WriteIntProp(string propName, int value)
        {
            WriteStringProp(propName, IntToString(value));
        }

        /// <summary>
        /// Writes Double.
        /// </summary>
        /// <param name="propName">Name of the attribute.</param>
        /// <param name="value">Double for attribute.</param>
        public void WriteDoubleProp(string propName, double value)
        {
            WriteStringProp(propName, DoubleToString(value));
        }

        /// <summary>
        /// Writes Float.
        /// </summary>
        /// <param name="propName">Name of the attribute.</param>
        /// <param name="value">Float for attribute.</param>
        public void WriteFloatProp(string propName, float value)
        {
            WriteStringProp(propName, FloatToString(value));
        }

        /// <summary>
        /// Writes Bool.
        /// </summary>
        /// <param name="propName">Name of the attribute.</param>
        /// <param name="value">Bool for attribute.</param>
        public void WriteBoolProp(string propName, bool value)
        {
            WriteStringProp(propName, BoolToString(value));
        }

        /// <summary>
        /// Writes Color.
        /// </summary>
        /// <param name="propName">Name of the attribute.</param>
        /// <param name="value">Color for attribute.</param>
        public void WriteColorProp(string propName, Color value)
        {
            WriteStringProp(propName, ColorToString(value));
        }

        /// <summary>
        /// Writes Enum.
        /// </summary>
        /// <typeparam name="T">Type of Enum.</typeparam>
        /// <param name="propName">Name of the attribute.</param>
        /// <param name="value">Enum for attribute.</param>
        public void WriteEnumProp<T>(string propName, T value) where T : struct
        {
            WriteStringProp(propName, value.ToString());
        }

        /// <summary>
        /// Writes array of Enums.
        /// </summary>
        /// <typeparam name="T">Type of Enum.</typeparam>
        /// <param name="propName">Name of the attribute.</param>
        /// <param name="value">Array of Enum for attribute.</param>
        public void WriteEnumArrayProp<T>(string propName, T[] value) where T : struct
        {
            // Null and zero-length arrays are both written as empty text and both read back as
            // null. Otherwise elements are joined without spaces: { A, B } is written "A,B".
            if (value == null || value.Length == 0)
                this.WriteStringProp(propName, string.Empty);
            else
            {
                var sb = new StringBuilder(value[0].ToString());
                for (var i = 1; i < value.Length; i++)
                {
                    sb.Append(",");
                    sb.Append(value[i].ToString());
                }
                this.WriteStringProp(propName, sb.ToString());
            }
        }

        /// <summary>
        /// Writes Image.
        /// </summary>
        /// <param name="propName">Name of the attribute.</param>
        /// <param name="value">Image for attribute.</param>
        public void WriteImageProp(string propName, Image value)
        {
            WriteStringProp(propName, ImageToString(value));
        }

        /// <summary>
        /// Writes Icon.
        /// </summary>
        /// <param name="propName">Name of the attribute.</param>
        /// <param name="value">Icon for attribute.</param>
        public void WriteIconProp(string propName, Icon value)
        {
            WriteStringProp(propName, IconToString(value));
        }

        /// <summary>
        /// Writes an asynchronous reference to the object.
        /// </summary>
        /// <param name="propName">Name of the attribute.</param>
        /// <param name="refValue">Referenced object.</param>
        public void WriteRefProp(string propName, object refValue)
        {
            // A null path is written as an empty element and read back as "". ReadRef still
            // registers it, and ResolveReferences passes it to GetReferenceValue.
            WriteStringProp(propName, GetReferencePath(refValue));
        }

        /// <summary>
        /// Writes an object as an element.
        /// </summary>
        /// <param name="propName">The name of the element. Can be null.</param>
        /// <param name="value">Object to write.</param>
        /// <param name="writeType">If true will be set Type attribute with name of the object type.</param>
        public void WriteObjectProp(string propName, object value, bool writeType)
        {
            WriteObj(propName, value, writeType, null);
        }

        #region log

        /// <summary>
        /// Adds an item to the serialization log.
        /// </summary>
        /// <param name="category">Category of the item.</param>
        /// <param name="source">Source of the item.</param>
        /// <param name="message">Message text.</param>
        /// <returns>Added item.</returns>
        public SerializerLogItem AddLog(string category, string source, string message)
        {
            var item = new SerializerLogItem { Category = category, Source = source, Message = message };
            // Line and position are recorded only when the last reader given to Read is an
            // XmlTextReader, such as the one Read(Stream) creates. During Write they come from
            // that earlier reader, if there is one.
            var textReader = m_reader as XmlTextReader;
            if (textReader != null)
            {
                item.XmlLineNumber = textReader.LineNumber;
                item.XmlLinePosition = textReader.LinePosition;
            }
            m_log.Add(item);
            return item;
        }

        /// <summary>
        /// Adds an item with a formatted message to the serialization log.
        /// </summary>
        /// <param name="category">Category of the item.</param>
        /// <param name="source">Source of the item.</param>
        /// <param name="messageFormat">Format of the message.</param>
        /// <param name="messageArgs">Arguments of the message.</param>
        /// <returns>Added item.</returns>
        public SerializerLogItem AddLog(string category, string source, string messageFormat, params object[] messageArgs)
        {
            return AddLog(category, source, string.Format(messageFormat, messageArgs));
        }

        #endregion

        #endregion

        #region properties

        /// <summary>
        /// Returns the attributes of the current node.
        /// </summary>
        public Dictionary<string, string> CurrentNodeAttrs
        {
            get
            {
                // Holds only the non-reserved attributes of the node visited last and is refilled
                // on every move, so copy it before reading further.
                return m_currentNodeAttrs;
            }
        }

        /// <summary>
        /// Returns the Obj to be filled with class instance, created by Read.
        /// </summary>
        public ISerializable Obj
        {
            get
            {
                return m_obj;
            }
        }

        /// <summary>
        /// Returns XmlWriter that was set in the Write method where the data are recorded.
        /// </summary>
        public XmlWriter Writer
        {
            get
            {
                return m_writer;
            }
        }

        /// <summary>
        /// Reader to read from.
        /// </summary>
        public XmlReader Reader
        {
            get
            {
                return m_reader;
            }
        }

        /// <summary>
        /// Returns the name of the current node of the reader.
        /// </summary>
        public string ReaderName
        {
            get
            {
                // On an attribute node this is the attribute's name, unlike the element name
                // captured by Next.
                return m_reader.Name;
            }
        }

        /// <summary>
        /// Returns serialization log.
        /// </summary>
        public SerializerLog Log
        {
            get
            {
                return m_log;
            }
        }

        #endregion

        #region private conversion

        /// <summary>
        /// Converts the image to string.
        /// </summary>
        /// <param name="val">Image.</param>
        /// <returns>A string in base64 characters.</returns>
        private string ImageToString(Image val)
        {
            if (val == null)
                return null;

            var bytes = Utils.Utils.SaveImageToMemory(val);
            if (bytes == null)
                throw new SerializerException(string.Format(
                  Strings.CanNotWriteImageToStream, val.GetType().Name), Reader);

            return Convert.ToBase64String(bytes);
        }

        /// <summary>
        /// Converts the icon to string.
        /// </summary>
        /// <param name="val">Icon.</param>
        /// <returns>A string in base64 characters.</returns>
        private string IconToString(Icon val)
        {
            if (val == null)
                return null;

            var bytes = Utils.Utils.SaveIconToMemory(val);
            if (bytes == null)
                throw new SerializerException(string.Format(
                  Strings.CanNotWriteIconToStream, val.GetType().Name), Reader);

            return Convert.ToBase64String(bytes);
        }

        /// <summary>
        /// Converts the object to string using the type converter.
        /// </summary>
        /// <param name="val">Object to convert.</param>
        /// <returns>Converted string.</returns>
        private string ToString(object val)
        {
            var type = val.GetType();

            var converter = TypeDescriptor.GetConverter(type);
            if (converter == null || !converter.CanConvertTo(typeof(string)))
                throw new SerializerException(string.Format(
                  Strings.CanNotConvertToString, type), Reader);

            var retVal = converter.ConvertTo(null, System.Globalization.CultureInfo.InvariantCulture, val, typeof(string)) as string;
            // Empty text is rejected because CreateElement reads empty text back as null. The
            // invariant culture matches CreateElement, so values round-trip regardless of the
            // current culture.
            if (string.IsNullOrEmpty(retVal))
                throw new SerializerException(string.Format(
                  Strings.CanNotConvertToString, type), Reader);

            return retVal;
        }

        /// <summary>
        /// Converts the Drawing2D.Blend object to string.
        /// </summary>
        /// <param name="val">Drawing2D.Blend object.</param>
        /// <returns>Converted string.</returns>
        private string BlendToString(Blend val)
        {
            return Utils.Utils.BlendToString(val);
        }

        /// <summary>
        /// Converts the Drawing2D.ColorBlend object to string.
        /// </summary>
        /// <param name="val">Drawing2D.ColorBlend object.</param>
        /// <returns>Converted string.</returns>
        private string ColorBlendToString(ColorBlend val)
        {
            return Utils.Utils.ColorBlendToString(val);
        }

        /// <summary>
        /// Converts the Point object to string.
        /// </summary>
        /// <param name="val">Point object.</param>
        /// <returns>Converted string.</returns>
        private string PointToString(Point val)
        {
            return Utils.Utils.PointToString(val);
        }

        /// <summary>
        /// Converts the Bool object to string.
        /// </summary>
        /// <param name="val">Bool object.</param>
        /// <returns>Converted string.</returns>
        private string BoolToString(bool val)
        {
            return Utils.Utils.BoolToString(val);
        }

        /// <summary>
        /// Converts the Int object to string.
        /// </summary>
        /// <param name="val">Int object.</param>
        /// <returns>Converted string.</returns>
        private string IntToString(int val)
        {
            return val.ToString(System.Globalization.CultureInfo.InvariantCulture);
        }

        /// <summary>
        /// Converts the Double object to string.
        /// </summary>
        /// <param name="val">Double object.</param>
        /// <returns>Converted string.</returns>
        private string DoubleToString(double val)
        {
            return val.ToString(System.Globalization.CultureInfo.InvariantCulture);
        }

        /// <summary>
        /// Converts the Float object to string.
        /// </summary>
        /// <param name="val">Float object.</param>
        /// <returns>Converted string.</returns>
        private string FloatToString(float val)
        {
            return val.ToString(System.Globalization.CultureInfo.InvariantCulture);
        }

        /// <summary>
        /// Converts the Color object to string.
        /// </summary>
        /// <param name="val">Color object.</param>
        /// <returns>Converted string.</returns>
        private string ColorToString(Color val)
        {
            return Utils.Utils.ColorToString(val);
        }

        #endregion

        #region nested types

        /// <summary>
        /// Skips to the end of the element that was current when the scope was created.
        /// </summary>
        private struct ElementScope : IDisposable
        {
            public Serializer Owner;
            public int Depth;
            public string ElementName;

            public ElementScope(Serializer owner)
            {
                Owner = owner;
                // An element start records a position. On an attribute, the captured element name
                // and depth are used. On any other node, Depth is -1 and Dispose skips nothing.
                if (Owner.Reader.NodeType == XmlNodeType.Element)
                {
                    Depth = Owner.Reader.Depth;
                    ElementName = Owner.Reader.Name;
                    return;
                }
                if (Owner.Reader.NodeType == XmlNodeType.Attribute)
                {
                    Depth = Owner.m_currNodeDepth;
                    ElementName = Owner.m_currNodeName;
                    return;
                }
                Depth = -1;
                ElementName = null;
            }

            void IDisposable.Dispose()
            {
                // Also runs when reading throws, because the scope is used in a using block.
                if (Depth != -1 && ElementName != null && Owner != null)
                    Owner.SkipToEndElement(ElementName, Depth);
            }
        }

        /// <summary>
        /// A reference to be resolved after reading.
        /// </summary>
        private class ReferenceEntry
        {
            public string Path;
            public SetReferenceDelegate Setter;

            public ReferenceEntry(string path, SetReferenceDelegate setter)
            {
                Path = path;
                Setter = setter;
            }
        }

        #endregion
    }
}

#pragma warning restore 1591
