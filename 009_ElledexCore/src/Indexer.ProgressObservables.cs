/*
 * Static accessors resolve the Indexer instance through GetInstance on each call, exposing its
 * progress observers to subscribers and letting internal code push item and step values into them.
 */
using PostSharp.Patterns.Diagnostics;
using System;

namespace Elledex.Core;
public sealed partial class Indexer : IDisposable
{
  public static IObservable<string> GetCurrentAppointmentFolderCompleted() => Indexer.GetInstance()._currentAppointmentFolderCompletedObserver;
  public static IObservable<bool> GetIndexerIsRunning() => Indexer.GetInstance()._indexerIsRunningObserver;
  
  public static IObservable<bool> GetIndexerIsCompleted() => Indexer.GetInstance()._indexerIsCompletedObserver;

  /// <summary>
  /// Feeds the same field GetCurrentItem exposes, so its subscribers receive each value.
  /// </summary>
  internal static void OnNextCurrentItem(int value) => Indexer.GetInstance()._currentItemObserver.OnNext(value);
  public static IObservable<int> GetCurrentItem() => Indexer.GetInstance()._currentItemObserver;
  
  /// <summary>
  /// Excluded from PostSharp's Log aspect, so step pushes write no log entries.
  /// </summary>
  [Log(AttributeExclude = true)]
  internal static void OnNextCurrentStep(int value) => Indexer.GetInstance()._currentStepObserver.OnNext(value);
  [Log(AttributeExclude = true)]
  public static IObservable<int> GetCurrentStep() => Indexer.GetInstance()._currentStepObserver;
}
