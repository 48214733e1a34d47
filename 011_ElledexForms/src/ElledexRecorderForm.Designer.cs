#pragma warning disable 1591

using System.ComponentModel;
using DevExpress.Utils;

namespace Elledex.Forms
{
    public partial class ElledexRecorderForm : DevExpress.XtraBars.Ribbon.RibbonForm
    {
        [global::System.Diagnostics.DebuggerStepThrough()]
        private void InitializeComponent()
        {
            SuperToolTip ToolTipTopicAndHotkey = new SuperToolTip();
            ToolTipTitleItem ToolTipTitleItem1 = new ToolTipTitleItem();
            ToolTipItem ToolTipItem1 = new ToolTipItem();
            ComponentResourceManager resources = new ComponentResourceManager(typeof(ElledexRecorderForm));
            ToolTipSeparatorItem ToolTipSeparatorItem1 = new ToolTipSeparatorItem();
            ToolTipTitleItem ToolTipTitleItem2 = new ToolTipTitleItem();
            SuperToolTip ToolTipGlobalHotkey = new SuperToolTip();
            ToolTipItem ToolTipItem2 = new ToolTipItem();
            SuperToolTip SuperToolTip1 = new SuperToolTip();
            ToolTipTitleItem ToolTipTitleItem3 = new ToolTipTitleItem();
            ToolTipItem ToolTipItem3 = new ToolTipItem();
            SuperToolTip superToolTip6 = new SuperToolTip();
            ToolTipItem ToolTipItem4 = new ToolTipItem();
            SuperToolTip superToolTip7 = new SuperToolTip();
            ToolTipItem toolTipItem11 = new ToolTipItem();
            SuperToolTip superToolTip8 = new SuperToolTip();
            ToolTipItem toolTipItem12 = new ToolTipItem();
            SuperToolTip superToolTip9 = new SuperToolTip();
            ToolTipItem toolTipItem13 = new ToolTipItem();
            SuperToolTip superToolTip10 = new SuperToolTip();
            ToolTipItem toolTipItem14 = new ToolTipItem();
            SuperToolTip superToolTip13 = new SuperToolTip();
            ToolTipItem toolTipItem17 = new ToolTipItem();
            ToolTipTitleItem toolTipTitleItem2 = new ToolTipTitleItem();
            SuperToolTip superToolTip14 = new SuperToolTip();
            ToolTipItem toolTipItem18 = new ToolTipItem();
            ToolTipTitleItem toolTipTitleItem4 = new ToolTipTitleItem();
            SuperToolTip superToolTip26 = new SuperToolTip();
            ToolTipItem toolTipItem37 = new ToolTipItem();
            ToolTipTitleItem toolTipTitleItem6 = new ToolTipTitleItem();
            SuperToolTip superToolTip30 = new SuperToolTip();
            ToolTipItem toolTipItem41 = new ToolTipItem();
            ToolTipTitleItem toolTipTitleItem7 = new ToolTipTitleItem();
            SuperToolTip superToolTip31 = new SuperToolTip();
            ToolTipItem toolTipItem42 = new ToolTipItem();
            SuperToolTip superToolTip15 = new SuperToolTip();
            ToolTipItem toolTipItem19 = new ToolTipItem();
            ToolTipSeparatorItem ToolTipSeparatorItem2 = new ToolTipSeparatorItem();
            ToolTipTitleItem toolTipTitleItem8 = new ToolTipTitleItem();
            SuperToolTip superToolTip16 = new SuperToolTip();
            ToolTipItem toolTipItem20 = new ToolTipItem();
            SuperToolTip superToolTip17 = new SuperToolTip();
            ToolTipItem toolTipItem21 = new ToolTipItem();
            SuperToolTip superToolTip20 = new SuperToolTip();
            ToolTipItem toolTipItem22 = new ToolTipItem();
            SuperToolTip superToolTip24 = new SuperToolTip();
            ToolTipItem toolTipItem24 = new ToolTipItem();
            SuperToolTip superToolTip25 = new SuperToolTip();
            ToolTipItem toolTipItem27 = new ToolTipItem();
            // Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
            // Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
            // Nehmen Sie keine Bearbeitungen mit dem Code-Editor vor.
            components = new global::System.ComponentModel.Container();
            RibbonControl = new DevExpress.XtraBars.Ribbon.RibbonControl();
            BarButtonItemSaveAndClose = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItemChangeRecStatus = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItemActivatePhilipsConfig = new DevExpress.XtraBars.BarButtonItem();
            BarEditItemModKey = new DevExpress.XtraBars.BarEditItem();
            RepositoryItemComboBoxModKey = new DevExpress.XtraEditors.Repository.RepositoryItemComboBox();
            BarStaticItemPlayState = new DevExpress.XtraBars.BarStaticItem();
            BarEditItemProgressBarRec = new DevExpress.XtraBars.BarEditItem();
            RepositoryItemProgressBar1 = new DevExpress.XtraEditors.Repository.RepositoryItemProgressBar();
            BarStaticItemText = new DevExpress.XtraBars.BarStaticItem();
            BarEditItemSkipTime = new DevExpress.XtraBars.BarEditItem();
            RepositoryItemComboBoxSkipTime = new DevExpress.XtraEditors.Repository.RepositoryItemComboBox();
            xxxBarButtonItemModusAnfügen = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItemActivateSonyFS85USB = new DevExpress.XtraBars.BarButtonItem();
            xxxBarButtonItemModusEinfügen = new DevExpress.XtraBars.BarButtonItem();
            xxxxBarButtonItemModusUEberschreiben = new DevExpress.XtraBars.BarButtonItem();
            BarEditItem1 = new DevExpress.XtraBars.BarEditItem();
            RepositoryItemButtonEdit1 = new DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit();
            xxxBarButtonItemModusUeberschreiben = new DevExpress.XtraBars.BarCheckItem();
            BarButtonItem3 = new DevExpress.XtraBars.BarButtonItem();
            BarEditItem2 = new DevExpress.XtraBars.BarEditItem();
            RepositoryItemCheckEdit1 = new DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit();
            BarEditItem3 = new DevExpress.XtraBars.BarEditItem();
            RepositoryItemButtonEdit2 = new DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit();
            BarButtonItemModusEinfügen = new DevExpress.XtraBars.BarCheckItem();
            BarButtonItemModusUeberschreiben = new DevExpress.XtraBars.BarCheckItem();
            BarButtonItemModusAnfügen = new DevExpress.XtraBars.BarCheckItem();
            BarCheckItemJumpToStartAfterRecord = new DevExpress.XtraBars.BarCheckItem();
            RibbonPageRecord = new DevExpress.XtraBars.Ribbon.RibbonPage();
            RibbonPageGroupAction = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
            RibbonPageGroupStatus = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
            RibbonPageConfig = new DevExpress.XtraBars.Ribbon.RibbonPage();
            RibbonPageGroupRecorderSettings = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
            RibbonPageGroupGlobleHotkey = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
            BarEditItemHotKey = new DevExpress.XtraBars.BarEditItem();
            RepositoryItemComboBoxHotKey = new DevExpress.XtraEditors.Repository.RepositoryItemComboBox();
            RibbonPageGroupPhilips = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
            RepositoryItemTextEditSkipTime = new DevExpress.XtraEditors.Repository.RepositoryItemTextEdit();
            RepositoryItemTrackBar1 = new DevExpress.XtraEditors.Repository.RepositoryItemTrackBar();
            RibbonStatusBar = new DevExpress.XtraBars.Ribbon.RibbonStatusBar();
            AxWindowsMediaPlayer1 = new AxWMPLib.AxWindowsMediaPlayer();
            LabelControlCurrentTime = new DevExpress.XtraEditors.LabelControl();
            BarButtonItem1 = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItem2 = new DevExpress.XtraBars.BarButtonItem();
            ContainerFixComponent1 = new Elledex.VisualStudioHelper.ContainerFixComponent(components);
            ((global::System.ComponentModel.ISupportInitialize)RibbonControl).BeginInit();
            ((global::System.ComponentModel.ISupportInitialize)RepositoryItemComboBoxModKey).BeginInit();
            ((global::System.ComponentModel.ISupportInitialize)RepositoryItemProgressBar1).BeginInit();
            ((global::System.ComponentModel.ISupportInitialize)RepositoryItemComboBoxSkipTime).BeginInit();
            ((global::System.ComponentModel.ISupportInitialize)RepositoryItemButtonEdit1).BeginInit();
            ((global::System.ComponentModel.ISupportInitialize)RepositoryItemCheckEdit1).BeginInit();
            ((global::System.ComponentModel.ISupportInitialize)RepositoryItemButtonEdit2).BeginInit();
            ((global::System.ComponentModel.ISupportInitialize)RepositoryItemComboBoxHotKey).BeginInit();
            ((global::System.ComponentModel.ISupportInitialize)RepositoryItemTextEditSkipTime).BeginInit();
            ((global::System.ComponentModel.ISupportInitialize)RepositoryItemTrackBar1).BeginInit();
            ((global::System.ComponentModel.ISupportInitialize)AxWindowsMediaPlayer1).BeginInit();
            SuspendLayout();
            // 
            // RibbonControl
            // 
            RibbonControl.ApplicationButtonText = null;
            RibbonControl.ExpandCollapseItem.Id = 0;
            RibbonControl.Items.AddRange(new DevExpress.XtraBars.BarItem[] { RibbonControl.ExpandCollapseItem, RibbonControl.SearchEditItem, BarButtonItemSaveAndClose, BarButtonItemChangeRecStatus, BarButtonItemActivatePhilipsConfig, BarEditItemModKey, BarStaticItemPlayState, BarEditItemProgressBarRec, BarStaticItemText, BarEditItemSkipTime, xxxBarButtonItemModusAnfügen, BarButtonItemActivateSonyFS85USB, xxxBarButtonItemModusEinfügen, xxxxBarButtonItemModusUEberschreiben, BarEditItem1, xxxBarButtonItemModusUeberschreiben, BarButtonItem3, BarEditItem2, BarEditItem3, BarButtonItemModusEinfügen, BarButtonItemModusUeberschreiben, BarButtonItemModusAnfügen, BarCheckItemJumpToStartAfterRecord });
            RibbonControl.Location = new global::System.Drawing.Point(0, 0);
            RibbonControl.MaxItemId = 33;
            RibbonControl.Name = "RibbonControl";
            RibbonControl.Pages.AddRange(new DevExpress.XtraBars.Ribbon.RibbonPage[] { RibbonPageRecord, RibbonPageConfig });
            RibbonControl.RepositoryItems.AddRange(new DevExpress.XtraEditors.Repository.RepositoryItem[] { RepositoryItemComboBoxHotKey, RepositoryItemComboBoxModKey, RepositoryItemTextEditSkipTime, RepositoryItemProgressBar1, RepositoryItemComboBoxSkipTime, RepositoryItemTrackBar1, RepositoryItemButtonEdit1, RepositoryItemCheckEdit1, RepositoryItemButtonEdit2 });
            RibbonControl.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonControlStyle.Office2010;
            RibbonControl.ShowApplicationButton = DevExpress.Utils.DefaultBoolean.False;
            RibbonControl.Size = new System.Drawing.Size(790, 158);
            RibbonControl.StatusBar = RibbonStatusBar;
            // 
            // BarButtonItemSaveAndClose
            // 
            BarButtonItemSaveAndClose.Caption = "Speichern und Schließen";
            BarButtonItemSaveAndClose.Id = 1;
            BarButtonItemSaveAndClose.ImageOptions.ImageUri.Uri = "SaveAndClose";
            BarButtonItemSaveAndClose.Name = "BarButtonItemSaveAndClose";
            BarButtonItemSaveAndClose.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.All;
            // 
            // BarButtonItemChangeRecStatus
            // 
            BarButtonItemChangeRecStatus.Caption = "Aufnahme";
            BarButtonItemChangeRecStatus.Id = 2;
            BarButtonItemChangeRecStatus.ImageOptions.SvgImage = My.Resources.Resources.RedCircle;
            BarButtonItemChangeRecStatus.Name = "BarButtonItemChangeRecStatus";
            BarButtonItemChangeRecStatus.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.All;
            // 
            // ToolTipTitleItem1
            // 
            ToolTipTitleItem1.Text = "Hotkey - Belegung";
            // 
            // ToolTipItem1
            // 
            ToolTipItem1.LeftIndent = 6;
            ToolTipItem1.Text = resources.GetString("ToolTipItem1.Text");
            // 
            // ToolTipTitleItem2
            // 
            ToolTipTitleItem2.LeftIndent = 6;
            ToolTipTitleItem2.Text = "Desweitern ist der globale Hotkey (Standard: Win  + Q) definiert.";
            ToolTipTopicAndHotkey.Items.Add(ToolTipTitleItem1);
            ToolTipTopicAndHotkey.Items.Add(ToolTipItem1);
            ToolTipTopicAndHotkey.Items.Add(ToolTipSeparatorItem1);
            ToolTipTopicAndHotkey.Items.Add(ToolTipTitleItem2);
            BarButtonItemChangeRecStatus.SuperTip = ToolTipTopicAndHotkey;
            // 
            // BarButtonItemActivatePhilipsConfig
            // 
            BarButtonItemActivatePhilipsConfig.Caption = "Philips SpeechMike aktivieren";
            // 
            // ToolTipItem2
            // 
            ToolTipItem2.Text = resources.GetString("ToolTipItem2.Text");
            ToolTipGlobalHotkey.Items.Add(ToolTipItem2);
            BarButtonItemActivatePhilipsConfig.DropDownSuperTip = ToolTipGlobalHotkey;
            BarButtonItemActivatePhilipsConfig.Id = 3;
            BarButtonItemActivatePhilipsConfig.ItemAppearance.Normal.Options.UseTextOptions = true;
            BarButtonItemActivatePhilipsConfig.ItemAppearance.Normal.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap;
            BarButtonItemActivatePhilipsConfig.Name = "BarButtonItemActivatePhilipsConfig";
            // 
            // ToolTipTitleItem3
            // 
            ToolTipTitleItem3.Text = "Konfiguration Philips Control Center";
            // 
            // ToolTipItem3
            // 
            ToolTipItem3.LeftIndent = 6;
            ToolTipItem3.Text = resources.GetString("ToolTipItem3.Text");
            SuperToolTip1.Items.Add(ToolTipTitleItem3);
            SuperToolTip1.Items.Add(ToolTipItem3);
            BarButtonItemActivatePhilipsConfig.SuperTip = SuperToolTip1;
            // 
            // BarEditItemModKey
            // 
            BarEditItemModKey.Caption = "Modifizierer:";
            BarEditItemModKey.Edit = RepositoryItemComboBoxModKey;
            BarEditItemModKey.EditWidth = 100;
            BarEditItemModKey.Id = 7;
            BarEditItemModKey.Name = "BarEditItemModKey";
            ToolTipItem4.Text = "Definieren Sie hier den Hotkey, mit dem Sie den Recorder wieder als vorderstes Fenster anzeigen";
            superToolTip6.Items.Add(ToolTipItem4);
            BarEditItemModKey.SuperTip = superToolTip6;
            // 
            // RepositoryItemComboBoxModKey
            // 
            RepositoryItemComboBoxModKey.AutoHeight = false;
            RepositoryItemComboBoxModKey.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] { new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.DropDown) });
            RepositoryItemComboBoxModKey.ExportMode = DevExpress.XtraEditors.Repository.ExportMode.Value;
            RepositoryItemComboBoxModKey.Name = "RepositoryItemComboBoxModKey";
            // 
            // BarStaticItemPlayState
            // 
            BarStaticItemPlayState.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right;
            BarStaticItemPlayState.Caption = "Bereit";
            BarStaticItemPlayState.Id = 12;
            BarStaticItemPlayState.Name = "BarStaticItemPlayState";
            toolTipItem11.Text = "Status des Recorders:\r\n\r\nZeigt den aktuellen Status des Recorders an";
            superToolTip7.Items.Add(toolTipItem11);
            BarStaticItemPlayState.SuperTip = superToolTip7;
            // 
            // BarEditItemProgressBarRec
            // 
            BarEditItemProgressBarRec.Caption = "Aufnahme";
            BarEditItemProgressBarRec.Edit = RepositoryItemProgressBar1;
            BarEditItemProgressBarRec.EditWidth = 400;
            BarEditItemProgressBarRec.Id = 14;
            BarEditItemProgressBarRec.Name = "BarEditItemProgressBarRec";
            toolTipItem12.Text = "Status des Recorders:\r\n\r\nZeigt den aktuellen Status des Recorders an";
            superToolTip8.Items.Add(toolTipItem12);
            BarEditItemProgressBarRec.SuperTip = superToolTip8;
            BarEditItemProgressBarRec.Visibility = DevExpress.XtraBars.BarItemVisibility.Never;
            // 
            // RepositoryItemProgressBar1
            // 
            RepositoryItemProgressBar1.Name = "RepositoryItemProgressBar1";
            // 
            // BarStaticItemText
            // 
            BarStaticItemText.Caption = "i.A.  (Aktuell: Shift + , auf Numpad)";
            BarStaticItemText.Id = 17;
            BarStaticItemText.Name = "BarStaticItemText";
            // 
            // BarEditItemSkipTime
            // 
            BarEditItemSkipTime.Caption = "Skip-Zeit einstellen (in s)";
            BarEditItemSkipTime.Edit = RepositoryItemComboBoxSkipTime;
            BarEditItemSkipTime.Id = 18;
            BarEditItemSkipTime.Name = "BarEditItemSkipTime";
            toolTipItem13.Text = "Zeit, die je Tastendruck vor bzw. zurück gesprungen wird";
            superToolTip9.Items.Add(toolTipItem13);
            BarEditItemSkipTime.SuperTip = superToolTip9;
            // 
            // RepositoryItemComboBoxSkipTime
            // 
            RepositoryItemComboBoxSkipTime.AutoHeight = false;
            RepositoryItemComboBoxSkipTime.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] { new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.DropDown) });
            RepositoryItemComboBoxSkipTime.Items.AddRange(new object[] { "1", "2,5", "5", "7,5", "10", "15", "30", "60", "120" });
            RepositoryItemComboBoxSkipTime.Name = "RepositoryItemComboBoxSkipTime";
            RepositoryItemComboBoxSkipTime.NullText = "5";
            // 
            // xxxBarButtonItemModusAnfügen
            // 
            xxxBarButtonItemModusAnfügen.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown;
            xxxBarButtonItemModusAnfügen.Caption = "Anfügen";
            xxxBarButtonItemModusAnfügen.Id = 20;
            xxxBarButtonItemModusAnfügen.Name = "xxxBarButtonItemModusAnfügen";
            toolTipItem14.Text = "Am Ende der bestehenden Aufnahme die neue Aufnahme anfügen";
            superToolTip10.Items.Add(toolTipItem14);
            xxxBarButtonItemModusAnfügen.SuperTip = superToolTip10;
            // 
            // BarButtonItemActivateSonyFS85USB
            // 
            BarButtonItemActivateSonyFS85USB.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown;
            BarButtonItemActivateSonyFS85USB.Caption = "Sony Fuss-Schalter \"FS-85USB\" aktivieren ";
            BarButtonItemActivateSonyFS85USB.Id = 21;
            BarButtonItemActivateSonyFS85USB.Name = "BarButtonItemActivateSonyFS85USB";
            // 
            // xxxBarButtonItemModusEinfügen
            // 
            xxxBarButtonItemModusEinfügen.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown;
            xxxBarButtonItemModusEinfügen.Caption = "Einfügen";
            xxxBarButtonItemModusEinfügen.Id = 22;
            xxxBarButtonItemModusEinfügen.Name = "xxxBarButtonItemModusEinfügen";
            toolTipItem17.Text = "Ab der aktuellen Position der pausierten Wiedergabe überschreiben";
            toolTipTitleItem2.Text = "Achtung: \r\nWählen Sie bei diesem Modus zuerst die Position mithilfe der Wiedergabe,an welchem Zeitpunkt in die bestehende Aufnahme eingefügt werden soll.";
            superToolTip13.Items.Add(toolTipItem17);
            superToolTip13.Items.Add(toolTipTitleItem2);
            xxxBarButtonItemModusEinfügen.SuperTip = superToolTip13;
            // 
            // xxxxBarButtonItemModusUEberschreiben
            // 
            xxxxBarButtonItemModusUEberschreiben.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown;
            xxxxBarButtonItemModusUEberschreiben.Caption = "Überschreiben";
            xxxxBarButtonItemModusUEberschreiben.Id = 23;
            xxxxBarButtonItemModusUEberschreiben.Name = "xxxxBarButtonItemModusUEberschreiben";
            toolTipItem18.Text = "Ab der aktuellen Position der pausierten Wiedergabe überschreiben";
            toolTipTitleItem4.Text = "Achtung: \r\nWählen Sie bei diesem Modus zuerst die Position mithilfe der Wiedergabe,ab welchem Zeitpunkt die bestehende Aufnahme überschrieben werden soll.";
            superToolTip14.Items.Add(toolTipItem18);
            superToolTip14.Items.Add(toolTipTitleItem4);
            xxxxBarButtonItemModusUEberschreiben.SuperTip = superToolTip14;
            // 
            // BarEditItem1
            // 
            BarEditItem1.Caption = "BarEditItem1";
            BarEditItem1.Edit = RepositoryItemButtonEdit1;
            BarEditItem1.Id = 24;
            BarEditItem1.Name = "BarEditItem1";
            // 
            // RepositoryItemButtonEdit1
            // 
            RepositoryItemButtonEdit1.AutoHeight = false;
            RepositoryItemButtonEdit1.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] { new DevExpress.XtraEditors.Controls.EditorButton() });
            RepositoryItemButtonEdit1.Name = "RepositoryItemButtonEdit1";
            // 
            // xxxBarButtonItemModusUeberschreiben
            // 
            xxxBarButtonItemModusUeberschreiben.Caption = "Überschreiben";
            xxxBarButtonItemModusUeberschreiben.Id = 25;
            xxxBarButtonItemModusUeberschreiben.Name = "xxxBarButtonItemModusUeberschreiben";
            // 
            // BarButtonItem3
            // 
            BarButtonItem3.Caption = "BarButtonItem3";
            BarButtonItem3.Id = 26;
            BarButtonItem3.Name = "BarButtonItem3";
            // 
            // BarEditItem2
            // 
            BarEditItem2.Caption = "BarEditItem2";
            BarEditItem2.Edit = RepositoryItemCheckEdit1;
            BarEditItem2.Id = 27;
            BarEditItem2.Name = "BarEditItem2";
            // 
            // RepositoryItemCheckEdit1
            // 
            RepositoryItemCheckEdit1.AutoHeight = false;
            RepositoryItemCheckEdit1.Name = "RepositoryItemCheckEdit1";
            // 
            // BarEditItem3
            // 
            BarEditItem3.Caption = "BarEditItem3";
            BarEditItem3.Edit = RepositoryItemButtonEdit2;
            BarEditItem3.Id = 28;
            BarEditItem3.Name = "BarEditItem3";
            // 
            // RepositoryItemButtonEdit2
            // 
            RepositoryItemButtonEdit2.AutoHeight = false;
            RepositoryItemButtonEdit2.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] { new DevExpress.XtraEditors.Controls.EditorButton() });
            RepositoryItemButtonEdit2.Name = "RepositoryItemButtonEdit2";
            // 
            // BarButtonItemModusEinfügen
            // 
            BarButtonItemModusEinfügen.Caption = "Einfügen";
            BarButtonItemModusEinfügen.Id = 29;
            BarButtonItemModusEinfügen.Name = "BarButtonItemModusEinfügen";
            toolTipItem37.Text = "An der aktuellen Position der pausierten Wiedergabe einfügen";
            toolTipTitleItem6.Text = "Achtung: \r\nWählen Sie bei diesem Modus zuerst die Position mithilfe der Wiedergabe,an welchem Zeitpunkt in die bestehende Aufnahme eingefügt werden soll.";
            superToolTip26.Items.Add(toolTipItem37);
            superToolTip26.Items.Add(toolTipTitleItem6);
            BarButtonItemModusEinfügen.SuperTip = superToolTip26;
            // 
            // BarButtonItemModusUeberschreiben
            // 
            BarButtonItemModusUeberschreiben.Caption = "Überschreiben";
            BarButtonItemModusUeberschreiben.Id = 30;
            BarButtonItemModusUeberschreiben.Name = "BarButtonItemModusUeberschreiben";
            toolTipItem41.Text = "Ab der aktuellen Position der pausierten Wiedergabe überschreiben";
            toolTipTitleItem7.Text = "Achtung: \r\nWählen Sie bei diesem Modus zuerst die Position mithilfe der Wiedergabe,ab welchem Zeitpunkt die bestehende Aufnahme überschrieben werden soll.";
            superToolTip30.Items.Add(toolTipItem41);
            superToolTip30.Items.Add(toolTipTitleItem7);
            BarButtonItemModusUeberschreiben.SuperTip = superToolTip30;
            // 
            // BarButtonItemModusAnfügen
            // 
            BarButtonItemModusAnfügen.BindableChecked = true;
            BarButtonItemModusAnfügen.Caption = "Anfügen";
            BarButtonItemModusAnfügen.Checked = true;
            BarButtonItemModusAnfügen.Id = 31;
            BarButtonItemModusAnfügen.Name = "BarButtonItemModusAnfügen";
            toolTipItem42.Text = "Am Ende der bestehenden Aufnahme die neue Aufnahme anfügen";
            superToolTip31.Items.Add(toolTipItem42);
            BarButtonItemModusAnfügen.SuperTip = superToolTip31;
            // 
            // BarCheckItemJumpToStartAfterRecord
            // 
            BarCheckItemJumpToStartAfterRecord.BindableChecked = true;
            BarCheckItemJumpToStartAfterRecord.Caption = "Bei Aufnahme-Ende zum Anfang springen";
            BarCheckItemJumpToStartAfterRecord.Checked = true;
            BarCheckItemJumpToStartAfterRecord.Id = 32;
            BarCheckItemJumpToStartAfterRecord.Name = "BarCheckItemJumpToStartAfterRecord";
            // 
            // RibbonPageRecord
            // 
            RibbonPageRecord.Groups.AddRange(new DevExpress.XtraBars.Ribbon.RibbonPageGroup[] { RibbonPageGroupAction, RibbonPageGroupStatus });
            RibbonPageRecord.Name = "RibbonPageRecord";
            RibbonPageRecord.Text = "Aufnahme";
            // 
            // RibbonPageGroupAction
            // 
            RibbonPageGroupAction.CaptionButtonVisible = DevExpress.Utils.DefaultBoolean.False;
            RibbonPageGroupAction.ItemLinks.Add(BarButtonItemSaveAndClose);
            RibbonPageGroupAction.ItemLinks.Add(BarButtonItemChangeRecStatus, true);
            RibbonPageGroupAction.Name = "RibbonPageGroupAction";
            RibbonPageGroupAction.Text = "Aktionen";
            // 
            // RibbonPageGroupStatus
            // 
            RibbonPageGroupStatus.CaptionButtonVisible = DevExpress.Utils.DefaultBoolean.False;
            RibbonPageGroupStatus.ItemLinks.Add(BarButtonItemModusAnfügen);
            RibbonPageGroupStatus.ItemLinks.Add(BarButtonItemModusEinfügen);
            RibbonPageGroupStatus.ItemLinks.Add(BarButtonItemModusUeberschreiben);
            RibbonPageGroupStatus.Name = "RibbonPageGroupStatus";
            toolTipItem19.Text = "Zeigt den Aufnahme-Modus der (nächsten) Aufnahme an";
            superToolTip15.Items.Add(toolTipItem19);
            RibbonPageGroupStatus.SuperTip = superToolTip15;
            RibbonPageGroupStatus.Text = "AufnahmeModus";
            // 
            // RibbonPageConfig
            // 
            RibbonPageConfig.Groups.AddRange(new DevExpress.XtraBars.Ribbon.RibbonPageGroup[] { RibbonPageGroupRecorderSettings, RibbonPageGroupGlobleHotkey, RibbonPageGroupPhilips });
            RibbonPageConfig.Name = "RibbonPageConfig";
            RibbonPageConfig.Text = "Konfiguration";
            // 
            // RibbonPageGroupRecorderSettings
            // 
            RibbonPageGroupRecorderSettings.ItemLinks.Add(BarEditItemSkipTime);
            RibbonPageGroupRecorderSettings.ItemLinks.Add(BarCheckItemJumpToStartAfterRecord);
            RibbonPageGroupRecorderSettings.Name = "RibbonPageGroupRecorderSettings";
            RibbonPageGroupRecorderSettings.Text = "Rekorder-Einstellungen";
            // 
            // RibbonPageGroupGlobleHotkey
            // 
            RibbonPageGroupGlobleHotkey.CaptionButtonVisible = DevExpress.Utils.DefaultBoolean.False;
            RibbonPageGroupGlobleHotkey.ItemLinks.Add(BarEditItemModKey);
            RibbonPageGroupGlobleHotkey.ItemLinks.Add(BarEditItemHotKey);
            RibbonPageGroupGlobleHotkey.Name = "RibbonPageGroupGlobleHotkey";
            toolTipItem20.Text = "Der Globale Hotkey lässt den Recorder im Vordergrund erscheinen. \r\n\r\n";
            toolTipTitleItem8.Text = "Hinweis:\r\nSämtliche anderen Hotkeys (wie oben beschrieben) sind nur aktiv, wenn der Elledex Recorder das aktuelle Fenster im Vordergrund ist!\r\n";
            superToolTip16.Items.Add(toolTipItem20);
            superToolTip16.Items.Add(ToolTipSeparatorItem2);
            superToolTip16.Items.Add(toolTipTitleItem8);
            RibbonPageGroupGlobleHotkey.SuperTip = superToolTip16;
            RibbonPageGroupGlobleHotkey.Text = "Globalen Hotkey ändern";
            // 
            // BarEditItemHotKey
            // 
            BarEditItemHotKey.Caption = "HotKey:       ";
            BarEditItemHotKey.Edit = RepositoryItemComboBoxHotKey;
            BarEditItemHotKey.EditWidth = 100;
            BarEditItemHotKey.Id = 6;
            BarEditItemHotKey.Name = "BarEditItemHotKey";
            toolTipItem21.Text = "Definieren Sie hier den Hotkey, mit dem Sie den Recorder wieder als vorderstes Fenster anzeigen";
            superToolTip17.Items.Add(toolTipItem21);
            BarEditItemHotKey.SuperTip = superToolTip17;
            // 
            // RepositoryItemComboBoxHotKey
            // 
            RepositoryItemComboBoxHotKey.AutoHeight = false;
            RepositoryItemComboBoxHotKey.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] { new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.DropDown) });
            RepositoryItemComboBoxHotKey.ExportMode = DevExpress.XtraEditors.Repository.ExportMode.Value;
            RepositoryItemComboBoxHotKey.Name = "RepositoryItemComboBoxHotKey";
            // 
            // RibbonPageGroupPhilips
            // 
            RibbonPageGroupPhilips.CaptionButtonVisible = DevExpress.Utils.DefaultBoolean.False;
            RibbonPageGroupPhilips.ItemLinks.Add(BarButtonItemActivatePhilipsConfig);
            RibbonPageGroupPhilips.ItemLinks.Add(BarButtonItemActivateSonyFS85USB);
            RibbonPageGroupPhilips.Name = "RibbonPageGroupPhilips";
            toolTipItem22.Text = "In diesem Menü können zusätzliche Geräte für den Elledex Recorder aktiviert werden.\r\n\r\nKlicken Sie auf das entsprechende Gerät und folgen Sie anschließend den Bildschirmanweisungen";
            superToolTip20.Items.Add(toolTipItem22);
            RibbonPageGroupPhilips.SuperTip = superToolTip20;
            RibbonPageGroupPhilips.Text = "Geräte Aktivierung";
            // 
            // RepositoryItemTextEditSkipTime
            // 
            RepositoryItemTextEditSkipTime.ExportMode = DevExpress.XtraEditors.Repository.ExportMode.Value;
            RepositoryItemTextEditSkipTime.Name = "RepositoryItemTextEditSkipTime";
            RepositoryItemTextEditSkipTime.Tag = "";
            // 
            // RepositoryItemTrackBar1
            // 
            RepositoryItemTrackBar1.Name = "RepositoryItemTrackBar1";
            RepositoryItemTrackBar1.TickStyle = System.Windows.Forms.TickStyle.Both;
            // 
            // RibbonStatusBar
            // 
            RibbonStatusBar.ItemLinks.Add(BarEditItemProgressBarRec);
            RibbonStatusBar.ItemLinks.Add(BarStaticItemPlayState);
            RibbonStatusBar.Location = new global::System.Drawing.Point(0, 200);
            RibbonStatusBar.Name = "RibbonStatusBar";
            RibbonStatusBar.Ribbon = RibbonControl;
            RibbonStatusBar.Size = new System.Drawing.Size(790, 24);
            // 
            // AxWindowsMediaPlayer1
            // 
            AxWindowsMediaPlayer1.Dock = global::System.Windows.Forms.DockStyle.Top;
            AxWindowsMediaPlayer1.Enabled = true;
            AxWindowsMediaPlayer1.Location = new global::System.Drawing.Point(0, 158);
            AxWindowsMediaPlayer1.Margin = new global::System.Windows.Forms.Padding(3, 4, 3, 4);
            AxWindowsMediaPlayer1.Name = "AxWindowsMediaPlayer1";
            AxWindowsMediaPlayer1.OcxState = (global::System.Windows.Forms.AxHost.State)resources.GetObject("AxWindowsMediaPlayer1.OcxState");
            AxWindowsMediaPlayer1.Size = new System.Drawing.Size(790, 45);
            AxWindowsMediaPlayer1.TabIndex = 13;
            // 
            // LabelControlCurrentTime
            // 
            LabelControlCurrentTime.Anchor = global::System.Windows.Forms.AnchorStyles.Bottom | global::System.Windows.Forms.AnchorStyles.Right;
            LabelControlCurrentTime.Appearance.BackColor = System.Drawing.Color.Transparent;
            LabelControlCurrentTime.Appearance.Font = new System.Drawing.Font("Arial", 9.75F);
            LabelControlCurrentTime.Appearance.Options.UseBackColor = true;
            LabelControlCurrentTime.Appearance.Options.UseFont = true;
            LabelControlCurrentTime.Location = new global::System.Drawing.Point(702, 167);
            LabelControlCurrentTime.Margin = new global::System.Windows.Forms.Padding(3, 4, 3, 4);
            LabelControlCurrentTime.Name = "LabelControlCurrentTime";
            LabelControlCurrentTime.Size = new System.Drawing.Size(76, 16);
            LabelControlCurrentTime.TabIndex = 24;
            LabelControlCurrentTime.Text = "00:00 / 00:00";
            // 
            // BarButtonItem1
            // 
            BarButtonItem1.Caption = "Anfügen";
            BarButtonItem1.Id = 20;
            BarButtonItem1.Name = "BarButtonItem1";
            toolTipItem24.Text = "Status des Recorders:\r\n\r\nObere Zeile zeigt den Modus der (nächsten) Aufnahme an\r\n\r\nUntere Zeille zeigt den aktuellen Status des Recorders an";
            superToolTip24.Items.Add(toolTipItem24);
            BarButtonItem1.SuperTip = superToolTip24;
            // 
            // BarButtonItem2
            // 
            BarButtonItem2.Caption = "Anfügen";
            BarButtonItem2.Id = 20;
            BarButtonItem2.Name = "BarButtonItem2";
            toolTipItem27.Text = "Status des Recorders:\r\n\r\nObere Zeile zeigt den Modus der (nächsten) Aufnahme an\r\n\r\nUntere Zeille zeigt den aktuellen Status des Recorders an";
            superToolTip25.Items.Add(toolTipItem27);
            BarButtonItem2.SuperTip = superToolTip25;
            // 
            // ElledexRecorderForm
            // 
            AutoScaleDimensions = new System.Drawing.SizeF(6.0F, 13.0F);
            AutoScaleMode = global::System.Windows.Forms.AutoScaleMode.Font;
            ClientSize = new System.Drawing.Size(790, 224);
            Controls.Add(LabelControlCurrentTime);
            Controls.Add(AxWindowsMediaPlayer1);
            Controls.Add(RibbonStatusBar);
            Controls.Add(RibbonControl);
            IconOptions.ImageUri.Uri = "electronics_microphone";
            MaximizeBox = false;
            MaximumSize = new System.Drawing.Size(1600, 225);
            MinimumSize = new System.Drawing.Size(792, 225);
            Name = "ElledexRecorderForm";
            Ribbon = RibbonControl;
            StartPosition = global::System.Windows.Forms.FormStartPosition.CenterParent;
            StatusBar = RibbonStatusBar;
            Text = "ElledexRecorder";
            ((global::System.ComponentModel.ISupportInitialize)RibbonControl).EndInit();
            ((global::System.ComponentModel.ISupportInitialize)RepositoryItemComboBoxModKey).EndInit();
            ((global::System.ComponentModel.ISupportInitialize)RepositoryItemProgressBar1).EndInit();
            ((global::System.ComponentModel.ISupportInitialize)RepositoryItemComboBoxSkipTime).EndInit();
            ((global::System.ComponentModel.ISupportInitialize)RepositoryItemButtonEdit1).EndInit();
            ((global::System.ComponentModel.ISupportInitialize)RepositoryItemCheckEdit1).EndInit();
            ((global::System.ComponentModel.ISupportInitialize)RepositoryItemButtonEdit2).EndInit();
            ((global::System.ComponentModel.ISupportInitialize)RepositoryItemComboBoxHotKey).EndInit();
            ((global::System.ComponentModel.ISupportInitialize)RepositoryItemTextEditSkipTime).EndInit();
            ((global::System.ComponentModel.ISupportInitialize)RepositoryItemTrackBar1).EndInit();
            ((global::System.ComponentModel.ISupportInitialize)AxWindowsMediaPlayer1).EndInit();
            ResumeLayout(false);
            PerformLayout();
        }
    }
}

#pragma warning restore 1591
