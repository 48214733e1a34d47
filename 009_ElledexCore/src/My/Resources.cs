namespace Elledex.Core.My.Resources
{
    /// <summary>The library's resources (Visual Basic's My.Resources) that its code names.</summary>
    internal static class Resources
    {
        /// <summary>The file name of the user's configuration in the local working folder.</summary>
        internal static string UserConfigXml => "UserConfig.xml";
    }
}
