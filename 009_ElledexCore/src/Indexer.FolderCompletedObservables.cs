/*
 * Publishes the indexer singleton's folder progress as string streams. Internal code pushes values
 * through the OnNext methods, and the public getters return those same objects as observables for
 * subscribers.
 */
using System;
using System.Reactive.Subjects;
using PostSharp.Patterns.Diagnostics;

namespace Elledex.Core
{
	public sealed partial class Indexer : IDisposable
	{
		/// <summary>An appointment row's end, from its end day and fraction of a day as the start is read.</summary>
		internal static DateTime GetEndTimeFromRow(System.Data.DataRow row) =>
			DateTime.FromOADate((double)row["AppointmentEndWhole"] + (double)row["AppointmentEndTime"]);

		internal static void OnNextCurrentFolderCompleted(string value = "")
		{
			// Count and path are cleared before the push, so a subscriber reacting to completion
			// already sees the reset state. The default argument sends an empty string.
			GetInstance()._currentFolderItemsCount = 0;
			GetInstance()._currentFolderPath = "";

			GetInstance()._currentFolderCompletedObserver.OnNext(value);
		}

		public static IObservable<string> GetCurrentFolderCompleted()
		{
			// Returns the same object that OnNextCurrentFolderCompleted pushes into.
			return GetInstance()._currentFolderCompletedObserver;
		}

		internal static void OnNextCurrentAppointmentFolderPath(string value)
		{
			GetInstance()._currentAppointmentFolderPathObserver.OnNext(value);
		}

		public static IObservable<string> GetCurrentAppointmentFolderPath()
		{
			return GetInstance()._currentAppointmentFolderPathObserver;
		}

		internal static void OnNextCurrentAppointmentFolderCompleted(string value)
		{
			GetInstance()._currentAppointmentFolderCompletedObserver.OnNext(value);
		}
	}
}
