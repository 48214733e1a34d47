namespace Elledex.Core
{
    // The small delegate types 009's methods keep their local steps in.

    /// <summary>Hands one value (a distribution list, a variable name) to a step.</summary>
    public delegate void DistributorAction<T>(T value);

    public delegate void VariableAction<T>(T name);

    /// <summary>Turns raw data into another form.</summary>
    public delegate TResult RawDataTransform<T, TResult>(T data);

    /// <summary>Sets the value under a key.</summary>
    public delegate void KeyValueAction<TKey, TValue>(TKey key, TValue value);

    /// <summary>Changes an e-mail address and its display name in place.</summary>
    public delegate void EmailDisplayAction<TAddress, TDisplayName>(ref TAddress address, ref TDisplayName displayName);

    /// <summary>Runs a step for a filter, the tasks it selects and the parameters to add.</summary>
    public delegate void TaskFilterAction<TFilter, TTaskIDs, TParameters>(TFilter filter, TTaskIDs taskIDs, TParameters parameters);
}
