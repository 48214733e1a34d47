/*
 * Turns DevExpress GridView events into Rx observables and runs caller actions on them. The
 * Register methods merge event streams from one or more views into four observable fields. The
 * SetEventAction methods subscribe to whatever those fields hold at the time of the call, throttle
 * the stream, and switch back to the synchronization context of ContainerControl. Register calls
 * must therefore come before the matching Set call, and ContainerControl must be set before any
 * Set call. Every subscription goes into dispColl and ends when the component is disposed.
 */
using System;
using System.ComponentModel;
using System.Linq;
using System.Runtime.CompilerServices;
using System.Windows.Forms;
using DevExpress.XtraGrid.Views.Grid;
using System.Reactive.Linq;
using DevExpress.XtraGrid.Views.Base;
using System.Reactive.Disposables;
using System.Diagnostics;
using Elledex.Core;

namespace Elledex.Forms
{
    public class RxGridViewHelperComponent : Component
    {
        private IContainer components;
        /// <summary>
        /// Collects every subscription made by SetEventAction, so one Dispose call detaches all
        /// grid handlers together.
        /// </summary>
        private readonly CompositeDisposable dispColl = new CompositeDisposable();

        [DebuggerNonUserCode]
        public RxGridViewHelperComponent(IContainer container) : this()
        {
            // Erforderlich für die Unterstützung des Windows.Forms-Komponenten-Designers.
            container?.Add(this);
        }

        [DebuggerNonUserCode]
        public RxGridViewHelperComponent()
        {
            InitializeComponent();
        }

        /// <summary>
        /// Bereinigt alle verwendeten Ressourcen.
        /// </summary>
        /// <param name="disposing">True, wenn verwaltete Ressourcen gelöscht werden sollen; andernfalls False.</param>
        [DebuggerNonUserCode]
        protected override void Dispose(bool disposing)
        {
            try
            {
                // Managed parts, the designer container and the Rx subscriptions, are released
                // only on an explicit Dispose and never from a finalizer.
                if (disposing)
                {                    
                    components?.Dispose();
                    dispColl?.Dispose();
                }
            }
            finally
            {
                base.Dispose(disposing);
            }
        }

        #region Komponenten-Designer generierter Code

        /// <summary>
        /// Erforderliche Methode für die Designerunterstützung.
        /// Der Inhalt der Methode darf nicht mit dem Code-Editor geändert werden.
        /// </summary>
        [DebuggerStepThrough]
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            this.ContainerFixComponent1 = new Elledex.VisualStudioHelper.ContainerFixComponent(this.components);
        }

        internal virtual Elledex.VisualStudioHelper.ContainerFixComponent ContainerFixComponent1
        {
            get
            {
                return _ContainerFixComponent1;
            }

            // The setter locks on this instance, so concurrent assignments are serialized.
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _ContainerFixComponent1 = value;
            }
        }

        private Elledex.VisualStudioHelper.ContainerFixComponent _ContainerFixComponent1;
        private ContainerControl _ContainerControl;

        /// <summary>
        /// Supplies the synchronization context that SetEventAction observes on; it has no value
        /// until it is assigned or the Site setter fills it.
        /// </summary>
        public ContainerControl ContainerControl
        {
            get
            {
                return _ContainerControl;
            }
            set
            {
                _ContainerControl = value;
            }
        }

        /// <summary>
        /// Represents the place in a container where the System.ComponentModel.Component is
        /// located.
        /// </summary>
        public override System.ComponentModel.ISite Site
        {
            get
            {
                return base.Site;
            }
            // When the component is sited in a designer host whose root component is a
            // ContainerControl, that root becomes ContainerControl; otherwise the property keeps
            // its current value.
            set
            {
                base.Site = value;
                if (value != null)
                {
                    System.ComponentModel.Design.IDesignerHost host = ((System.ComponentModel.Design.IDesignerHost)((value.GetService(typeof(System.ComponentModel.Design.IDesignerHost)))));
                    if (host != null)
                    {
                        System.ComponentModel.IComponent rootComponent = host.RootComponent;
                        if (rootComponent is ContainerControl)
                        {
                            ContainerControl = (rootComponent as ContainerControl);
                        }
                    }
                }
            }
        }

        #endregion

        #region Neue Grid View Schnittstellen

        /// <summary>
        /// Starting from Empty gives Merge a neutral base. Each Register call replaces the field
        /// with a new merged observable, so a subscription made earlier does not receive events
        /// from views registered later.
        /// </summary>
        private IObservable<GridView> _viewClickEvents = Observable.Empty<GridView>();
        private IObservable<GridView> _viewDoubleClickEvents = Observable.Empty<GridView>();
        private IObservable<GridView> _viewFocusedRowChangedEvents = Observable.Empty<GridView>();
        private IObservable<GridView> _viewRowCountChangedEvents = Observable.Empty<GridView>();

        [Browsable(false)]
        public IObservable<GridView> ViewClickEvents => _viewClickEvents;

        [Browsable(false)]
        public IObservable<GridView> ViewDoubleClickEvents => _viewDoubleClickEvents;

        [Browsable(false)]
        public IObservable<GridView> ViewFocusedRowChangedEvents => _viewFocusedRowChangedEvents;

        [Browsable(false)]
        public IObservable<GridView> ViewRowCountChangedEvents => _viewRowCountChangedEvents;

        #region Setter

        /// <summary>
        /// Hooks the event by its name through reflection and casts each sender to GridView. An
        /// empty views array returns ev unchanged. The result is only returned, so callers must
        /// store it themselves.
        /// </summary>
        public IObservable<GridView> RegisterEvent(string eventName, IObservable<GridView> ev, params GridView[] views)
        {
            foreach (var item in views)            
                ev = ev.Merge(Observable.FromEventPattern(item, eventName).Select(x => (GridView)x.Sender));                               
            return ev;
        }

        public IObservable<GridView> RegisterClickEvent(params GridView[] views)
        {
            _viewClickEvents = RegisterEvent("Click", _viewClickEvents, views);
            return ViewClickEvents;
        }

        /// <summary>
        /// A double click, or releasing the Enter key on the view, both count as a double-click
        /// event.
        /// </summary>
        public IObservable<GridView> RegisterDoubleClickEvent(params GridView[] views)
        {
            var obs = Observable.Empty<GridView>();
            foreach (var item in views)            
                obs = obs.Merge(item.GetEventAsObservable<KeyEventArgs>("KeyUp").Where(x => x.EventArgs.KeyCode == Keys.Return).Select(x => (GridView)x.Sender));            
            _viewDoubleClickEvents = RegisterEvent("DoubleClick", _viewDoubleClickEvents, views).Merge(obs);
            return ViewDoubleClickEvents;
        }

        /// <summary>
        /// Builds a new stream from the given views without storing it. The stream emits on
        /// FocusedRowChanged, on RowCountChanged, and on a Click while the first row is focused.
        /// </summary>
        public IObservable<GridView> GetFocusedRowChangedEvent(params GridView[] views)
        {
            IObservable<GridView> obs = Observable.Empty<GridView>();            
            foreach (var item in views)            
                obs = obs.Merge(Observable.FromEventPattern(item, "FocusedRowChanged").Select(x => (GridView)x.Sender))
                         .Merge(Observable.FromEventPattern(item, "RowCountChanged").Select(x => (GridView)x.Sender))
                         .Merge(Observable.FromEventPattern(item, "Click").Select(x => (GridView)x.Sender).Where(x => x.IsFirstRow));                     
            return obs;
        }

        public IObservable<GridView> RegisterFocusedRowChangedEvent(params GridView[] views)
        {
            // The new views are merged in front of the previously registered stream, so earlier
            // views keep emitting.
            _viewFocusedRowChangedEvents = GetFocusedRowChangedEvent(views).Merge(_viewFocusedRowChangedEvents);            
            return ViewFocusedRowChangedEvents;
        }

        public IObservable<GridView> RegisterRowCountChangedEvent(params GridView[] views)
        {
            _viewRowCountChangedEvents = RegisterEvent("RowCountChanged", _viewRowCountChangedEvents, views);
            return ViewRowCountChangedEvents;
        }

        /// <summary>
        /// Throttle waits for a quiet period and then emits only the last value. For example, with
        /// throttle 600 and clicks at 0 ms and 400 ms, the action runs once, at about 1000 ms, for
        /// the second click. The default of 0 still sends each value through the Throttle
        /// scheduler.
        /// </summary>
        public void SetEventAction(IObservable<GridView> ev, Action<GridView> action, int throttle = 0)
        {            
            dispColl.Add(ev.Throttle(TimeSpan.FromMilliseconds(throttle))                          
                           .ObserveOn(ContainerControl.GetCurrentSynchronizationContext())
                           .Subscribe(action));    
        }

        public void SetClickEventAction(Action<GridView> action)
        {
            // DevExpress uses negative row handles for group and special rows, so only clicks on a
            // focused data row reach the action.
            SetEventAction(ViewClickEvents.Where(x => x.FocusedRowHandle > -1), action, 600);
        }

        public void SetDoubleClickEventAction(Action<GridView> action)
        {
            // There is no throttle here, so every double click or Enter key press reaches the
            // action.
            SetEventAction(ViewDoubleClickEvents.Where(x => x.FocusedRowHandle > -1), action);
        }

        public void SetFocusedRowChangedEventAction(Action<GridView> action)
        {
            // With 600 ms, a quick run of focus changes, such as while scrolling with the arrow
            // keys, leads to only one call, for the final row.
            SetEventAction(ViewFocusedRowChangedEvents, action, 600);            
        }

        public void SetRowCountChangedEventAction(Action<GridView> action)
        {
            // A shorter 100 ms throttle still merges bursts of row count changes, such as those
            // during a reload, into a single call.
            SetEventAction(ViewRowCountChangedEvents, action, 100);
        }
        #endregion

        #endregion
    }
}
