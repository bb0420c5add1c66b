/*
 * Converts between types and names for the Polenter serializer, writing only the short type name
 * and resolving names through a few fixed mappings before the library's default converter.
 */
namespace Elribex.Foundation.SessionSettings {
    using Polenter.Serialization.Advanced.Serializing;
    using System;
    using System.Collections.ObjectModel;

    public class TypeNameConverter : ITypeNameConverter {
        protected static readonly Polenter.Serialization.Advanced.TypeNameConverter DefaultTypeNameConverter = new Polenter.Serialization.Advanced.TypeNameConverter();

        public TypeNameConverter() {
        }

        /// <summary>
        /// Type.Name has no namespace or assembly, so reading back depends on ConvertToType
        /// recognising the name.
        /// </summary>
        public string ConvertToTypeName(Type type) {
            if (type != null) {
                return type.Name;
            } else
                throw new ArgumentNullException();
        }

        /// <summary>
        ///   Will convert the typeName to a Type
        /// </summary>
        /// <param name="typeName">Name to convert</param>
        /// <returns>The type, or null if the name is empty</returns>
        public virtual Type ConvertToType(string typeName) {
            // A null or empty name returns null instead of throwing.
            if (!string.IsNullOrEmpty(typeName)) {
                // Matches are exact and case-sensitive; the first match wins.
                if (typeName.Equals(nameof(IProgramSceneSettingsBase))) {
                    return typeof(ProgramSceneSettingsBase);
                }
                if (typeName.Equals(nameof(ISessionSettings))) {
                    return typeof(SessionSettings);
                }
                if (typeName.Equals("IReadOnlyCollection")) {
                    return typeof(ReadOnlyCollection<Guid>);
                }

                // Any name not matched above is handled by the shared default converter.
                return DefaultTypeNameConverter.ConvertToType(typeName);
            }
            return null;
        }
    }
}
