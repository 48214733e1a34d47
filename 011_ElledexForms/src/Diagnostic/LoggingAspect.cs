namespace Elledex.Forms.Diagnostic.Trace
{
    /// <summary>Marks a method for the trace log (PostSharp's logging, a plain attribute in the stand-in).</summary>
    public sealed class LoggingAspect : PostSharp.Patterns.Diagnostics.LogAttribute
    {
    }
}
