namespace Elledex.Helpers
{
    /// <summary>A holiday on a fixed day of the year, or one that moves with Easter Sunday.</summary>
    public enum FeiertagArt
    {
        Fest = 0,
        Beweglich = 1
    }

    /// <summary>The German federal states whose holidays differ; Alle: every state.</summary>
    public enum Bundesland
    {
        Alle,
        Baden_Würtenberg,
        Bayern,
        Berlin,
        Brandenburg,
        Bremen,
        Hamburg,
        Hessen,
        Mecklenburg_Vorpommern,
        Niedersachsen,
        Nordrhein_Westfalen,
        Rheinland_Pfalz,
        Saarland,
        Sachsen,
        Sachsen_Anhalt,
        Schleswig_Holstein,
        Thüringen
    }
}
