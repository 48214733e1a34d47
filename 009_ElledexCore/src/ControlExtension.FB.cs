using System;
using System.Reactive;
using System.Reactive.Linq;

namespace Elledex.Core
{
    public static partial class ControlExtension
    {
        /// <summary>Without a connection to the shared data (Common.IsOffline) the form says so in its title.</summary>
        public static void CheckOfflineModus(this System.Windows.Forms.Form form)
        {
            if (Common.IsOffline && !form.Text.EndsWith(OfflineTitle))
                form.Text += OfflineTitle;
        }

        const string OfflineTitle = " (Offline-Modus)";

        /// <summary>An event of a control or component (found by its name) as an observable sequence.</summary>
        public static IObservable<EventPattern<TEventArgs>> GetEventAsObservable<TEventArgs>(this object target, string eventName) =>
            Observable.FromEventPattern<TEventArgs>(target, eventName);

        /// <summary>An event of a control or component (found by its name) as an observable sequence of plain event args.</summary>
        public static IObservable<EventPattern<EventArgs>> GetEventAsObservable(this object target, string eventName) =>
            Observable.FromEventPattern<EventArgs>(target, eventName);
    }
}
