using PostSharp.ImplementationDetails.LoggingSupport.Elledex.Forms;
using PostSharp.ImplementationDetails.LoggingSupport;
using PostSharp.Patterns.Diagnostics;
using PostSharp.Patterns.Diagnostics.Contexts;
using PostSharp.Patterns.Diagnostics.RecordBuilders;
using PostSharp.Reflection;
using System.Diagnostics;
using System;

namespace Elledex.Forms
{
    public partial class MasterDataForm : DevExpress.XtraBars.Ribbon.RibbonForm
    {
        [DebuggerNonUserCode()]
        protected override void Dispose(bool disposing)
        {
            bool contextOpened = false;
            SyncLoggingContext syncLoggingContext = default;
            LogRecordBuilder logRecordBuilder = default;
            LogRecordInfo logRecordInfo;
            LoggingSourceLocalState localState;
            LoggingSources4.DefaultSource.GetLocalState(out localState);
            double currentTimestamp = LoggingServices.CurrentTimestamp;
            LogMemberInfo logMemberInfo;
            if (localState.IsEnabled(LogLevel.Debug))
            {
                try
                {
                    logMemberInfo = new LogMemberInfo(LoggingRuntime.Default, ref localState, "Dispose", 1, 1, 0);
                    syncLoggingContext = LoggingRuntime.Default.Backend.OpenSyncContext(ref logMemberInfo);
                    contextOpened = true;
                    logRecordInfo = new LogRecordInfo(LogRecordKind.MethodEntry, LoggingRuntime.Default.DefaultOptions, -7950539975966058938L);
                    logRecordBuilder = syncLoggingContext.GetRecordBuilder(ref logRecordInfo, ref logMemberInfo);
                    logRecordBuilder.SetParameter(0, "disposing", ParameterKind.ByValue, null, disposing);
                    logRecordBuilder.Complete();
                }
                catch (Exception exception)
                {
                    LoggingServices.OnInternalException(exception, localState.Source, logRecordBuilder);
                }
            }
            try
            {
                if (disposing && components != null)
                {
                    components.Dispose();
                }
                base.Dispose(disposing);
                double executionTime = LoggingServices.CurrentTimestamp - currentTimestamp;
                bool isSlow = currentTimestamp > 0 && executionTime > 300;
                if (contextOpened || isSlow && localState.IsEnabled(LogLevel.Warning))
                {
                    try
                    {
                        logMemberInfo = new LogMemberInfo(LoggingRuntime.Default, ref localState, "Dispose", 1, 1, 0);
                        LoggingContext loggingContext;
                        if (syncLoggingContext != null)
                        {
                            loggingContext = syncLoggingContext;
                        }
                        else
                        {
                            loggingContext = LoggingRuntime.Default.Backend.OpenEphemeralContext(ref logMemberInfo);
                        }
                        contextOpened = true;
                        LogRecordKind kind;
                        if (!isSlow)
                        {
                            kind = LogRecordKind.MethodSuccess;
                        }
                        else
                        {
                            kind = LogRecordKind.MethodOvertime;
                        }
                        LoggingOptions options;
                        if (!isSlow)
                        {
                            options = LoggingRuntime.Default.DefaultOptions;
                        }
                        else
                        {
                            options = LoggingRuntime.Default.ExceptionOptions;
                        }
                        logRecordInfo = new LogRecordInfo(kind, options, -7950539975966058937L);
                        logRecordBuilder = loggingContext.GetRecordBuilder(ref logRecordInfo, ref logMemberInfo);
                        logRecordBuilder.SetParameter(0, "disposing", ParameterKind.ByValue, null, disposing);
                        logRecordBuilder.SetExecutionTime(executionTime, isSlow);
                        logRecordBuilder.Complete();
                        loggingContext.Dispose();
                    }
                    catch (Exception exception2)
                    {
                        LoggingServices.OnInternalException(exception2, localState.Source, logRecordBuilder);
                    }
                }
            }
            catch (Exception ex2)
            {
                if (localState.IsEnabled(LogLevel.Warning))
                {
                    try
                    {
                        logMemberInfo = new LogMemberInfo(LoggingRuntime.Default, ref localState, "Dispose", 1, 1, 0);
                        LoggingContext loggingContext2;
                        if (syncLoggingContext != null)
                        {
                            loggingContext2 = syncLoggingContext;
                        }
                        else
                        {
                            loggingContext2 = LoggingRuntime.Default.Backend.OpenEphemeralContext(ref logMemberInfo);
                        }
                        contextOpened = true;
                        logRecordInfo = new LogRecordInfo(LogRecordKind.MethodException, LoggingRuntime.Default.ExceptionOptions, -7950539975966058936L);
                        logRecordBuilder = loggingContext2.GetRecordBuilder(ref logRecordInfo, ref logMemberInfo);
                        logRecordBuilder.SetParameter(0, null, ParameterKind.ByValue, null, disposing);
                        logRecordBuilder.SetException(ex2);
                        logRecordBuilder.SetExecutionTime(LoggingServices.CurrentTimestamp - currentTimestamp, false);
                        logRecordBuilder.Complete();
                        loggingContext2.Dispose();
                    }
                    catch (Exception exception3)
                    {
                        LoggingServices.OnInternalException(exception3, localState.Source, logRecordBuilder);
                    }
                }
                throw;
            }
        }
    }
}
