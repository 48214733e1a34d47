/*
 * Wraps the designer's standard CodeDom serializers: deserialization goes to the serializer
 * registered for Control or Component, depending on the object. Before serializing, it reads a
 * private cached constructor-type array from the Component serializer by reflection. If that
 * array's first type differs from the designer's IContainer type, it clears the array and throws,
 * aborting the save.
 */
using System;
using System.ComponentModel;
using System.ComponentModel.Design.Serialization;
using System.Linq;
using System.Windows.Forms;

namespace Elledex.VisualStudioHelper
{
    public class VisualStudioWorkaroundSerializer : CodeDomSerializer
    {
        /// <summary>
        /// Controls get the Control serializer; everything else falls back to Component's.
        /// </summary>
        private CodeDomSerializer GetNormalSerializer(IDesignerSerializationManager manager, object codeObject)
        {
            if (codeObject is Control)
            {
                return (CodeDomSerializer)manager.GetSerializer(typeof(Control),
                            typeof(CodeDomSerializer));
            }
            else
            {
                return (CodeDomSerializer)manager.GetSerializer(typeof(Component),
                            typeof(CodeDomSerializer));
            }
        }

        public override object Deserialize(IDesignerSerializationManager manager, object codeObject)
        {
            object retVal = GetNormalSerializer(manager, codeObject).Deserialize(manager, codeObject);

            return retVal;
        }

        public override object Serialize(IDesignerSerializationManager manager, object value)
        {
            CodeDomSerializer normalSerializer = (CodeDomSerializer)manager.GetSerializer(typeof(Component),
                typeof(CodeDomSerializer));
            // GetField yields null when the runtime serializer lacks this field, so the check
            // below is skipped.
            var retVal = normalSerializer.GetType().
            GetField(
            "_containerConstructor",
            System.Reflection.BindingFlags.NonPublic |
            System.Reflection.BindingFlags.Instance |
            System.Reflection.BindingFlags.GetField);

            if (retVal != null)
            {
                var types = (Type[])retVal.GetValue(normalSerializer);
                if ((types != null) && (types.Count() > 0))
                {
                    // Resolves IContainer through the designer's type resolution so it compares
                    // like-for-like with the cached types.
                    var t = GetReflectionTypeFromTypeHelper(manager, typeof(System.ComponentModel.IContainer));
                    if (!t.Equals(types[0]))
                    {
                        // Nulling the cache first means a retried save finds null and delegates
                        // directly.
                        retVal.SetValue(normalSerializer, null);
                        throw new Exception("Visual Studio was about to save this object without a component collection." +
                                            "\r\n" + "I've fixed the problem and you should be able to save this object now.");
                    }
                }
            }

            return GetNormalSerializer(manager, value).Serialize(manager, value);
        }

    }
}
