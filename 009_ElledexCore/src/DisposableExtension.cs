using System;
using System.Reactive.Disposables;

namespace Elledex.Core
{
    public static class DisposableExtension
    {
        /// <summary>Hands the subscription to the collection, which disposes it together with the others.</summary>
        public static T AddToCompositeDisposable<T>(this T disposable, CompositeDisposable collection) where T : IDisposable
        {
            collection.Add(disposable);
            return disposable;
        }
    }
}
