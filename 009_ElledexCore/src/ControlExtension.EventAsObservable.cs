using System;
using System.Reactive;
using System.Reactive.Linq;

namespace Elledex.Core
{
    public static partial class ControlExtension
    {
        /// <summary>An event of a control or component (found by its name) as an observable sequence.</summary>
        public static IObservable<EventPattern<TEventArgs>> GetEventAsObservable<TEventArgs>(this object target, string eventName) =>
            Observable.FromEventPattern<TEventArgs>(target, eventName);

        /// <summary>An event of a control or component (found by its name) as an observable sequence of plain event args.</summary>
        public static IObservable<EventPattern<EventArgs>> GetEventAsObservable(this object target, string eventName) =>
            Observable.FromEventPattern<EventArgs>(target, eventName);
    }
}
