using PostSharp.Aspects.Internals;
using PostSharp.Patterns.Diagnostics;
using PostSharp.ImplementationDetails.LoggingSupport;
using PostSharp.ImplementationDetails.LogSources.Elledex.Forms;

namespace Elledex.Forms {
    public partial class ContactForm : DevExpress.XtraBars.Ribbon.RibbonForm, IValidateChildrenWorkaround {
        private sealed partial class SetTaskFilterBinding : MethodBinding {
            [DebuggerAspectGeneratedCode()]
            public override void Invoke(ref object? instance, global::PostSharp.Aspects.Arguments arguments, object? aspectArgs) {
                global::PostSharp.Patterns.Diagnostics.Contexts.LogRecordInfo _record_;
                global::PostSharp.Patterns.Diagnostics.LoggingSourceLocalState _state_;
                LoggingSourceRegistry.DefaultSource.GetLocalState(out _state_);
                double __aspectExecutionStartTime_;
                __aspectExecutionStartTime_ = LoggingServices.CurrentTimestamp;
                bool __shouldCommit_ = default;
                global::PostSharp.Patterns.Diagnostics.Contexts.LogMemberInfo _memberInfo_;
                global::PostSharp.Patterns.Diagnostics.Contexts.SyncLoggingContext? _parentContext_ = default;
                global::PostSharp.Patterns.Diagnostics.RecordBuilders.LogRecordBuilder _builder_ = default;
                if (_state_.IsEnabled(global::PostSharp.Patterns.Diagnostics.LogLevel.Debug)) {
                    try {
                        _memberInfo_ = new global::PostSharp.Patterns.Diagnostics.Contexts.LogMemberInfo(LoggingRuntime.Default, in _state_, "SetTaskFilter", 0, 1, 0);
                        _parentContext_ = LoggingRuntime.Default.Backend.OpenSyncContext(in _memberInfo_);
                        __shouldCommit_ = true;
                        _record_ = new global::PostSharp.Patterns.Diagnostics.Contexts.LogRecordInfo(global::PostSharp.Patterns.Diagnostics.LogRecordKind.MethodEntry, LoggingRuntime.Default.DefaultOptions, -7950539975966063803L);
                        _builder_ = _parentContext_.GetRecordBuilder(in _record_, in _memberInfo_);
                        _builder_.Complete();
                    } catch (global::System.Exception ex) {
                        LoggingServices.OnInternalException(ex, _state_.Source, _builder_);
                    }
                }
                try {
                    ((ContactForm)instance).ApplyTaskFilters();
                    bool __logExecutionTime_ = __aspectExecutionStartTime_ > 0;
                    double __executionTime_ = LoggingServices.CurrentTimestamp - __aspectExecutionStartTime_;
                    double __executionSlowThreshold_ = 300;
                    bool __isSlowExecution_ = __logExecutionTime_ && __executionTime_ > __executionSlowThreshold_;
                    if (__shouldCommit_ || __isSlowExecution_ && _state_.IsEnabled(global::PostSharp.Patterns.Diagnostics.LogLevel.Warning)) {
                        try {
                            _memberInfo_ = new global::PostSharp.Patterns.Diagnostics.Contexts.LogMemberInfo(LoggingRuntime.Default, in _state_, "SetTaskFilter", 0, 1, 0);
                            global::PostSharp.Patterns.Diagnostics.Contexts.LoggingContext _context_ = (_parentContext_ != null) ? (global::PostSharp.Patterns.Diagnostics.Contexts.LoggingContext)_parentContext_! : (global::PostSharp.Patterns.Diagnostics.Contexts.LoggingContext)LoggingRuntime.Default.Backend.OpenEphemeralContext(in _memberInfo_);
                            __shouldCommit_ = true;
                            _record_ = new global::PostSharp.Patterns.Diagnostics.Contexts.LogRecordInfo(__isSlowExecution_ ? global::PostSharp.Patterns.Diagnostics.LogRecordKind.MethodOvertime : global::PostSharp.Patterns.Diagnostics.LogRecordKind.MethodSuccess, __isSlowExecution_ ? LoggingRuntime.Default.ExceptionOptions : LoggingRuntime.Default.DefaultOptions, -7950539975966063802L);
                            _builder_ = _context_.GetRecordBuilder(in _record_, in _memberInfo_);
                            _builder_.SetExecutionTime(__executionTime_, __isSlowExecution_);
                            _builder_.Complete();
                            _context_.Dispose();
                        } catch (global::System.Exception ex) {
                            LoggingServices.OnInternalException(ex, _state_.Source, _builder_);
                        }
                    }
                } catch (global::System.Exception ex) {
                    if (_state_.IsEnabled(global::PostSharp.Patterns.Diagnostics.LogLevel.Warning)) {
                        try {
                            _memberInfo_ = new global::PostSharp.Patterns.Diagnostics.Contexts.LogMemberInfo(LoggingRuntime.Default, in _state_, "SetTaskFilter", 0, 1, 0);
                            global::PostSharp.Patterns.Diagnostics.Contexts.LoggingContext _context_ = (_parentContext_ != null) ? (global::PostSharp.Patterns.Diagnostics.Contexts.LoggingContext)_parentContext_! : (global::PostSharp.Patterns.Diagnostics.Contexts.LoggingContext)LoggingRuntime.Default.Backend.OpenEphemeralContext(in _memberInfo_);
                            __shouldCommit_ = true;
                            _record_ = new global::PostSharp.Patterns.Diagnostics.Contexts.LogRecordInfo(global::PostSharp.Patterns.Diagnostics.LogRecordKind.MethodException, LoggingRuntime.Default.ExceptionOptions, -7950539975966063801L);
                            _builder_ = _context_.GetRecordBuilder(in _record_, in _memberInfo_);
                            _builder_.SetException(ex);
                            _builder_.SetExecutionTime(LoggingServices.CurrentTimestamp - __aspectExecutionStartTime_, false);
                            _builder_.Complete();
                            _context_.Dispose();
                        } catch (global::System.Exception ex2) {
                            LoggingServices.OnInternalException(ex2, _state_.Source, _builder_);
                        }
                    }
                    throw;
                }
            }
        }
        public delegate void CommonDelegate();
    }
}
