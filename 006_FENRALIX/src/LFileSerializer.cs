/*
 * Deserializes LFile's designer code by passing it, unchanged, to the CodeDom serializer
 * registered for LFile's base type.
 */
using System.ComponentModel.Design.Serialization;

namespace FENRALIX
{
    /// <summary>
    /// CodeDomSerializer for the LFile. Only for internal use
    /// </summary>
    internal class LFileSerializer : CodeDomSerializer
    {
        public override object Deserialize(IDesignerSerializationManager manager, object codeDomObject)
        {
            // Looks up the base class's serializer rather than LFile's own, so LFile is rebuilt
            // exactly as its base type would be.
            CodeDomSerializer baseClassSerializer = manager.GetSerializer(typeof(LFile).BaseType, typeof(CodeDomSerializer)) as CodeDomSerializer;
            object codeObject = baseClassSerializer.Deserialize(manager, codeDomObject);
            return codeObject;
        }
    }
}
