// Stand-in for PostSharp's logging (Patterns.Diagnostics): the attributes 011's forms carry, and the
// logging runtime that woven code (011's MasterDataForm.Designer.cs) calls. There is no logging
// backend here: every source reports its levels as disabled, so woven code runs only its own body.
using System;

namespace PostSharp.Patterns.Diagnostics
{
    public enum LogOverrideStrategies { Default = 0, Override = 1 }

    /// <summary>Traces a method's entry and exit; a plain attribute.</summary>
    public class LogTraceAttribute : LogAttribute
    {
        public LogOverrideStrategies Override { get; set; }
    }

    /// <summary>Logs a method in a synchronous logging context; a plain attribute.</summary>
    public class SyncLoggingAttribute : LogAttribute { }

    /// <summary>Logs the time a method takes; a plain attribute.</summary>
    public class LogTimeElapsedAttribute : LogAttribute { }

    public enum LogRecordKind { MethodEntry, MethodSuccess, MethodOvertime, MethodException }

    public sealed class LoggingOptions { }

    /// <summary>A named source of log records; with no backend no level is enabled.</summary>
    public class LoggingSource
    {
        public void GetLocalState(out LoggingSourceLocalState state) => state = new LoggingSourceLocalState(this);
    }

    public struct LoggingSourceLocalState
    {
        public LoggingSourceLocalState(LoggingSource source) { Source = source; }
        public LoggingSource Source { get; }
        public bool IsEnabled(LogLevel level) => false;
    }

    public sealed class LoggingBackend
    {
        public Contexts.SyncLoggingContext OpenSyncContext(ref Contexts.LogMemberInfo member) => new Contexts.SyncLoggingContext();
        public Contexts.LoggingContext OpenEphemeralContext(ref Contexts.LogMemberInfo member) => new Contexts.LoggingContext();
    }

    public sealed class LoggingRuntime
    {
        public static LoggingRuntime Default { get; } = new LoggingRuntime();
        public LoggingBackend Backend { get; } = new LoggingBackend();
        public LoggingOptions DefaultOptions { get; } = new LoggingOptions();
        public LoggingOptions ExceptionOptions { get; } = new LoggingOptions();
    }

    public static class LoggingServices
    {
        public static double CurrentTimestamp => System.Diagnostics.Stopwatch.GetTimestamp() * 1000.0 / System.Diagnostics.Stopwatch.Frequency;
        /// <summary>A fault inside logging itself; it never reaches the logged code.</summary>
        public static void OnInternalException(Exception exception, LoggingSource source, RecordBuilders.LogRecordBuilder builder) { }
    }
}

namespace PostSharp.Patterns.Diagnostics.Contexts
{
    public struct LogMemberInfo
    {
        public LogMemberInfo(LoggingRuntime runtime, ref LoggingSourceLocalState state, string memberName, int a, int b, int c) { MemberName = memberName; }
        public string MemberName { get; }
    }

    public struct LogRecordInfo
    {
        public LogRecordInfo(LogRecordKind kind, LoggingOptions options, long id) { Kind = kind; }
        public LogRecordKind Kind { get; }
    }

    public class LoggingContext : IDisposable
    {
        public RecordBuilders.LogRecordBuilder GetRecordBuilder(ref LogRecordInfo record, ref LogMemberInfo member) => new RecordBuilders.LogRecordBuilder();
        public void Dispose() { }
    }

    public class SyncLoggingContext : LoggingContext { }
}

namespace PostSharp.Patterns.Diagnostics.RecordBuilders
{
    /// <summary>Collects one log record; with no backend it is dropped on Complete.</summary>
    public class LogRecordBuilder
    {
        public void SetParameter<T>(int index, string name, PostSharp.Reflection.ParameterKind kind, object type, T value) { }
        public void SetExecutionTime(double milliseconds, bool isOvertime) { }
        public void SetException(Exception exception) { }
        public void Complete() { }
    }
}

namespace PostSharp.Reflection
{
    public enum ParameterKind { ByValue, ByRef, Out }
}

namespace PostSharp.ImplementationDetails.LoggingSupport.Elledex.Forms
{
    /// <summary>The logging source that the weaver made for Elledex.Forms.</summary>
    public static class LoggingSources4
    {
        public static PostSharp.Patterns.Diagnostics.LoggingSource DefaultSource { get; } = new PostSharp.Patterns.Diagnostics.LoggingSource();
    }
}
