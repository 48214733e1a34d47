// Stand-in for PostSharp (an aspect weaver that rewrites the build output): there is no weaving here.
// [Log] and the other attributes are plain attributes; an interception aspect (MethodInterceptionAspect)
// runs only where code calls its OnInvoke, and MethodInterceptionArgs.Proceed then calls the method
// that the caller handed in.
using System;

namespace PostSharp.Extensibility
{
    [Flags]
    public enum MulticastAttributes { Default = 0, Private = 2, Protected = 4, Internal = 8, Public = 16, AnyVisibility = 30, Static = 32, Instance = 64, All = 0x7FFFFFFF }

    [Flags]
    public enum MulticastTargets { Default = 0, Class = 1, Struct = 2, Method = 64, Property = 256, All = 0x7FFFFFFF }

    /// <summary>An attribute that PostSharp would copy onto the members it targets.</summary>
    [AttributeUsage(AttributeTargets.All, AllowMultiple = true, Inherited = false)]
    public abstract partial class MulticastAttribute : Attribute
    {
        public MulticastAttributes AttributeTargetMemberAttributes { get; set; }
        public MulticastAttributes AttributeTargetTypeAttributes { get; set; }
        public MulticastTargets AttributeTargetElements { get; set; }
        public bool AttributeExclude { get; set; }
        public int AttributePriority { get; set; }
        public bool AttributeInheritance { get; set; }
    }
}

namespace PostSharp.Patterns.Diagnostics
{
    public enum LogLevel { None = 0, Trace = 1, Debug = 2, Info = 3, Warning = 4, Error = 5, Critical = 6 }

    /// <summary>Marks code for PostSharp's logging; a plain attribute here.</summary>
    public class LogAttribute : PostSharp.Extensibility.MulticastAttribute
    {
        public LogAttribute() { }
        public LogAttribute(LogLevel level) { Level = level; }
        public LogAttribute(string profileName) { ProfileName = profileName; }
        public LogLevel Level { get; }
        public string ProfileName { get; }
    }
}

namespace PostSharp.Aspects
{
    public enum SemanticallyAdvisedMethodKinds { None = 0, Async = 1, Iterator = 2, All = 3 }

    /// <summary>The call an interception aspect stands around.</summary>
    public class MethodInterceptionArgs
    {
        readonly Func<object[], object> proceed;
        public MethodInterceptionArgs(object instance, object[] arguments, Func<object[], object> proceed)
        {
            Instance = instance;
            Arguments = arguments ?? new object[0];
            this.proceed = proceed;
        }
        public object Instance { get; }
        public object[] Arguments { get; }
        public object ReturnValue { get; set; }
        public System.Reflection.MethodBase Method => proceed?.Method;
        /// <summary>Calls the intercepted method with the arguments and keeps its result.</summary>
        public void Proceed() => ReturnValue = proceed?.Invoke(Arguments);
    }

    [AttributeUsage(AttributeTargets.Method | AttributeTargets.Property | AttributeTargets.Class, AllowMultiple = true)]
    public abstract class MethodInterceptionAspect : PostSharp.Extensibility.MulticastAttribute
    {
        public SemanticallyAdvisedMethodKinds SemanticallyAdvisedMethodKinds { get; set; } = SemanticallyAdvisedMethodKinds.All;
        public virtual void OnInvoke(MethodInterceptionArgs args) => args.Proceed();
    }

    /// <summary>PostSharp's count of saved lines; a plain attribute.</summary>
    [AttributeUsage(AttributeTargets.All)]
    public sealed class LinesOfCodeAvoidedAttribute : Attribute
    {
        public LinesOfCodeAvoidedAttribute(int linesOfCodeAvoided) { LinesOfCodeAvoided = linesOfCodeAvoided; }
        public int LinesOfCodeAvoided { get; }
    }
}

namespace PostSharp.Serialization
{
    [AttributeUsage(AttributeTargets.Class | AttributeTargets.Struct)]
    public sealed class PSerializableAttribute : Attribute { }

    [AttributeUsage(AttributeTargets.Class | AttributeTargets.Struct)]
    public sealed class SerializerAttribute : Attribute
    {
        public SerializerAttribute(Type serializerType) { SerializerType = serializerType; }
        public Type SerializerType { get; }
    }

    public interface IArgumentsWriter
    {
        void SetArgument(string name, object value);
    }

    public interface IArgumentsReader
    {
        T GetArgument<T>(string name);
    }

    public abstract class ReferenceTypeSerializer
    {
        public abstract object CreateInstance(Type type, IArgumentsReader constructorArguments);
        public abstract void SerializeObject(object obj, IArgumentsWriter constructorArguments, IArgumentsWriter initializationArguments);
        public abstract void DeserializeFields(object obj, IArgumentsReader initializationArguments);
    }
}
