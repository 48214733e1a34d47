namespace Thinktecture.DataObjectModel
{
    /// <summary>
    /// Represents the signature of the FilterChanged event.
    /// </summary>
    public delegate void FilterChangedEventHandler(object sender, FilterChangedEventArgs e);

    /// <summary>
    /// Represents the signature of the FindNext event.
    /// </summary>
     public delegate void FindNextEventHandler(object sender, FindNextEventArgs e);


    /// <summary>
    /// Represents the signature of the SortChanged event.
    /// </summary>
    public delegate void SortChangedEventHandler(object sender, SortChangedEventArgs e);
}
