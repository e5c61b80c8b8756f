/*
 * Holds the main window's shared state and the helpers its event handlers call. The fields combine
 * designer controls, child form references and native pointers (FC, a_FcNES, cr_PltFilTyp, fh_PWF)
 * that the form frees or closes through Module1. The constructor lays out the controls, runs
 * CSF_Exec, then builds the child forms in a set order while a wait cursor shows. The path helpers
 * turn the project and plot name boxes into folders and file names, falling back to s_UserFolder,
 * and Run_FC wraps Run_FC_Sub for the handlers that rerun the simulation. ReleaseResources, called
 * from the finalizer, frees the native allocations.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using Microsoft.Win32;
using System.Runtime.InteropServices;
using System.Security.Permissions;
using System.IO;
using System.Diagnostics;

namespace FC_GUI
{
    public partial class Form1 : Form
    {
        
       
        /// <summary>
        /// Fallback folder for Prj_GetPath and Plt_GetPath when a name box is empty; the
        /// constructor hands it to Color_Form, and the equation table menu copies it into that form
        /// on every open.
        /// </summary>
        public String s_UserFolder;

        /// <summary>
        /// Native object created by FcNES_New in the constructor and handed to Nex_Frm as the same
        /// pointer; ReleaseResources deletes it through Module1.delete.
        /// </summary>
        unsafe public d_FcNES* a_FcNES;

        /// <summary>
        /// Copied into the fire monitor export form by one of its menu handlers just before that
        /// form is shown.
        /// </summary>
        public String s_OS;
        /// <summary>
        /// Menu entry whose click handler shows the clb_wnd child form.
        /// </summary>
        public System.Windows.Forms.ToolStripMenuItem prToolStripMenuItem;
        /// <summary>
        /// Designer columns of the tree grid; the cell hover help picks its text by column index,
        /// so these fields and that index list match only by position.
        /// </summary>
        public System.Windows.Forms.DataGridViewTextBoxColumn TreeNum;
        public System.Windows.Forms.DataGridViewTextBoxColumn Species;
        public System.Windows.Forms.DataGridViewTextBoxColumn DBH;
        /// <summary>
        /// The new modifier hides Control.Height, so inside this class a bare Height names this
        /// grid column; window sizing must go through base.Height, as the constructor does.
        /// </summary>
        public new System.Windows.Forms.DataGridViewTextBoxColumn Height;
        public System.Windows.Forms.DataGridViewTextBoxColumn CrownHeight;
        public System.Windows.Forms.DataGridViewTextBoxColumn CrownClass;
        public System.Windows.Forms.DataGridViewTextBoxColumn Class;
        public System.Windows.Forms.DataGridViewTextBoxColumn Snag;
        public System.Windows.Forms.DataGridViewTextBoxColumn TPA;
        public System.Windows.Forms.DataGridViewTextBoxColumn Retention;
        public System.Windows.Forms.DataGridViewTextBoxColumn NumThined;
        public System.Windows.Forms.DataGridViewTextBoxColumn Killed;
        public System.Windows.Forms.RadioButton _rbEmisExp;
        /// <summary>
        /// When checked, the _gbEmis group is hidden and the emission CSV export uses the default
        /// writer; when unchecked, the group shows and the other writer is chosen.
        /// </summary>
        public System.Windows.Forms.RadioButton _rbEmisDef;
        public System.Windows.Forms.Label label32;
        public System.Windows.Forms.ComboBox _cbEmFlSm;
        public System.Windows.Forms.ComboBox _cbEmDuff;
        public System.Windows.Forms.ComboBox _cbEmCoWo;
        public System.Windows.Forms.GroupBox _gbEmis;
        public System.Windows.Forms.Label label33;
        public System.Windows.Forms.Label label34;
        public System.Windows.Forms.Label label35;
        public System.Windows.Forms.ToolStripMenuItem emissionReportToolStripMenuItem;
        public System.Windows.Forms.ToolStripMenuItem emissionSummarycsvToolStripMenuItem;
        public System.Windows.Forms.ToolStripMenuItem saveAsProjectToolStripMenuItem;
        public String s_FSFC;
        /// <summary>
        /// C runtime stream pointer, _iobuf being the C library's FILE structure; PWF_Close hands
        /// it to fclose.
        /// </summary>
        unsafe public _iobuf* fh_PWF;
        /// <summary>
        /// Value returned by PWF_Close, which reads it without changing it.
        /// </summary>
        public int iN;
        /// <summary>
        /// Get_PlotPathFN declares a local of the same name, so that method reads the plot name box
        /// without writing to this field.
        /// </summary>
        public String s_PFN;
        public int iS_PWF;
        public Color_Form cf;
        public Nex_Frm nex_frm;
        public int iS_NexReg;
        /// <summary>
        /// Set to 0 in the constructor before any child form exists; the retention priority combo
        /// handler tests it before reacting to a selection.
        /// </summary>
        public int iS_Init;
        public int i_CBDChartHeight;
        public int i_CBDChartWidth;
        /// <summary>
        /// Native FuelCalc object; ReleaseResources passes it to Module1.FuelCalc_Delete only when
        /// it is not null and leaves the field holding the old address.
        /// </summary>
        unsafe public FuelCalc* FC;
        public int iN_Update;
        /// <summary>
        /// Child windows held for the life of the main form; the menu handlers call Show, and often
        /// BringToFront, on these stored instances instead of creating new ones.
        /// </summary>
        public GraphForm graphForm;
        public Grap_Emis grap_emis;
        public OptTT opttt;
        public RPS_Wnd rps;
        public PltData pltdata;
        public EqTbl eqtbl;
        public Strata strata;
        public FM_Form fm;
        public SumRep_Form srf;
        public CLB_Wnd clb_wnd;
        /// <summary>
        /// Eight-byte native buffer owned by this form: Plot_Buffer_Setup frees and replaces it,
        /// and ReleaseResources deletes it.
        /// </summary>
        unsafe public sbyte* cr_PltFilTyp;
        public System.Windows.Forms.TextBox _txPltFilNam;
        public System.Windows.Forms.TextBox _txPrjFilNam;
        public System.Windows.Forms.SaveFileDialog _fdb_SaveProject;
        public System.Windows.Forms.MenuStrip menuStrip1;
        public System.Windows.Forms.ToolStripMenuItem projectToolStripMenuItem;
        public System.Windows.Forms.ToolStripMenuItem openToolStripMenuItem;
        public System.Windows.Forms.ToolStripMenuItem saveToolStripMenuItem;
        public System.Windows.Forms.ToolStripMenuItem reportToolStripMenuItem;
        public System.Windows.Forms.ToolStripMenuItem standardToolStripMenuItem;
        public System.Windows.Forms.ToolStripMenuItem treeToolStripMenuItem;
        public System.Windows.Forms.ToolStripMenuItem graphToolStripMenuItem;
        public System.Windows.Forms.ToolStripMenuItem fuelToolStripMenuItem;
        public System.Windows.Forms.ToolStripMenuItem emissionToolStripMenuItem1;
        public System.Windows.Forms.ToolStripMenuItem optionsToolStripMenuItem;
        public System.Windows.Forms.ToolStripMenuItem helpToolStripMenuItem;
        public System.Windows.Forms.ToolStripMenuItem helpToolStripMenuItem1;
        public System.Windows.Forms.ToolStripMenuItem inputFFIToolStripMenuItem;
        public System.Windows.Forms.ToolStripMenuItem inputStandardToolStripMenuItem;
        public System.Windows.Forms.Button _btRetPriRefresh;
        public System.Windows.Forms.ComboBox _cbRetPri;
        public System.Windows.Forms.ToolStripMenuItem equationTableToolStripMenuItem;
        public System.Windows.Forms.TextBox _txPreStaDenIdx;
        public System.Windows.Forms.TextBox _txStaDenIdx;
        public System.Windows.Forms.Label _lbSDIx;
        public System.Windows.Forms.TextBox _txPreQMD;
        public System.Windows.Forms.TextBox _txQMD;
        public System.Windows.Forms.TextBox _txQ75;
        public System.Windows.Forms.TextBox _txPreQ75;
        public System.Windows.Forms.Label label7;
        public System.Windows.Forms.Label label8;
        public System.Windows.Forms.ToolStripMenuItem settingsToolStripMenuItem;
        public System.Windows.Forms.Label label9;
        public System.Windows.Forms.Label label10;
        public System.Windows.Forms.GroupBox groupBox2;
        public System.Windows.Forms.Button _btSaveTreatment;
        public System.Windows.Forms.ComboBox _cbTreatment;
        public System.Windows.Forms.TextBox _tx_BulkDensity_Pre;
        public System.Windows.Forms.TextBox _tx_BulkDensity_Post;
        public System.Windows.Forms.GroupBox _gbThinning;
        public System.Windows.Forms.GroupBox _gbPrune;
        public System.Windows.Forms.Label label5;
        public System.Windows.Forms.Label label11;
        public System.Windows.Forms.Label label3;
        public System.Windows.Forms.Label label4;
        public System.Windows.Forms.Label label12;
        public System.Windows.Forms.Label label13;
        public System.Windows.Forms.Label label14;
        public System.Windows.Forms.Label label15;
        public System.Windows.Forms.TextBox Pre_TotalFuel;
        public System.Windows.Forms.TextBox _tx_ThinTotal;
        public System.Windows.Forms.TextBox _tx_ConTotal;
        public System.Windows.Forms.TextBox _tx_PostLoadTotal;
        public System.Windows.Forms.GroupBox _gbPile;
        public System.Windows.Forms.GroupBox _gbBurn;
        public System.Windows.Forms.Label _lbFMSSAV;
        public System.Windows.Forms.ComboBox _cbFMSModels;
        public System.Windows.Forms.ComboBox _cbFMSClimate;
        public System.Windows.Forms.TextBox _txFMSsavGrass;
        public System.Windows.Forms.TextBox _txFMSsavShrub;
        public System.Windows.Forms.TextBox _txFMSsav1Hr;
        public System.Windows.Forms.Label _lbFMSGrass;
        public System.Windows.Forms.Label _lbFMSShrub;
        public System.Windows.Forms.Label _lbFMS1Hr;
        public System.Windows.Forms.Label _lbFMSFuelBedDep;
        public System.Windows.Forms.TextBox _txFMSFuelBedDepth;
        public System.Windows.Forms.TextBox _txFMSPreModel;
        public System.Windows.Forms.TextBox _txFMSPostFuelModel;
        public System.Windows.Forms.Label label17;
        public System.Windows.Forms.Label label16;
        public System.Windows.Forms.GroupBox _gbFuelModel;
        public System.Windows.Forms.ToolStripMenuItem plotReportToolStripMenuItem;
        public System.Windows.Forms.ToolTip toolTip1;
        public System.Windows.Forms.Label label18;
        public System.Windows.Forms.Button button1;
        public System.Windows.Forms.Label label19;
        public System.Windows.Forms.TextBox _txPileGround;
        public System.Windows.Forms.Label label20;
        public System.Windows.Forms.Label label21;
        public System.Windows.Forms.CheckBox _cbIncludeDead;
        public System.Windows.Forms.TextBox _txPileLitter;
        public System.Windows.Forms.TextBox _txPileSnd_1;
        public System.Windows.Forms.TextBox _txPile100Hr;
        public System.Windows.Forms.TextBox _txPile10Hr;
        public System.Windows.Forms.TextBox _txPile1Hr;
        public System.Windows.Forms.TextBox _txPileRot_3;
        public System.Windows.Forms.TextBox _txPileRot_2;
        public System.Windows.Forms.TextBox _txPileRot_1;
        public System.Windows.Forms.TextBox _txPileSnd_5;
        public System.Windows.Forms.TextBox _txPileSnd_4;
        public System.Windows.Forms.TextBox _txPileSnd_3;
        public System.Windows.Forms.TextBox _txPileSnd_2;
        public System.Windows.Forms.TextBox _txPileRot_4;
        public System.Windows.Forms.TextBox _txPileRot_5;
        public System.Windows.Forms.TextBox _txPileTotal;
        public System.Windows.Forms.Label label22;
        public System.Windows.Forms.Label label24;
        public System.Windows.Forms.Label label23;
        public System.Windows.Forms.TextBox _txStandBoardFeet;
        public System.Windows.Forms.TextBox _txStandCubicFeet;
        public System.Windows.Forms.Label _lbStandBoardFeet;
        public System.Windows.Forms.Label _lbStandCubicFeet;
        public System.Windows.Forms.TextBox _txStandMerch;
        public System.Windows.Forms.Label _lbStandMerch;
        public System.Windows.Forms.TextBox _txHarvestBoardFeet;
        public System.Windows.Forms.TextBox _txHarvestCubicFeet;
        public System.Windows.Forms.TextBox _txHarvestMerch;
        public System.Windows.Forms.Label _lbStand;
        public System.Windows.Forms.Label _lbHarvested;
        public System.Windows.Forms.GroupBox _gb_TimberVolume;
        public System.Windows.Forms.Label label25;
        public System.Windows.Forms.ToolStripMenuItem colorSettingsToolStripMenuItem;
        public System.Windows.Forms.ToolStripMenuItem inputFCDToolStripMenuItem;
        public System.Windows.Forms.ToolStripMenuItem exitToolStripMenuItem;
        public System.Windows.Forms.ToolStripMenuItem plotSummaryToolStripMenuItem;
        public System.Windows.Forms.ToolStripMenuItem summaryToolStripMenuItem;
        public System.Windows.Forms.CheckBox _ckPile;
        public System.Windows.Forms.CheckBox _ckThin;
        public System.Windows.Forms.ToolStripMenuItem showFuelModleToolStripMenuItem;
        public System.Windows.Forms.Label label26;
        public System.Windows.Forms.Label label27;
        public System.Windows.Forms.Button _btFirMon;
        /// <summary>
        /// Context menu opened at the chart's center by a right click on _chCBD.
        /// </summary>
        public System.Windows.Forms.ContextMenuStrip _cmenuGraph;
        public System.Windows.Forms.ToolStripMenuItem Print;
        public System.Windows.Forms.ToolStripMenuItem PrintPreview;
        public System.Windows.Forms.ToolStripMenuItem PrintPageSetup;
        public System.Windows.Forms.ToolStripMenuItem toolStripMenuItem1;
        public System.Windows.Forms.ToolStripMenuItem saveToClipboardToolStripMenuItem;
        public System.Windows.Forms.ToolStripMenuItem treeCSVFileToolStripMenuItem;
        public System.Windows.Forms.ToolStripMenuItem plotCSVFileToolStripMenuItem;
        public System.Windows.Forms.ToolStripMenuItem Plot_CSV_DataOnly;
        public System.Windows.Forms.ToolStripMenuItem Plot_CSV_DataHeading;
        public System.Windows.Forms.ToolStripMenuItem Plot_CSV_DataHeadDesc;
        public System.Windows.Forms.ToolStripMenuItem Tree_CSV_DataOnly;
        public System.Windows.Forms.ToolStripMenuItem Tree_CSV_DataHead;
        public System.Windows.Forms.ToolStripMenuItem Tree_CSV_DataHeadDesc;
        public System.Windows.Forms.ToolStripMenuItem MainMenu_Help_QuickRef;
        public System.Windows.Forms.ToolStripMenuItem fireMonExportToolStripMenuItem;
        public System.Windows.Forms.SaveFileDialog _DiaBoxSav;
        public System.Windows.Forms.ToolStripMenuItem aboutToolStripMenuItem;
        public System.Windows.Forms.ToolStripMenuItem newProjectToolStripMenuItem;
        public System.Windows.Forms.ToolStripSeparator toolStripSeparator1;
        public System.Windows.Forms.ToolStripSeparator toolStripSeparator2;
        public System.Windows.Forms.TextBox _txNx_PreTI;
        public System.Windows.Forms.TextBox _txNx_PreCI;
        public System.Windows.Forms.TextBox _txNx_PosTI;
        public System.Windows.Forms.TextBox _txNx_PosCI;
        public System.Windows.Forms.Button _btNexus;
        public System.Windows.Forms.Label label28;
        public System.Windows.Forms.Label label29;
        public System.Windows.Forms.Label label30;
        public System.Windows.Forms.Label label31;
        public System.Windows.Forms.ToolStripMenuItem batchToolStripMenuItem;
        /// <summary>
        /// Made visible by the batch menu handler once SumRep_Init returns nonzero.
        /// </summary>
        public System.Windows.Forms.Button _bt_SumRepUpdate;
        public int i_SP;
        public System.Windows.Forms.TextBox Pre_Litter;
        public System.Windows.Forms.Label label1;
        public System.Windows.Forms.TextBox Pre_Duff;
        public System.Windows.Forms.Label Lbl_Duff;
        public System.Windows.Forms.DataGridView dataGridView1;
        public System.Windows.Forms.OpenFileDialog openFileDialog1;
        public System.Windows.Forms.TextBox Pre_Lichen;
        public System.Windows.Forms.TextBox Pre_Moss;
        public System.Windows.Forms.Label Lichen;
        public System.Windows.Forms.Label Moss;
        public System.Windows.Forms.Label Shrub;
        public System.Windows.Forms.TextBox Pre_Shrub;
        public System.Windows.Forms.Label _lbGrass;
        public System.Windows.Forms.TextBox Pre_Grass;
        public System.Windows.Forms.Label _lb1Hr;
        public System.Windows.Forms.Label _lb10Hr;
        public System.Windows.Forms.Label _lb100Hr;
        public System.Windows.Forms.TextBox Pre_1Hr;
        public System.Windows.Forms.TextBox Pre_10Hr;
        public System.Windows.Forms.TextBox Pre_100Hr;
        public System.Windows.Forms.Button _btRun;
        public System.Windows.Forms.TextBox Pre_Snd1;
        public System.Windows.Forms.TextBox Pre_Snd2;
        public System.Windows.Forms.TextBox Pre_Snd3;
        public System.Windows.Forms.TextBox Pre_Snd4;
        public System.Windows.Forms.TextBox Pre_Snd5;
        public System.Windows.Forms.TextBox Pre_Rot1;
        public System.Windows.Forms.TextBox Pre_Rot2;
        public System.Windows.Forms.TextBox Pre_Rot3;
        public System.Windows.Forms.TextBox Pre_Rot4;
        public System.Windows.Forms.TextBox Pre_Rot5;
        public System.Windows.Forms.Label _lbSnd;
        public System.Windows.Forms.Label _lbRot;
        public System.Windows.Forms.TextBox Pre_Pile;
        public System.Windows.Forms.TextBox _txThinSlashLitter;
        public System.Windows.Forms.TextBox _txThinSlash1Hr;
        public System.Windows.Forms.TextBox _txThinSlash10Hr;
        public System.Windows.Forms.TextBox _txThinSlash100Hr;
        public System.Windows.Forms.TextBox _txThinSlashSC1;
        public System.Windows.Forms.TextBox _txThinSlashSC2;
        public System.Windows.Forms.TextBox _txThinSlashSC3;
        public System.Windows.Forms.TextBox _txThinSlashSC4;
        public System.Windows.Forms.TextBox _txThinSlashSC5;
        public System.Windows.Forms.ComboBox _cbThinning;
        public System.Windows.Forms.TextBox _txThinCriVal;
        public System.Windows.Forms.Label _lbThiCriVal;
        public System.Windows.Forms.TextBox _txThinCutEff;
        public System.Windows.Forms.Label _lbThinCutEff;
        public System.Windows.Forms.TextBox _txThinMaxCutDia;
        public System.Windows.Forms.TextBox _txThinMinCutDia;
        public System.Windows.Forms.Label _lbThinCutMinMax;
        public System.Windows.Forms.Label _lbSubMerch;
        public System.Windows.Forms.TextBox _txThinSubMerch;
        public System.Windows.Forms.Label _lbThinLogTop;
        public System.Windows.Forms.Label _lbThinYarsLoss;
        public System.Windows.Forms.TextBox _txThinYardLoss;
        public System.Windows.Forms.TextBox _txThinLogTopDiam;
        public System.Windows.Forms.CheckBox _ckPrune;
        public System.Windows.Forms.TextBox _txPruneHgt;
        public System.Windows.Forms.TextBox _txPruneMRCR;
        public System.Windows.Forms.Label _lbPruneHeight;
        public System.Windows.Forms.Label _lbPruneMRCR;
        public System.Windows.Forms.TextBox _txPrunSlashLitter;
        public System.Windows.Forms.TextBox _txPrunSlash1Hr;
        public System.Windows.Forms.TextBox _txPrunSlash10Hr;
        public System.Windows.Forms.TextBox _txPrunSlash100Hr;
        public System.Windows.Forms.TextBox _txPileSlash;
        public System.Windows.Forms.TextBox _txPileBurn;
        public System.Windows.Forms.Label _lbPileSlash;
        public System.Windows.Forms.Label _lbPileBurn;
        public System.Windows.Forms.TextBox _txPileBurned;
        public System.Windows.Forms.CheckBox _ckBroadBurn;
        public System.Windows.Forms.TextBox _txBroBurScoHgt;
        public System.Windows.Forms.Label _lbBroBurScoHgt;
        public System.Windows.Forms.Label _lbBroBurMoist10hr;
        public System.Windows.Forms.TextBox _txBroBurMoi10hr;
        public System.Windows.Forms.Label _lbBroBurMoi1k;
        public System.Windows.Forms.TextBox _txBroBurMoi1kHr;
        public System.Windows.Forms.Label _lbBroBurMosLicPer;
        public System.Windows.Forms.TextBox _txBroBurMosLicPer;
        public System.Windows.Forms.Label _lbBroBurDuffMoist;
        public System.Windows.Forms.TextBox _txBroBurDufMoi;
        public System.Windows.Forms.Label _lbBroBurDufDep;
        public System.Windows.Forms.TextBox _txBroBurDufDep;
        public System.Windows.Forms.Label _lbMoist;
        public System.Windows.Forms.TextBox _txPreBasal;
        public System.Windows.Forms.TextBox _txPostBasal;
        public System.Windows.Forms.Label _lbBasal;
        public System.Windows.Forms.Label _lbAvailFuel;
        public System.Windows.Forms.TextBox _txPre_AvailFuel;
        public System.Windows.Forms.TextBox _txAvailFuel;
        public System.Windows.Forms.Label _lbCBD;
        public System.Windows.Forms.TextBox _txPreCBD;
        public System.Windows.Forms.TextBox _txCBD;
        public System.Windows.Forms.Label _lbCBH;
        public System.Windows.Forms.Label _lbStandHgt;
        public System.Windows.Forms.TextBox _txCBH;
        public System.Windows.Forms.TextBox _txPreCBH;
        public System.Windows.Forms.TextBox _txPreStdHgt;
        public System.Windows.Forms.TextBox _txStdHgt;
        public System.Windows.Forms.Label _lbPreTreatment;
        public System.Windows.Forms.Label _lbPostTreatment;
        public System.Windows.Forms.Label _lbCover;
        public System.Windows.Forms.TextBox _txPreCanCov;
        public System.Windows.Forms.TextBox _txCanCov;
        public System.Windows.Forms.Label _lbDensity;
        public System.Windows.Forms.TextBox _txPreDensity;
        public System.Windows.Forms.TextBox _txDensity;
        public System.Windows.Forms.ComboBox _cbRegion;
        public System.Windows.Forms.ComboBox _cbSeason;
        public System.Windows.Forms.TextBox _txBBCLitter;
        public System.Windows.Forms.TextBox _txBBC1Hr;
        public System.Windows.Forms.TextBox _txBBC10Hr;
        public System.Windows.Forms.TextBox _txBBC100Hr;
        public System.Windows.Forms.TextBox _txBBCSC1snd;
        public System.Windows.Forms.TextBox _txBBCSC2snd;
        public System.Windows.Forms.TextBox _txBBCSC3snd;
        public System.Windows.Forms.TextBox _txBBCSC4snd;
        public System.Windows.Forms.TextBox _txBBCSC5snd;
        public System.Windows.Forms.TextBox _txBBCSC1rot;
        public System.Windows.Forms.TextBox _txBBCSC2rot;
        public System.Windows.Forms.TextBox _txBBCSC3rot;
        public System.Windows.Forms.TextBox _txBBCSC4rot;
        public System.Windows.Forms.TextBox _txBBCSC5rot;
        public System.Windows.Forms.TextBox _txBBCDuff;
        public System.Windows.Forms.TextBox _txBBCGrass;
        public System.Windows.Forms.TextBox _txBBCLichen;
        public System.Windows.Forms.TextBox _txBBCMoss;
        public System.Windows.Forms.TextBox _txBBCShrub;
        public System.Windows.Forms.TextBox _txAGFDuff;
        public System.Windows.Forms.TextBox _txAGFGrass;
        public System.Windows.Forms.TextBox _txAGFLichen;
        public System.Windows.Forms.TextBox _txAGFMoss;
        public System.Windows.Forms.TextBox _txAGFShrub;
        public System.Windows.Forms.TextBox _txAGFLitter;
        public System.Windows.Forms.TextBox _txAGF1Hr;
        public System.Windows.Forms.TextBox _txAGF10Hr;
        public System.Windows.Forms.TextBox _txAGF100Hr;
        public System.Windows.Forms.NumericUpDown _nupSlashPercision;
        public System.Windows.Forms.Label _lbSlaPercison;
        public System.Windows.Forms.TextBox _txAGFSC1snd;
        public System.Windows.Forms.TextBox _txAGFSC2snd;
        public System.Windows.Forms.TextBox _txAGFSC3snd;
        public System.Windows.Forms.TextBox _txAGFSC4snd;
        public System.Windows.Forms.TextBox _txAGFSC5snd;
        public System.Windows.Forms.TextBox _txAGFSC1rot;
        public System.Windows.Forms.TextBox _txAGFSC2rot;
        public System.Windows.Forms.TextBox _txAGFSC3rot;
        public System.Windows.Forms.TextBox _txAGFSC4rot;
        public System.Windows.Forms.TextBox _txAGFSC5rot;
        public System.Windows.Forms.TextBox _txHelpWnd;
        public System.Windows.Forms.Label label2;
        public System.Windows.Forms.TextBox _txPile_Slash;
        public System.Windows.Forms.TextBox _txPilePostTotal;
        public System.Windows.Forms.ComboBox _cmBroadBurnMoisture;
        public System.Windows.Forms.DataVisualization.Charting.Chart _chCBD;
        public System.Windows.Forms.ComboBox _cmPlots;
        public System.Windows.Forms.Button _btRetPriShow;
        public System.Windows.Forms.Label label6;
        /// <summary>
        /// Designer component container; ReleaseResources disposes it when it is not null.
        /// </summary>
        public System.ComponentModel.IContainer components;

        /// <summary>
        /// Startup order matters. CSF_Exec must run before Color_Form is built, because Color_Form
        /// takes s_UserFolder. a_FcNES must exist before Nex_Frm is built, because Nex_Frm receives
        /// that pointer.
        /// </summary>
        unsafe public Form1()
        {


         // Must come first: every control field is null until InitializeComponent creates it, and
         // the following lines set the title and height on the built form.
         InitializeComponent();


            // The caption joins the program name with Form_Main_Rev.
            this.Text = "FuelCalc " +   Form_Main_Rev;

            // Fixes the main window height to 1025 pixels after the designer layout has been
            // applied.
            base.Height = 1025;

            // The pointer stays null through CSF_Exec and Color_Form construction; FcNES_New
            // assigns it only after them.
            a_FcNES = null;


            // Cleared before the child forms and Show_Form run, so any selection event _cbRetPri
            // raises during setup returns without running the simulation.
            this.iS_Init = 0;





            // The form's Cursor property is used here, not Cursor.Current, so the wait cursor
            // stays over this form for the whole setup until it is set back to Default.
            this.Cursor = System.Windows.Forms.Cursors.WaitCursor;


            
            CSF_Exec();

            // cf must exist before MyColor_Setup is called near the end of the constructor.
            cf = new Color_Form(1,1,s_UserFolder);
            a_FcNES = FcNES_New();
            // Nex_Frm gets the pointer itself, so it refers to the same native object that
            // ReleaseResources later deletes.
            nex_frm = new Nex_Frm(a_FcNES);
            // fm is still null while Show_Form runs, because FM_Form is created after it.
            Show_Form();
          

  

          // Receives this form as its third argument and is the last child form built here.
          fm = new FM_Form(1, 0,this);

            // Called only after cf, nex_frm and fm all exist.
            cf.MyColor_Setup(0);
            // Reached only when every setup step above returns normally.
            this.Cursor = System.Windows.Forms.Cursors.Default;
        } // End of the Form1










        /// <summary>
        /// Frees any previous plot file type buffer and allocates a new one of 8 bytes through
        /// Module1.CharBuf_New. This keeps repeated calls from leaking the old buffer. Always
        /// returns 1.
        /// </summary>
        unsafe public int Plot_Buffer_Setup()
        {




            // Null means no buffer is held yet, as on the first call after construction.
            if (cr_PltFilTyp != null)
            {

                Module1.delete(cr_PltFilTyp);
                // Nulled right after delete so that a later call, or ReleaseResources, does not see a
                // pointer to freed memory through this check.
                cr_PltFilTyp = null;

            }

            // The new block's address is cast to sbyte* to match the field type.
            cr_PltFilTyp = (sbyte*)Module1.CharBuf_New(0, 8);

            // Returns 1 on every path.
            return 1;
        }



        /// <summary>
        /// The finalizer releases the native buffers. It runs on the finalizer thread at a time
        /// chosen by the runtime, not when the form closes.
        /// </summary>
        unsafe ~Form1()
        {

            // The runtime finalizes each object once unless it is registered again, so this call
            // normally releases the native memory a single time.
            ReleaseResources();
          
        }





        /// <summary>
        /// Releases the designer components and the native allocations: the plot type buffer, FC
        /// through Module1.FuelCalc_Delete with argument 1, and a_FcNES.
        /// </summary>
        unsafe private void ReleaseResources()
        {



            // The designer creates this container in InitializeComponent; the check skips Dispose
            // when it was never assigned.
            if (components != null)
            {
                // Disposes every component the designer added to the container.
                components.Dispose();
            }
           



            // No null check here, and the field is not cleared, unlike in Plot_Buffer_Setup.
            Module1.delete(cr_PltFilTyp);

            // FC is deleted before a_FcNES, and its field keeps the old address afterwards.
            if (FC != null) Module1.FuelCalc_Delete(FC, 1u);
            
            // Deleted last; Nex_Frm received this same pointer in the constructor.
            Module1.delete(a_FcNES);


        }


        /// <summary>
        /// Closes the file handle fh_PWF and returns the current value of iN. The handle field is
        /// not cleared, so a second call passes the same handle again.
        /// </summary>
        unsafe public int PWF_Close()
        {
          

            // Passes the stored C stream to the C library's fclose.
            Module1.fclose(fh_PWF);

            // iN is read after the close; the result of fclose is not returned.
            return iN;
        }









        /// <summary>
        /// Project directory: the user folder when no project file name is set, otherwise the
        /// directory part of that name. For example, "D:\\Work\\a.fcp" gives "D:\\Work". A bare
        /// "a.fcp" gives an empty string.
        /// </summary>
        public String Prj_GetPath()
        {

            String s_Path, s_Temp;

            // Only an exactly empty text counts as no project, so a text of spaces is passed on to
            // GetDirectoryName.
            s_Temp = _txPrjFilNam.Text;
            if (s_Temp == "")
            {

                // With no project name, the user folder serves as the project directory.
                s_Path = this.s_UserFolder;

            }
            else
            {

                // GetDirectoryName returns null for a root path such as "C:\\", and this method
                // returns that null unchanged.
                s_Path = Path.GetDirectoryName(s_Temp);

            }

            // Callers may get s_UserFolder, a directory, an empty string or null.
            return s_Path;

        }


        /// <summary>
        /// Same rule as Prj_GetPath, applied to the plot file name box.
        /// </summary>
        public String Plt_GetPath()
        {

            String s_Path, s_Temp;

            // Same test on the plot name box, so the plot folder and the project folder can
            // differ.
            s_Temp = this._txPltFilNam.Text;
            if (s_Temp == "")
            {

                s_Path = this.s_UserFolder;

            }
            else
            {

                // For "E:\\Plots\\p1.csv" this gives "E:\\Plots".
                s_Path = Path.GetDirectoryName(s_Temp);

            }

            return s_Path;

        }




        /// <summary>
        /// Returns just the file name of the project, or "FuelCalc.fcp" when no name is set. For
        /// example, "D:\\Work\\a.fcp" gives "a.fcp".
        /// </summary>
        public String Prj_GetFileName()
        {

            String s_FN_Only = null;

            String s_PN = this._txPrjFilNam.Text;
            if (s_PN == "")
            {

                // Default name used whenever the box is empty; the folder comes separately from
                // Prj_GetPath.
                s_FN_Only = "FuelCalc.fcp";

            }
            else
            {
                // GetFileName keeps the extension and returns an empty string for a path ending in
                // a separator, such as "D:\\Work\\".
                s_FN_Only = Path.GetFileName(s_PN);

            }

            return s_FN_Only;
        }

        /// <summary>
        /// Copies the plot file name into the caller's native buffer cr_PFN and also returns it.
        /// The caller must supply a buffer large enough for the text.
        /// </summary>
        unsafe public String Get_PlotPathFN(sbyte* cr_PFN)
        {



            // This local hides the s_PFN field, so the field is not updated here.
            String s_PFN = this._txPltFilNam.Text;
            Module1._StrToChar(s_PFN, cr_PFN);

            return s_PFN;

        }

        /// <summary>
        /// Shows the wait cursor around Run_FC_Sub. If Run_FC_Sub throws, the cursor is not reset.
        /// </summary>
        public int Run_FC()
        {

            int iRet;

       
            // Cursor.Current changes only the screen pointer; it holds while Run_FC_Sub keeps the
            // UI thread busy, since no messages are processed to reset it.
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor;


            // All simulation work happens in Run_FC_Sub; this method adds only the pointer
            // handling.
            iRet = Run_FC_Sub();


            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default;

            // Passes Run_FC_Sub's result through; the click and selection handlers that call
            // Run_FC do not look at it.
            return iRet;
        }



        /// <summary>
        /// Returns 1 if grid row iX has the Selected state flag, else 0. iX must be a valid row
        /// index.
        /// </summary>
        public int isRowSelected(int iX)
        {

            // GetRowState returns a flags value, so the Selected bit is masked out instead of
            // compared for equality.
            int test = (int)dataGridView1.Rows.GetRowState(iX);
            // Worked example: a row whose state is Displayed, Selected and Visible has value 1 +
            // 32 + 64 = 97, and 97 & 32 = 32, so state becomes 1; an unselected visible row gives
            // 65 & 32 = 0.
            int temp = test & (int)DataGridViewElementStates.Selected;
            int state;

            if (temp != 0) state = 1;
            else state = 0;
            return state;
        }



        /// <summary>
        /// Adds one point to each of three chart series: Series1 gets the pre-treatment load,
        /// Series2 gets Pre + TS + PS, and Series3 gets BBC. For example, Pre 10, TS 3 and PS 2
        /// plot 15 in Series2. Each call appends, so callers must clear the series for a fresh
        /// graph.
        /// </summary>
        public void FuelGraph(float TS, float PS, float BBC, float Pre)
        {

            // AddY places points by index, so the values from the nth call line up across the
            // three series; the series names must exist in the chart on graphForm.
            graphForm._chFuels.Series["Series1"].Points.AddY(Pre);

            // Pre is widened to double, so TS and PS are added in double precision before the sum
            // is narrowed back to float.
            float f_Tp = (float)((double)Pre + TS + PS);

            graphForm._chFuels.Series["Series2"].Points.AddY(f_Tp);

            // BBC is plotted as passed, not added to the other values.
            graphForm._chFuels.Series["Series3"].Points.AddY(BBC);



        }

        /// <summary>
        /// Loads the default criterion value for the chosen thinning method: 0.012 for
        /// CanopyBulkDensity, 30 for Density, and 50 for any other choice. This overwrites whatever
        /// value the user had typed.
        /// </summary>
        public void Thinning_Changed()
        {


            // The comparisons below are exact and case-sensitive; an empty or unlisted text falls
            // through to the 50 default.
            String s_Val = _cbThinning.Text;

            // Example: choosing "Density" puts "30" in the criterion box, and any other unlisted
            // method puts "50".
            if (s_Val == "CanopyBulkDensity")
                _txThinCriVal.Text = "0.012";

            else if (s_Val == "Density")
                _txThinCriVal.Text = "30";
            else
                _txThinCriVal.Text = "50";

        }

        /// <summary>
        /// Opens FuelCalcHelp.rtf from the startup folder in a new, non-modal help window. If the
        /// file is missing, LoadFile throws.
        /// </summary>
        public int LoadHelpForm()
        {


            String s_FN;
            Help_Form Hx;
            // A new Help_Form is created on each call, so repeated menu clicks open separate help
            // windows.
            Hx = new Help_Form();
            // StartupPath is the executable's folder, so the RTF is looked up beside the program
            // and not in the user or project folder.
            s_FN = System.Windows.Forms.Application.StartupPath;
            s_FN = s_FN + "\\" + "FuelCalcHelp.rtf";
            // LoadFile with only a path reads the file as rich text, so its contents must be valid
            // RTF.
            Hx.richTextBox1.LoadFile(s_FN);

            // Show returns at once, and the help window stays open on its own after this method
            // ends.
            Hx.Show();


            // Returns 1 whenever LoadFile succeeds; the quick reference menu handler ignores the
            // value.
            return 1;

        } // Load File Form



        /// <summary>
        /// Opens the user guide PDF with the shell's default handler. UseShellExecute is true by
        /// default in the .NET Framework, which lets a document path be started. If no PDF handler
        /// or file exists, Process.Start throws.
        /// </summary>
        public int LoadHelp_File()
        {

            String s_FN;



            // Like the help form, the guide is looked up in the program's folder.
            s_FN = System.Windows.Forms.Application.StartupPath;

            // The name is joined with a backslash; the branch below turns backslashes into forward
            // slashes where the directory separator is '/'.
            s_FN = s_FN + "\\" + "FuelCalc_User_Guide.pdf";

            // Mono starts no document (Win32Exception "Access denied"): there the desktop's opener takes it.
            if (Path.DirectorySeparatorChar == '/') Process.Start("xdg-open", "\"" + s_FN.Replace("\\", "/") + "\""); else Process.Start(s_FN);


            // Returns 1 once Process.Start returns; the viewer runs as a separate process.
            return 1;

        }




        /// <summary>
        /// Unpacks a 32-bit ARGB value with alpha in the top byte. For example, 0xFF102030 gives
        /// A=255, R=16, G=32 and B=48. Masking each shifted byte keeps the sign bits of a negative
        /// Int32 from leaking in.
        /// </summary>
        System.Drawing.Color Color_FromVal(Int32 iVal)
        {

            int iAlpha, iRed, iGreen, iBlue;



            // For a negative iVal such as 0xFF102030, the right shift copies the sign bit, so iVal
            // >> 24 is -1; masking with 0xFF turns that into 255.
            iAlpha = (iVal >> 24) & 0x00FF;
            // Same example: (iVal >> 16) & 0xFF gives 0x10, or 16.
            iRed = (iVal >> 16) & 0x000000FF;
            iGreen = (iVal >> 8) & 0x000000FF;
            // The lowest byte needs no shift: 0x30 gives 48.
            iBlue = (iVal) & 0x000000FF;




            // Each masked part lies in 0 to 255, the range Color.FromArgb accepts, so none of the
            // four arguments can fall outside it.
            return System.Drawing.Color.FromArgb(iAlpha, iRed, iGreen, iBlue);


        }


    }  // End of Class


}   // End of Name Space
