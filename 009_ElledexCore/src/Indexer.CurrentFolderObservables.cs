/*
 * Keeps the current folder's item count and path on the shared GetInstance() object, both as
 * readable properties and as observable streams. The internal OnNext methods store each new value
 * and then push it to subscribers.
 */
using System;

namespace Elledex.Core;

public sealed partial class Indexer : IDisposable
{
    public void SetCreateNewMailMergeIndex()
    {
        isCreateNewMailMergeIndex = true;
    }

    public int CurrentFolderItemsCount => _currentFolderItemsCount;

    public string CurrentFolderPath => _currentFolderPath;

    #region СНФ: Подсчёт файлов в папке

    internal static void OnNextCurrentFolderItemsCount(int value)
    {
        GetInstance()._currentFolderItemsCount = value;

        // A count of zero or less is stored but not published to subscribers.
        if (value > 0)
        {
            GetInstance()._currentFolderItemsCountObserver.OnNext(value);
        }
    }

    public static IObservable<int> GetCurrentFolderItemsCount()
    {
        return GetInstance()._currentFolderItemsCountObserver;
    }

    #endregion

    internal static void OnNextCurrentFolderPath(string value)
    {
        // The path is assigned before OnNext, so CurrentFolderPath already holds it when
        // subscribers are notified.
        GetInstance()._currentFolderPath = value;
        GetInstance()._currentFolderPathObserver.OnNext(value);
    }

    public static IObservable<string> GetCurrentFolderPath()
    {
        return GetInstance()._currentFolderPathObserver;
    }
}
