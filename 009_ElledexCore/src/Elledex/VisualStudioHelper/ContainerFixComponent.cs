/*
 * Defines a component that registers itself with a supplied container, and tells the designer
 * which serializer to use when writing it into generated code.
 */
using System.ComponentModel;
using System.ComponentModel.Design.Serialization;


/***** VISUAL STUDIO WORKAROUND FOR BUILDING FROM COMMAND LINE! *****************************************************/
namespace Elledex.VisualStudioHelper
{
    /// <summary>
    /// The second type names the serializer category, so the designer uses
    /// VisualStudioWorkaroundSerializer in place of the standard CodeDom serializer.
    /// </summary>
    [DesignerSerializer(typeof(VisualStudioWorkaroundSerializer), typeof(System.ComponentModel.Design.Serialization.CodeDomSerializer))]
    public class ContainerFixComponent : Component
    {

        #region INITIALIZE
        public ContainerFixComponent() { }
        public ContainerFixComponent(IContainer container)
        {
            // A null container is accepted and the component simply stays unowned.
            if (container != null)
            {
                container.Add(this);
            }
        }
        #endregion
    }
}
