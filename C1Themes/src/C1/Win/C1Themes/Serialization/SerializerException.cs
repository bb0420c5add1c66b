using System;
using System.ComponentModel;
using System.Xml;

namespace C1.Win.C1Themes.Serialization
{
	/// <summary>
	/// Represents an exception thrown during parsing/serializing document.
	/// </summary>
	[EditorBrowsable(EditorBrowsableState.Never)]
	public class SerializerException : Exception
	{
		/// <summary>
		/// A value of -1 in both fields means the position is unknown; the message-only and
		/// reader-based constructors set it.
		/// </summary>
		private int _lineNumber;
		private int _linePosition;

		/// <summary>
		/// Initializes a new instance of the <see cref="SerializerException"/> class.
		/// </summary>
		/// <param name="message">The message string.</param>
		/// <param name="lineNumber">The line number.</param>
		/// <param name="linePosition">The line position.</param>
		/// <param name="innerException">The inner exception.</param>
		public SerializerException(string message, int lineNumber, int linePosition, Exception innerException)
			: base(message, innerException)
		{
			// Values are stored as given, without range checks.
			this._lineNumber = lineNumber;
			this._linePosition = linePosition;
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="SerializerException"/> class.
		/// </summary>
		/// <param name="message">The message string.</param>
		/// <param name="lineNumber">The line number.</param>
		/// <param name="linePosition">The line position.</param>
		public SerializerException(string message, int lineNumber, int linePosition)
			: this(message, lineNumber, linePosition, null)
		{
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="SerializerException"/> class.
		/// </summary>
		/// <param name="message">The message string.</param>
		public SerializerException(string message)
			: this(message, -1, -1, null)
		{
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="SerializerException"/> class.
		/// </summary>
		/// <param name="reader">The reader.</param>
		public SerializerException(XmlReader reader)
			: this(string.Format(Win.C1Themes.DesignStrings.Utils.InvalidXmlContent, Utils.Utils.GetXmlReaderPosition(reader)), reader)
		{
		}

		/// <summary>
		/// Chains with -1 first so that fallback holds whenever the reader gives no position,
		/// including a null reader.
		/// </summary>
		internal SerializerException(string message, XmlReader reader)
			: this(message, -1, -1, null)
		{
			// Only an XmlTextReader supplies a position here; any other reader type, even one
			// exposing line info through IXmlLineInfo, leaves both values at -1.
			var r = reader as XmlTextReader;
			if (r != null)
			{
				this._lineNumber = r.LineNumber;
				this._linePosition = r.LinePosition;
			}
		}

		/// <summary>
		/// Gets the line number.
		/// </summary>
		public int LineNumber
		{
			get
			{
				return this._lineNumber;
			}
		}

		/// <summary>
		/// Gets the line position.
		/// </summary>
		public int LinePosition
		{
			get
			{
				return this._linePosition;
			}
		}
	}
}
