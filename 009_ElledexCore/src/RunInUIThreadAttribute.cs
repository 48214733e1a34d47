using System;
using PostSharp.Aspects;
using PostSharp.Serialization;

namespace Elledex.Core
{
    /// <summary>
    /// markiert eine Methode, beim Aufruf in den UI-Thread zu wechseln
    /// </summary>
    [LinesOfCodeAvoided(4)]
    [Serializer(typeof(Serializer))]
    public class RunInUIThreadAttribute : MethodInterceptionAspect
    {
        ///<inheritdoc cref="RunInUIThreadAttribute()"/>
        public RunInUIThreadAttribute()
        {
            // None intercepts async and iterator methods as plain calls, not their state-machine
            // body.
            SemanticallyAdvisedMethodKinds = SemanticallyAdvisedMethodKinds.None;
        }

        /// <summary>
        /// Behandlung des Notification Pattern (interception) für die verwendete Methode
        /// </summary>
        /// <param name="args">Argumentenliste der Methode</param>
        public override sealed void OnInvoke(MethodInterceptionArgs args)
        {
            // Post does not wait: the caller continues before the body runs and gets no return
            // value. Before IsAppInitialized is true, the call is dropped.
            if (Common.IsAppInitialized)
                SynchronizationContextManager.GetInstance().RunInUIThread(() => base.OnInvoke(args), args.Instance);
        }
        #region Custom attribute serializer
        /// <summary>
        /// serialization for cross AppDomain calls (ordinary attribute serializer is not enough here)
        /// </summary>
        public class Serializer : ReferenceTypeSerializer
        {
            ///<inheritdoc/>
            public override void SerializeObject(object obj, IArgumentsWriter constructorArguments, IArgumentsWriter initializationArguments)
            {
            }

            ///<inheritdoc/>
            public override void DeserializeFields(object obj, IArgumentsReader initializationArguments)
            {
            }

            ///<inheritdoc/>
            public override object CreateInstance(Type type, IArgumentsReader constructorArguments)
            {
                // The aspect has no state, so nothing is written and a new instance suffices.
                return new RunInUIThreadAttribute();
            }
        }
        #endregion
    }
}
