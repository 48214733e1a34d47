// Stand-in for PostSharp (see PostSharp.cs): the name pattern of the types a multicast attribute goes onto.
namespace PostSharp.Extensibility
{
    public abstract partial class MulticastAttribute
    {
        public string AttributeTargetTypes { get; set; }
    }
}
