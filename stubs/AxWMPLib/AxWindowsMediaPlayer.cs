// Stand-in for the Windows Media Player ActiveX control (AxWMPLib.AxWindowsMediaPlayer): a plain panel
// that shows the loaded file, its state and position, over WMPLib's stand-in controls; it raises the
// control's state, position and key events.
using System;
using System.ComponentModel;
using System.Windows.Forms;
using WMPLib;

namespace AxWMPLib
{
    public class _WMPOCXEvents_PlayStateChangeEvent
    {
        public _WMPOCXEvents_PlayStateChangeEvent(int newState) { this.newState = newState; }
        public int newState;
    }

    public class _WMPOCXEvents_PositionChangeEvent
    {
        public _WMPOCXEvents_PositionChangeEvent(double oldPosition, double newPosition) { this.oldPosition = oldPosition; this.newPosition = newPosition; }
        public double oldPosition;
        public double newPosition;
    }

    public class _WMPOCXEvents_KeyDownEvent
    {
        public _WMPOCXEvents_KeyDownEvent(short nKeyCode, short nShiftState) { this.nKeyCode = nKeyCode; this.nShiftState = nShiftState; }
        public short nKeyCode;
        public short nShiftState;
    }

    public delegate void _WMPOCXEvents_PlayStateChangeEventHandler(object sender, _WMPOCXEvents_PlayStateChangeEvent e);
    public delegate void _WMPOCXEvents_PositionChangeEventHandler(object sender, _WMPOCXEvents_PositionChangeEvent e);
    public delegate void _WMPOCXEvents_KeyDownEventHandler(object sender, _WMPOCXEvents_KeyDownEvent e);

    /// <summary>
    /// Derives from Label and only shows the file name, state and position as text, unlike the real
    /// AxWindowsMediaPlayer, which derives from AxHost and hosts the Windows Media Player ActiveX
    /// control.
    /// </summary>
    public class AxWindowsMediaPlayer : Label, ISupportInitialize
    {
        WMPPlayState state = WMPPlayState.wmppsUndefined;
        string url = "";
        double lastPosition;

        public AxWindowsMediaPlayer()
        {
            Ctlcontrols = new IWMPControls(() => state, SetState);
            Ctlcontrols.PositionChanged += p =>
            {
                PositionChange?.Invoke(this, new _WMPOCXEvents_PositionChangeEvent(lastPosition, p));
                lastPosition = p;
                ShowState();
            };
            TabStop = true;
        }

        public IWMPControls Ctlcontrols { get; }
        public IWMPSettings settings { get; } = new IWMPSettings();
        public IWMPMedia currentMedia => Ctlcontrols.currentItem;
        public WMPPlayState playState => state;

        /// <summary>The control's saved state from the form's resources; nothing reads it here.</summary>
        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public AxHost.State OcxState { get; set; }

        /// <summary>The file played: setting it loads the medium, and starts it when settings.autoStart is on.</summary>
        public string URL
        {
            get => url;
            set
            {
                url = value ?? "";
                Ctlcontrols.currentItem = url.Length == 0 ? null : new IWMPMedia(url);
                Ctlcontrols.currentPosition = 0d;
                SetState(url.Length == 0 ? WMPPlayState.wmppsUndefined : WMPPlayState.wmppsReady);
                if (settings.autoStart && url.Length > 0) Ctlcontrols.play();
            }
        }

        public event _WMPOCXEvents_PlayStateChangeEventHandler PlayStateChange;
        public event _WMPOCXEvents_PositionChangeEventHandler PositionChange;
        public event EventHandler StatusChange;
        public event _WMPOCXEvents_KeyDownEventHandler KeyDownEvent;

        void SetState(WMPPlayState value)
        {
            state = value;
            PlayStateChange?.Invoke(this, new _WMPOCXEvents_PlayStateChangeEvent((int)value));
            StatusChange?.Invoke(this, EventArgs.Empty);
            ShowState();
        }

        void ShowState() => Text = url.Length == 0 ? "" : $"{System.IO.Path.GetFileName(url)}  {state}  {Ctlcontrols.currentPosition:0.0}/{currentMedia?.duration ?? 0:0.0} s";

        protected override void OnKeyDown(KeyEventArgs e)
        {
            base.OnKeyDown(e);
            KeyDownEvent?.Invoke(this, new _WMPOCXEvents_KeyDownEvent((short)e.KeyCode, (short)((e.Shift ? 1 : 0) | (e.Control ? 2 : 0) | (e.Alt ? 4 : 0))));
        }

        public void BeginInit() { }
        public void EndInit() { }
    }
}
