// Main window layout (designer style). Stand-alone controls hold the loads; the treatment groups
// hold their inputs; stand measures, crown fire indexes, timber and the CBD profile sit on the right.
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using System.Windows.Forms.DataVisualization.Charting;

namespace FC_GUI
{
	public partial class Form1
	{
		// Row labels of the 1000 hr size classes (the first row of each uses _lbSnd / _lbRot).
		private Label _lbSnd2, _lbSnd3, _lbSnd4, _lbSnd5, _lbRot2, _lbRot3, _lbRot4, _lbRot5;

		private void InitializeComponent()
		{
			this.components = new Container();
			ChartArea chartArea1 = new ChartArea();
			Legend legend1 = new Legend();
			Series series1 = new Series();
			Series series2 = new Series();
			this.projectToolStripMenuItem = new ToolStripMenuItem();
			this.reportToolStripMenuItem = new ToolStripMenuItem();
			this.graphToolStripMenuItem = new ToolStripMenuItem();
			this.optionsToolStripMenuItem = new ToolStripMenuItem();
			this.helpToolStripMenuItem = new ToolStripMenuItem();
			this.newProjectToolStripMenuItem = new ToolStripMenuItem();
			this.openToolStripMenuItem = new ToolStripMenuItem();
			this.saveToolStripMenuItem = new ToolStripMenuItem();
			this.saveAsProjectToolStripMenuItem = new ToolStripMenuItem();
			this.toolStripSeparator1 = new ToolStripSeparator();
			this.inputFFIToolStripMenuItem = new ToolStripMenuItem();
			this.inputStandardToolStripMenuItem = new ToolStripMenuItem();
			this.inputFCDToolStripMenuItem = new ToolStripMenuItem();
			this.plotCSVFileToolStripMenuItem = new ToolStripMenuItem();
			this.treeCSVFileToolStripMenuItem = new ToolStripMenuItem();
			this.fireMonExportToolStripMenuItem = new ToolStripMenuItem();
			this.toolStripSeparator2 = new ToolStripSeparator();
			this.exitToolStripMenuItem = new ToolStripMenuItem();
			this.plotSummaryToolStripMenuItem = new ToolStripMenuItem();
			this.prToolStripMenuItem = new ToolStripMenuItem();
			this.standardToolStripMenuItem = new ToolStripMenuItem();
			this.treeToolStripMenuItem = new ToolStripMenuItem();
			this.emissionReportToolStripMenuItem = new ToolStripMenuItem();
			this.emissionSummarycsvToolStripMenuItem = new ToolStripMenuItem();
			this.summaryToolStripMenuItem = new ToolStripMenuItem();
			this.plotReportToolStripMenuItem = new ToolStripMenuItem();
			this.batchToolStripMenuItem = new ToolStripMenuItem();
			this.fuelToolStripMenuItem = new ToolStripMenuItem();
			this.emissionToolStripMenuItem1 = new ToolStripMenuItem();
			this.showFuelModleToolStripMenuItem = new ToolStripMenuItem();
			this.settingsToolStripMenuItem = new ToolStripMenuItem();
			this.equationTableToolStripMenuItem = new ToolStripMenuItem();
			this.colorSettingsToolStripMenuItem = new ToolStripMenuItem();
			this.helpToolStripMenuItem1 = new ToolStripMenuItem();
			this.MainMenu_Help_QuickRef = new ToolStripMenuItem();
			this.aboutToolStripMenuItem = new ToolStripMenuItem();
			this.Plot_CSV_DataOnly = new ToolStripMenuItem();
			this.Plot_CSV_DataHeading = new ToolStripMenuItem();
			this.Plot_CSV_DataHeadDesc = new ToolStripMenuItem();
			this.Tree_CSV_DataOnly = new ToolStripMenuItem();
			this.Tree_CSV_DataHead = new ToolStripMenuItem();
			this.Tree_CSV_DataHeadDesc = new ToolStripMenuItem();
			this.Print = new ToolStripMenuItem();
			this.PrintPreview = new ToolStripMenuItem();
			this.PrintPageSetup = new ToolStripMenuItem();
			this.toolStripMenuItem1 = new ToolStripMenuItem();
			this.saveToClipboardToolStripMenuItem = new ToolStripMenuItem();
			this.menuStrip1 = new MenuStrip();
			this._cmenuGraph = new ContextMenuStrip(this.components);
			this.toolTip1 = new ToolTip(this.components);
			this.openFileDialog1 = new OpenFileDialog();
			this._fdb_SaveProject = new SaveFileDialog();
			this._DiaBoxSav = new SaveFileDialog();
			this.label26 = new Label();
			this._txPltFilNam = new TextBox();
			this.label6 = new Label();
			this._cmPlots = new ComboBox();
			this._btFirMon = new Button();
			this.label27 = new Label();
			this._txPrjFilNam = new TextBox();
			this.label14 = new Label();
			this.label3 = new Label();
			this.label4 = new Label();
			this.label5 = new Label();
			this.label11 = new Label();
			this.label1 = new Label();
			this.Pre_Litter = new TextBox();
			this._txThinSlashLitter = new TextBox();
			this._txPrunSlashLitter = new TextBox();
			this._txPileLitter = new TextBox();
			this.Lbl_Duff = new Label();
			this.Pre_Duff = new TextBox();
			this._lbGrass = new Label();
			this.Pre_Grass = new TextBox();
			this.Shrub = new Label();
			this.Pre_Shrub = new TextBox();
			this.Moss = new Label();
			this.Pre_Moss = new TextBox();
			this.Lichen = new Label();
			this.Pre_Lichen = new TextBox();
			this._lb1Hr = new Label();
			this.Pre_1Hr = new TextBox();
			this._txThinSlash1Hr = new TextBox();
			this._txPrunSlash1Hr = new TextBox();
			this._txPile1Hr = new TextBox();
			this._lb10Hr = new Label();
			this.Pre_10Hr = new TextBox();
			this._txThinSlash10Hr = new TextBox();
			this._txPrunSlash10Hr = new TextBox();
			this._txPile10Hr = new TextBox();
			this._lb100Hr = new Label();
			this.Pre_100Hr = new TextBox();
			this._txThinSlash100Hr = new TextBox();
			this._txPrunSlash100Hr = new TextBox();
			this._txPile100Hr = new TextBox();
			this._lbSnd = new Label();
			this.Pre_Snd1 = new TextBox();
			this._txThinSlashSC1 = new TextBox();
			this._txPileSnd_1 = new TextBox();
			this._lbSnd2 = new Label();
			this.Pre_Snd2 = new TextBox();
			this._txThinSlashSC2 = new TextBox();
			this._txPileSnd_2 = new TextBox();
			this._lbSnd3 = new Label();
			this.Pre_Snd3 = new TextBox();
			this._txThinSlashSC3 = new TextBox();
			this._txPileSnd_3 = new TextBox();
			this._lbSnd4 = new Label();
			this.Pre_Snd4 = new TextBox();
			this._txThinSlashSC4 = new TextBox();
			this._txPileSnd_4 = new TextBox();
			this._lbSnd5 = new Label();
			this.Pre_Snd5 = new TextBox();
			this._txThinSlashSC5 = new TextBox();
			this._txPileSnd_5 = new TextBox();
			this._lbRot = new Label();
			this.Pre_Rot1 = new TextBox();
			this._txPileRot_1 = new TextBox();
			this._lbRot2 = new Label();
			this.Pre_Rot2 = new TextBox();
			this._txPileRot_2 = new TextBox();
			this._lbRot3 = new Label();
			this.Pre_Rot3 = new TextBox();
			this._txPileRot_3 = new TextBox();
			this._lbRot4 = new Label();
			this.Pre_Rot4 = new TextBox();
			this._txPileRot_4 = new TextBox();
			this._lbRot5 = new Label();
			this.Pre_Rot5 = new TextBox();
			this._txPileRot_5 = new TextBox();
			this.label23 = new Label();
			this.Pre_Pile = new TextBox();
			this.label15 = new Label();
			this.Pre_TotalFuel = new TextBox();
			this._tx_ThinTotal = new TextBox();
			this._txPileTotal = new TextBox();
			this.label12 = new Label();
			this.label13 = new Label();
			this._txBBCLitter = new TextBox();
			this._txAGFLitter = new TextBox();
			this._txBBCDuff = new TextBox();
			this._txAGFDuff = new TextBox();
			this._txBBCGrass = new TextBox();
			this._txAGFGrass = new TextBox();
			this._txBBCShrub = new TextBox();
			this._txAGFShrub = new TextBox();
			this._txBBCMoss = new TextBox();
			this._txAGFMoss = new TextBox();
			this._txBBCLichen = new TextBox();
			this._txAGFLichen = new TextBox();
			this._txBBC1Hr = new TextBox();
			this._txAGF1Hr = new TextBox();
			this._txBBC10Hr = new TextBox();
			this._txAGF10Hr = new TextBox();
			this._txBBC100Hr = new TextBox();
			this._txAGF100Hr = new TextBox();
			this._txBBCSC1snd = new TextBox();
			this._txAGFSC1snd = new TextBox();
			this._txBBCSC2snd = new TextBox();
			this._txAGFSC2snd = new TextBox();
			this._txBBCSC3snd = new TextBox();
			this._txAGFSC3snd = new TextBox();
			this._txBBCSC4snd = new TextBox();
			this._txAGFSC4snd = new TextBox();
			this._txBBCSC5snd = new TextBox();
			this._txAGFSC5snd = new TextBox();
			this._txBBCSC1rot = new TextBox();
			this._txAGFSC1rot = new TextBox();
			this._txBBCSC2rot = new TextBox();
			this._txAGFSC2rot = new TextBox();
			this._txBBCSC3rot = new TextBox();
			this._txAGFSC3rot = new TextBox();
			this._txBBCSC4rot = new TextBox();
			this._txAGFSC4rot = new TextBox();
			this._txBBCSC5rot = new TextBox();
			this._txAGFSC5rot = new TextBox();
			this._tx_ConTotal = new TextBox();
			this._tx_PostLoadTotal = new TextBox();
			this._ckBroadBurn = new CheckBox();
			this._lbMoist = new Label();
			this._cmBroadBurnMoisture = new ComboBox();
			this._cbRegion = new ComboBox();
			this._cbSeason = new ComboBox();
			this._lbBroBurMoist10hr = new Label();
			this._txBroBurMoi10hr = new TextBox();
			this._lbBroBurMoi1k = new Label();
			this._txBroBurMoi1kHr = new TextBox();
			this._lbBroBurDuffMoist = new Label();
			this._txBroBurDufMoi = new TextBox();
			this._lbBroBurDufDep = new Label();
			this._txBroBurDufDep = new TextBox();
			this._lbBroBurScoHgt = new Label();
			this._txBroBurScoHgt = new TextBox();
			this._lbBroBurMosLicPer = new Label();
			this._txBroBurMosLicPer = new TextBox();
			this._gbBurn = new GroupBox();
			this.dataGridView1 = new DataGridView();
			this.label2 = new Label();
			this._txHelpWnd = new TextBox();
			this._ckThin = new CheckBox();
			this._cbThinning = new ComboBox();
			this._lbThiCriVal = new Label();
			this._txThinCriVal = new TextBox();
			this._lbThinCutEff = new Label();
			this._txThinCutEff = new TextBox();
			this._lbThinCutMinMax = new Label();
			this._txThinMinCutDia = new TextBox();
			this._txThinMaxCutDia = new TextBox();
			this._lbSubMerch = new Label();
			this._txThinSubMerch = new TextBox();
			this._lbThinLogTop = new Label();
			this._txThinLogTopDiam = new TextBox();
			this._lbThinYarsLoss = new Label();
			this._txThinYardLoss = new TextBox();
			this._gbThinning = new GroupBox();
			this._ckPrune = new CheckBox();
			this._lbPruneHeight = new Label();
			this._txPruneHgt = new TextBox();
			this._lbPruneMRCR = new Label();
			this._txPruneMRCR = new TextBox();
			this._gbPrune = new GroupBox();
			this._ckPile = new CheckBox();
			this.label19 = new Label();
			this._txPileGround = new TextBox();
			this._lbPileSlash = new Label();
			this._txPileSlash = new TextBox();
			this._lbPileBurn = new Label();
			this._txPileBurn = new TextBox();
			this.label20 = new Label();
			this._txPile_Slash = new TextBox();
			this.label21 = new Label();
			this._txPileBurned = new TextBox();
			this.label22 = new Label();
			this._txPilePostTotal = new TextBox();
			this._gbPile = new GroupBox();
			this.label9 = new Label();
			this._cbTreatment = new ComboBox();
			this._btSaveTreatment = new Button();
			this.label10 = new Label();
			this._cbRetPri = new ComboBox();
			this._btRetPriRefresh = new Button();
			this._btRetPriShow = new Button();
			this.button1 = new Button();
			this.groupBox2 = new GroupBox();
			this.label35 = new Label();
			this._rbEmisDef = new RadioButton();
			this._rbEmisExp = new RadioButton();
			this.label32 = new Label();
			this._cbEmFlSm = new ComboBox();
			this.label33 = new Label();
			this._cbEmDuff = new ComboBox();
			this.label34 = new Label();
			this._cbEmCoWo = new ComboBox();
			this._gbEmis = new GroupBox();
			this._cbFMSModels = new ComboBox();
			this._cbFMSClimate = new ComboBox();
			this._lbFMSSAV = new Label();
			this._lbFMSGrass = new Label();
			this._txFMSsavGrass = new TextBox();
			this._lbFMSShrub = new Label();
			this._txFMSsavShrub = new TextBox();
			this._lbFMS1Hr = new Label();
			this._txFMSsav1Hr = new TextBox();
			this._lbFMSFuelBedDep = new Label();
			this._txFMSFuelBedDepth = new TextBox();
			this.label16 = new Label();
			this._txFMSPreModel = new TextBox();
			this.label17 = new Label();
			this._txFMSPostFuelModel = new TextBox();
			this._gbFuelModel = new GroupBox();
			this._btRun = new Button();
			this._lbSlaPercison = new Label();
			this._nupSlashPercision = new NumericUpDown();
			this._cbIncludeDead = new CheckBox();
			this._bt_SumRepUpdate = new Button();
			this.label24 = new Label();
			this._lbPreTreatment = new Label();
			this._lbPostTreatment = new Label();
			this._lbBasal = new Label();
			this._txPreBasal = new TextBox();
			this._txPostBasal = new TextBox();
			this._lbDensity = new Label();
			this._txPreDensity = new TextBox();
			this._txDensity = new TextBox();
			this.label7 = new Label();
			this._txPreQMD = new TextBox();
			this._txQMD = new TextBox();
			this.label8 = new Label();
			this._txPreQ75 = new TextBox();
			this._txQ75 = new TextBox();
			this._lbSDIx = new Label();
			this._txPreStaDenIdx = new TextBox();
			this._txStaDenIdx = new TextBox();
			this._lbAvailFuel = new Label();
			this._txPre_AvailFuel = new TextBox();
			this._txAvailFuel = new TextBox();
			this._lbCBD = new Label();
			this._txPreCBD = new TextBox();
			this._txCBD = new TextBox();
			this._lbCBH = new Label();
			this._txPreCBH = new TextBox();
			this._txCBH = new TextBox();
			this._lbStandHgt = new Label();
			this._txPreStdHgt = new TextBox();
			this._txStdHgt = new TextBox();
			this._lbCover = new Label();
			this._txPreCanCov = new TextBox();
			this._txCanCov = new TextBox();
			this.label18 = new Label();
			this._tx_BulkDensity_Pre = new TextBox();
			this._tx_BulkDensity_Post = new TextBox();
			this.label30 = new Label();
			this.label31 = new Label();
			this.label28 = new Label();
			this._txNx_PreTI = new TextBox();
			this._txNx_PosTI = new TextBox();
			this.label29 = new Label();
			this._txNx_PreCI = new TextBox();
			this._txNx_PosCI = new TextBox();
			this._btNexus = new Button();
			this.label25 = new Label();
			this._lbStand = new Label();
			this._lbHarvested = new Label();
			this._lbStandCubicFeet = new Label();
			this._txStandCubicFeet = new TextBox();
			this._txHarvestCubicFeet = new TextBox();
			this._lbStandBoardFeet = new Label();
			this._txStandBoardFeet = new TextBox();
			this._txHarvestBoardFeet = new TextBox();
			this._lbStandMerch = new Label();
			this._txStandMerch = new TextBox();
			this._txHarvestMerch = new TextBox();
			this._gb_TimberVolume = new GroupBox();
			this._chCBD = new Chart();
			this.TreeNum = new DataGridViewTextBoxColumn();
			this.Species = new DataGridViewTextBoxColumn();
			this.DBH = new DataGridViewTextBoxColumn();
			this.Height = new DataGridViewTextBoxColumn();
			this.CrownHeight = new DataGridViewTextBoxColumn();
			this.CrownClass = new DataGridViewTextBoxColumn();
			this.Class = new DataGridViewTextBoxColumn();
			this.Snag = new DataGridViewTextBoxColumn();
			this.TPA = new DataGridViewTextBoxColumn();
			this.Retention = new DataGridViewTextBoxColumn();
			this.NumThined = new DataGridViewTextBoxColumn();
			this.Killed = new DataGridViewTextBoxColumn();
			this.menuStrip1.SuspendLayout();
			this._cmenuGraph.SuspendLayout();
			this._gbBurn.SuspendLayout();
			this._gbThinning.SuspendLayout();
			this._gbPrune.SuspendLayout();
			this._gbPile.SuspendLayout();
			this.groupBox2.SuspendLayout();
			this._gbEmis.SuspendLayout();
			this._gbFuelModel.SuspendLayout();
			this._gb_TimberVolume.SuspendLayout();
			((ISupportInitialize)(this.dataGridView1)).BeginInit();
			((ISupportInitialize)(this._chCBD)).BeginInit();
			((ISupportInitialize)(this._nupSlashPercision)).BeginInit();
			this.SuspendLayout();
			// menuStrip1
			this.menuStrip1.Items.AddRange(new ToolStripItem[] {
				this.projectToolStripMenuItem, this.reportToolStripMenuItem, this.graphToolStripMenuItem, this.optionsToolStripMenuItem, this.helpToolStripMenuItem});
			this.menuStrip1.Location = new Point(0, 0);
			this.menuStrip1.Name = "menuStrip1";
			this.menuStrip1.Size = new Size(1384, 24);
			// projectToolStripMenuItem
			this.projectToolStripMenuItem.DropDownItems.AddRange(new ToolStripItem[] {
				this.newProjectToolStripMenuItem, this.openToolStripMenuItem, this.saveToolStripMenuItem, this.saveAsProjectToolStripMenuItem, this.toolStripSeparator1, this.inputFFIToolStripMenuItem, this.inputStandardToolStripMenuItem, this.inputFCDToolStripMenuItem, this.plotCSVFileToolStripMenuItem, this.treeCSVFileToolStripMenuItem, this.fireMonExportToolStripMenuItem, this.toolStripSeparator2, this.exitToolStripMenuItem});
			this.projectToolStripMenuItem.Name = "projectToolStripMenuItem";
			this.projectToolStripMenuItem.Text = "&Project";
			this.projectToolStripMenuItem.Click += new EventHandler(this.projectToolStripMenuItem_Click);
			// newProjectToolStripMenuItem
			this.newProjectToolStripMenuItem.Name = "newProjectToolStripMenuItem";
			this.newProjectToolStripMenuItem.Text = "New project";
			this.newProjectToolStripMenuItem.Click += new EventHandler(this.newProjectToolStripMenuItem_Click);
			// openToolStripMenuItem
			this.openToolStripMenuItem.Name = "openToolStripMenuItem";
			this.openToolStripMenuItem.Text = "Open project...";
			this.openToolStripMenuItem.Click += new EventHandler(this.openToolStripMenuItem_Click);
			// saveToolStripMenuItem
			this.saveToolStripMenuItem.Name = "saveToolStripMenuItem";
			this.saveToolStripMenuItem.Text = "Save project";
			this.saveToolStripMenuItem.Click += new EventHandler(this.saveToolStripMenuItem_Click);
			// saveAsProjectToolStripMenuItem
			this.saveAsProjectToolStripMenuItem.Name = "saveAsProjectToolStripMenuItem";
			this.saveAsProjectToolStripMenuItem.Text = "Save project as...";
			this.saveAsProjectToolStripMenuItem.Click += new EventHandler(this.saveAsProjectToolStripMenuItem_Click);
			// inputFFIToolStripMenuItem
			this.inputFFIToolStripMenuItem.Name = "inputFFIToolStripMenuItem";
			this.inputFFIToolStripMenuItem.Text = "Input FFI plot file...";
			this.inputFFIToolStripMenuItem.Click += new EventHandler(this.inputFFIToolStripMenuItem_Click);
			// inputStandardToolStripMenuItem
			this.inputStandardToolStripMenuItem.Name = "inputStandardToolStripMenuItem";
			this.inputStandardToolStripMenuItem.Text = "Input standard plot file...";
			this.inputStandardToolStripMenuItem.Click += new EventHandler(this.inputStandardToolStripMenuItem_Click);
			// inputFCDToolStripMenuItem
			this.inputFCDToolStripMenuItem.Name = "inputFCDToolStripMenuItem";
			this.inputFCDToolStripMenuItem.Text = "Input FCD plot file...";
			this.inputFCDToolStripMenuItem.Click += new EventHandler(this.inputFCDToolStripMenuItem_Click);
			// plotCSVFileToolStripMenuItem
			this.plotCSVFileToolStripMenuItem.DropDownItems.AddRange(new ToolStripItem[] {
				this.Plot_CSV_DataOnly, this.Plot_CSV_DataHeading, this.Plot_CSV_DataHeadDesc});
			this.plotCSVFileToolStripMenuItem.Name = "plotCSVFileToolStripMenuItem";
			this.plotCSVFileToolStripMenuItem.Text = "Export plot CSV file";
			this.plotCSVFileToolStripMenuItem.Click += new EventHandler(this.plotCSVFileToolStripMenuItem_Click);
			// treeCSVFileToolStripMenuItem
			this.treeCSVFileToolStripMenuItem.DropDownItems.AddRange(new ToolStripItem[] {
				this.Tree_CSV_DataOnly, this.Tree_CSV_DataHead, this.Tree_CSV_DataHeadDesc});
			this.treeCSVFileToolStripMenuItem.Name = "treeCSVFileToolStripMenuItem";
			this.treeCSVFileToolStripMenuItem.Text = "Export tree CSV file";
			this.treeCSVFileToolStripMenuItem.Click += new EventHandler(this.treeCSVFileToolStripMenuItem_Click);
			// Plot_CSV_DataOnly
			this.Plot_CSV_DataOnly.Name = "Plot_CSV_DataOnly";
			this.Plot_CSV_DataOnly.Text = "Data only";
			this.Plot_CSV_DataOnly.Click += new EventHandler(this.Plot_CSV_DataOnly_Click);
			// Plot_CSV_DataHeading
			this.Plot_CSV_DataHeading.Name = "Plot_CSV_DataHeading";
			this.Plot_CSV_DataHeading.Text = "Data with heading";
			this.Plot_CSV_DataHeading.Click += new EventHandler(this.Plot_CSV_DataHeading_Click);
			// Plot_CSV_DataHeadDesc
			this.Plot_CSV_DataHeadDesc.Name = "Plot_CSV_DataHeadDesc";
			this.Plot_CSV_DataHeadDesc.Text = "Data with heading and description";
			this.Plot_CSV_DataHeadDesc.Click += new EventHandler(this.Plot_CSV_DataHeadDesc_Click);
			// Tree_CSV_DataOnly
			this.Tree_CSV_DataOnly.Name = "Tree_CSV_DataOnly";
			this.Tree_CSV_DataOnly.Text = "Data only";
			this.Tree_CSV_DataOnly.Click += new EventHandler(this.Tree_CSV_DataOnly_Click);
			// Tree_CSV_DataHead
			this.Tree_CSV_DataHead.Name = "Tree_CSV_DataHead";
			this.Tree_CSV_DataHead.Text = "Data with heading";
			this.Tree_CSV_DataHead.Click += new EventHandler(this.Tree_CSV_DataHead_Click);
			// Tree_CSV_DataHeadDesc
			this.Tree_CSV_DataHeadDesc.Name = "Tree_CSV_DataHeadDesc";
			this.Tree_CSV_DataHeadDesc.Text = "Data with heading and description";
			this.Tree_CSV_DataHeadDesc.Click += new EventHandler(this.Tree_CSV_DataHeadDesc_Click);
			// fireMonExportToolStripMenuItem
			this.fireMonExportToolStripMenuItem.Name = "fireMonExportToolStripMenuItem";
			this.fireMonExportToolStripMenuItem.Text = "FireMon export...";
			this.fireMonExportToolStripMenuItem.Click += new EventHandler(this.fireMonExportToolStripMenuItem_Click_1);
			// exitToolStripMenuItem
			this.exitToolStripMenuItem.Name = "exitToolStripMenuItem";
			this.exitToolStripMenuItem.Text = "Exit";
			this.exitToolStripMenuItem.Click += new EventHandler(this.exitToolStripMenuItem_Click);
			// reportToolStripMenuItem
			this.reportToolStripMenuItem.DropDownItems.AddRange(new ToolStripItem[] {
				this.plotSummaryToolStripMenuItem, this.prToolStripMenuItem, this.standardToolStripMenuItem, this.treeToolStripMenuItem, this.emissionReportToolStripMenuItem, this.emissionSummarycsvToolStripMenuItem, this.summaryToolStripMenuItem, this.plotReportToolStripMenuItem, this.batchToolStripMenuItem});
			this.reportToolStripMenuItem.Name = "reportToolStripMenuItem";
			this.reportToolStripMenuItem.Text = "&Report";
			// plotSummaryToolStripMenuItem
			this.plotSummaryToolStripMenuItem.Name = "plotSummaryToolStripMenuItem";
			this.plotSummaryToolStripMenuItem.Text = "Plot summary";
			this.plotSummaryToolStripMenuItem.Click += new EventHandler(this.plotSummaryToolStripMenuItem_Click);
			// prToolStripMenuItem
			this.prToolStripMenuItem.Name = "prToolStripMenuItem";
			this.prToolStripMenuItem.Text = "Report sections...";
			this.prToolStripMenuItem.Click += new EventHandler(this.prToolStripMenuItem_Click);
			// standardToolStripMenuItem
			this.standardToolStripMenuItem.Name = "standardToolStripMenuItem";
			this.standardToolStripMenuItem.Text = "Plot data";
			// no plotData item is declared: this item opens the plot data window
			this.standardToolStripMenuItem.Click += new EventHandler(this.plotDataToolStripMenuItem_Click);
			// treeToolStripMenuItem
			this.treeToolStripMenuItem.Name = "treeToolStripMenuItem";
			this.treeToolStripMenuItem.Text = "Stand and tree report";
			// no emissionToolStripMenuItem is declared: its report (Rep_Stream) goes here
			this.treeToolStripMenuItem.Click += new EventHandler(this.emissionToolStripMenuItem_Click);
			// emissionReportToolStripMenuItem
			this.emissionReportToolStripMenuItem.Name = "emissionReportToolStripMenuItem";
			this.emissionReportToolStripMenuItem.Text = "Emissions report";
			this.emissionReportToolStripMenuItem.Click += new EventHandler(this.emissionReportToolStripMenuItem_Click);
			// emissionSummarycsvToolStripMenuItem
			this.emissionSummarycsvToolStripMenuItem.Name = "emissionSummarycsvToolStripMenuItem";
			this.emissionSummarycsvToolStripMenuItem.Text = "Emissions summary (CSV)";
			this.emissionSummarycsvToolStripMenuItem.Click += new EventHandler(this.emissionSummarycsvToolStripMenuItem_Click);
			// summaryToolStripMenuItem
			this.summaryToolStripMenuItem.Name = "summaryToolStripMenuItem";
			this.summaryToolStripMenuItem.Text = "Strata summary";
			this.summaryToolStripMenuItem.Click += new EventHandler(this.summaryToolStripMenuItem_Click);
			// plotReportToolStripMenuItem
			this.plotReportToolStripMenuItem.Name = "plotReportToolStripMenuItem";
			this.plotReportToolStripMenuItem.Text = "Strata window";
			// no strataForm item is declared: this item opens the strata window
			this.plotReportToolStripMenuItem.Click += new EventHandler(this.strataFormToolStripMenuItem_Click);
			// batchToolStripMenuItem
			this.batchToolStripMenuItem.Name = "batchToolStripMenuItem";
			this.batchToolStripMenuItem.Text = "Batch...";
			this.batchToolStripMenuItem.Click += new EventHandler(this.batchToolStripMenuItem_Click);
			// graphToolStripMenuItem
			this.graphToolStripMenuItem.DropDownItems.AddRange(new ToolStripItem[] {
				this.fuelToolStripMenuItem, this.emissionToolStripMenuItem1, this.showFuelModleToolStripMenuItem});
			this.graphToolStripMenuItem.Name = "graphToolStripMenuItem";
			this.graphToolStripMenuItem.Text = "&Graph";
			// fuelToolStripMenuItem
			this.fuelToolStripMenuItem.Name = "fuelToolStripMenuItem";
			this.fuelToolStripMenuItem.Text = "Fuels...";
			this.fuelToolStripMenuItem.Click += new EventHandler(this.fuelToolStripMenuItem_Click);
			// emissionToolStripMenuItem1
			this.emissionToolStripMenuItem1.Name = "emissionToolStripMenuItem1";
			this.emissionToolStripMenuItem1.Text = "Emissions...";
			this.emissionToolStripMenuItem1.Click += new EventHandler(this.emissionToolStripMenuItem1_Click);
			// showFuelModleToolStripMenuItem
			this.showFuelModleToolStripMenuItem.Name = "showFuelModleToolStripMenuItem";
			this.showFuelModleToolStripMenuItem.Text = "Show fuel models";
			this.showFuelModleToolStripMenuItem.Visible = false;
			// optionsToolStripMenuItem
			this.optionsToolStripMenuItem.DropDownItems.AddRange(new ToolStripItem[] {
				this.settingsToolStripMenuItem, this.equationTableToolStripMenuItem, this.colorSettingsToolStripMenuItem});
			this.optionsToolStripMenuItem.Name = "optionsToolStripMenuItem";
			this.optionsToolStripMenuItem.Text = "&Options";
			this.optionsToolStripMenuItem.Click += new EventHandler(this.optionsToolStripMenuItem_Click);
			// settingsToolStripMenuItem
			this.settingsToolStripMenuItem.Name = "settingsToolStripMenuItem";
			this.settingsToolStripMenuItem.Text = "Treatments and retention priorities...";
			this.settingsToolStripMenuItem.Click += new EventHandler(this.settingsToolStripMenuItem_Click);
			// equationTableToolStripMenuItem
			this.equationTableToolStripMenuItem.Name = "equationTableToolStripMenuItem";
			this.equationTableToolStripMenuItem.Text = "Equation table...";
			this.equationTableToolStripMenuItem.Click += new EventHandler(this.equationTableToolStripMenuItem_Click);
			// colorSettingsToolStripMenuItem
			this.colorSettingsToolStripMenuItem.Name = "colorSettingsToolStripMenuItem";
			this.colorSettingsToolStripMenuItem.Text = "Colours...";
			this.colorSettingsToolStripMenuItem.Click += new EventHandler(this.colorSettingsToolStripMenuItem_Click);
			// helpToolStripMenuItem
			this.helpToolStripMenuItem.DropDownItems.AddRange(new ToolStripItem[] {
				this.helpToolStripMenuItem1, this.MainMenu_Help_QuickRef, this.aboutToolStripMenuItem});
			this.helpToolStripMenuItem.Name = "helpToolStripMenuItem";
			this.helpToolStripMenuItem.Text = "&Help";
			// helpToolStripMenuItem1
			this.helpToolStripMenuItem1.Name = "helpToolStripMenuItem1";
			this.helpToolStripMenuItem1.Text = "User guide";
			this.helpToolStripMenuItem1.Click += new EventHandler(this.helpToolStripMenuItem1_Click);
			// MainMenu_Help_QuickRef
			this.MainMenu_Help_QuickRef.Name = "MainMenu_Help_QuickRef";
			this.MainMenu_Help_QuickRef.Text = "Quick reference";
			this.MainMenu_Help_QuickRef.Click += new EventHandler(this.MainMenu_Help_QuickRef_Click);
			// aboutToolStripMenuItem
			this.aboutToolStripMenuItem.Name = "aboutToolStripMenuItem";
			this.aboutToolStripMenuItem.Text = "About";
			this.aboutToolStripMenuItem.Click += new EventHandler(this.aboutToolStripMenuItem_Click);
			// toolStripSeparator1
			this.toolStripSeparator1.Name = "toolStripSeparator1";
			// toolStripSeparator2
			this.toolStripSeparator2.Name = "toolStripSeparator2";
			// _cmenuGraph
			this._cmenuGraph.Items.AddRange(new ToolStripItem[] {
				this.Print, this.PrintPreview, this.PrintPageSetup, this.toolStripMenuItem1, this.saveToClipboardToolStripMenuItem});
			this._cmenuGraph.Name = "_cmenuGraph";
			this._cmenuGraph.ItemClicked += new ToolStripItemClickedEventHandler(this._cmenuGraph_ItemClicked);
			// Print
			this.Print.Name = "Print";
			this.Print.Text = "Print...";
			// PrintPreview
			this.PrintPreview.Name = "PrintPreview";
			this.PrintPreview.Text = "Print preview...";
			// PrintPageSetup
			this.PrintPageSetup.Name = "PrintPageSetup";
			this.PrintPageSetup.Text = "Page setup...";
			// toolStripMenuItem1
			this.toolStripMenuItem1.Name = "toolStripMenuItem1";
			this.toolStripMenuItem1.Text = "Save...";
			// saveToClipboardToolStripMenuItem
			this.saveToClipboardToolStripMenuItem.Name = "saveToClipboardToolStripMenuItem";
			this.saveToClipboardToolStripMenuItem.Text = "Save to clipboard";
			// label26
			this.label26.AutoSize = true;
			this.label26.Location = new Point(5, 33);
			this.label26.Name = "label26";
			this.label26.Text = "Plot file:";
			// _txPltFilNam
			this._txPltFilNam.Location = new Point(70, 30);
			this._txPltFilNam.Name = "_txPltFilNam";
			this._txPltFilNam.ReadOnly = true;
			this._txPltFilNam.Size = new Size(300, 20);
			// label6
			this.label6.AutoSize = true;
			this.label6.Location = new Point(380, 33);
			this.label6.Name = "label6";
			this.label6.Text = "Plot:";
			// _cmPlots
			this._cmPlots.Location = new Point(415, 30);
			this._cmPlots.Name = "_cmPlots";
			this._cmPlots.Size = new Size(140, 21);
			this._cmPlots.DropDownStyle = ComboBoxStyle.DropDownList;
			this._cmPlots.FormattingEnabled = true;
			this._cmPlots.SelectedIndexChanged += new EventHandler(this._cmPlots_SelectedIndexChanged);
			// _btFirMon
			this._btFirMon.Location = new Point(570, 28);
			this._btFirMon.Name = "_btFirMon";
			this._btFirMon.Size = new Size(155, 23);
			this._btFirMon.Text = "FireMon export...";
			this._btFirMon.UseVisualStyleBackColor = true;
			this._btFirMon.Click += new EventHandler(this._btFirMon_Click);
			// label27
			this.label27.AutoSize = true;
			this.label27.Location = new Point(5, 57);
			this.label27.Name = "label27";
			this.label27.Text = "Project:";
			// _txPrjFilNam
			this._txPrjFilNam.Location = new Point(70, 54);
			this._txPrjFilNam.Name = "_txPrjFilNam";
			this._txPrjFilNam.ReadOnly = true;
			this._txPrjFilNam.Size = new Size(485, 20);
			// label14
			this.label14.AutoSize = true;
			this.label14.Location = new Point(5, 82);
			this.label14.Name = "label14";
			this.label14.Text = "Loads (tons/acre)";
			// label3
			this.label3.AutoSize = true;
			this.label3.Location = new Point(105, 82);
			this.label3.Name = "label3";
			this.label3.Text = "Pre";
			this.label3.Click += new EventHandler(this.label3_Click);
			// label4
			this.label4.AutoSize = true;
			this.label4.Location = new Point(170, 82);
			this.label4.Name = "label4";
			this.label4.Text = "Thin slash";
			// label5
			this.label5.AutoSize = true;
			this.label5.Location = new Point(235, 82);
			this.label5.Name = "label5";
			this.label5.Text = "Prune slash";
			// label11
			this.label11.AutoSize = true;
			this.label11.Location = new Point(300, 82);
			this.label11.Name = "label11";
			this.label11.Text = "Piled";
			// label1
			this.label1.AutoSize = true;
			this.label1.Location = new Point(5, 107);
			this.label1.Name = "label1";
			this.label1.Text = "Litter";
			// Pre_Litter
			this.Pre_Litter.Location = new Point(105, 104);
			this.Pre_Litter.Name = "Pre_Litter";
			this.Pre_Litter.Size = new Size(60, 20);
			this.Pre_Litter.Text = "1.0";
			this.Pre_Litter.TextChanged += new EventHandler(this.PreLitter_TextChanged);
			// _txThinSlashLitter
			this._txThinSlashLitter.Location = new Point(170, 104);
			this._txThinSlashLitter.Name = "_txThinSlashLitter";
			this._txThinSlashLitter.ReadOnly = true;
			this._txThinSlashLitter.Size = new Size(60, 20);
			// _txPrunSlashLitter
			this._txPrunSlashLitter.Location = new Point(235, 104);
			this._txPrunSlashLitter.Name = "_txPrunSlashLitter";
			this._txPrunSlashLitter.ReadOnly = true;
			this._txPrunSlashLitter.Size = new Size(60, 20);
			// _txPileLitter
			this._txPileLitter.Location = new Point(300, 104);
			this._txPileLitter.Name = "_txPileLitter";
			this._txPileLitter.ReadOnly = true;
			this._txPileLitter.Size = new Size(60, 20);
			// Lbl_Duff
			this.Lbl_Duff.AutoSize = true;
			this.Lbl_Duff.Location = new Point(5, 129);
			this.Lbl_Duff.Name = "Lbl_Duff";
			this.Lbl_Duff.Text = "Duff";
			// Pre_Duff
			this.Pre_Duff.Location = new Point(105, 126);
			this.Pre_Duff.Name = "Pre_Duff";
			this.Pre_Duff.Size = new Size(60, 20);
			this.Pre_Duff.Text = "10.0";
			// _lbGrass
			this._lbGrass.AutoSize = true;
			this._lbGrass.Location = new Point(5, 151);
			this._lbGrass.Name = "_lbGrass";
			this._lbGrass.Text = "Grass";
			// Pre_Grass
			this.Pre_Grass.Location = new Point(105, 148);
			this.Pre_Grass.Name = "Pre_Grass";
			this.Pre_Grass.Size = new Size(60, 20);
			this.Pre_Grass.Text = "0.1";
			// Shrub
			this.Shrub.AutoSize = true;
			this.Shrub.Location = new Point(5, 173);
			this.Shrub.Name = "Shrub";
			this.Shrub.Text = "Shrub";
			// Pre_Shrub
			this.Pre_Shrub.Location = new Point(105, 170);
			this.Pre_Shrub.Name = "Pre_Shrub";
			this.Pre_Shrub.Size = new Size(60, 20);
			this.Pre_Shrub.Text = "0.2";
			this.Pre_Shrub.TextChanged += new EventHandler(this.Pre_Shrub_TextChanged);
			// Moss
			this.Moss.AutoSize = true;
			this.Moss.Location = new Point(5, 195);
			this.Moss.Name = "Moss";
			this.Moss.Text = "Moss";
			// Pre_Moss
			this.Pre_Moss.Location = new Point(105, 192);
			this.Pre_Moss.Name = "Pre_Moss";
			this.Pre_Moss.Size = new Size(60, 20);
			this.Pre_Moss.Text = "0";
			// Lichen
			this.Lichen.AutoSize = true;
			this.Lichen.Location = new Point(5, 217);
			this.Lichen.Name = "Lichen";
			this.Lichen.Text = "Lichen";
			// Pre_Lichen
			this.Pre_Lichen.Location = new Point(105, 214);
			this.Pre_Lichen.Name = "Pre_Lichen";
			this.Pre_Lichen.Size = new Size(60, 20);
			this.Pre_Lichen.Text = "0";
			// _lb1Hr
			this._lb1Hr.AutoSize = true;
			this._lb1Hr.Location = new Point(5, 239);
			this._lb1Hr.Name = "_lb1Hr";
			this._lb1Hr.Text = "1 Hr (0-0.25 in)";
			// Pre_1Hr
			this.Pre_1Hr.Location = new Point(105, 236);
			this.Pre_1Hr.Name = "Pre_1Hr";
			this.Pre_1Hr.Size = new Size(60, 20);
			this.Pre_1Hr.Text = "0.5";
			// _txThinSlash1Hr
			this._txThinSlash1Hr.Location = new Point(170, 236);
			this._txThinSlash1Hr.Name = "_txThinSlash1Hr";
			this._txThinSlash1Hr.ReadOnly = true;
			this._txThinSlash1Hr.Size = new Size(60, 20);
			// _txPrunSlash1Hr
			this._txPrunSlash1Hr.Location = new Point(235, 236);
			this._txPrunSlash1Hr.Name = "_txPrunSlash1Hr";
			this._txPrunSlash1Hr.ReadOnly = true;
			this._txPrunSlash1Hr.Size = new Size(60, 20);
			// _txPile1Hr
			this._txPile1Hr.Location = new Point(300, 236);
			this._txPile1Hr.Name = "_txPile1Hr";
			this._txPile1Hr.ReadOnly = true;
			this._txPile1Hr.Size = new Size(60, 20);
			// _lb10Hr
			this._lb10Hr.AutoSize = true;
			this._lb10Hr.Location = new Point(5, 261);
			this._lb10Hr.Name = "_lb10Hr";
			this._lb10Hr.Text = "10 Hr (0.25-1 in)";
			// Pre_10Hr
			this.Pre_10Hr.Location = new Point(105, 258);
			this.Pre_10Hr.Name = "Pre_10Hr";
			this.Pre_10Hr.Size = new Size(60, 20);
			this.Pre_10Hr.Text = "1.5";
			// _txThinSlash10Hr
			this._txThinSlash10Hr.Location = new Point(170, 258);
			this._txThinSlash10Hr.Name = "_txThinSlash10Hr";
			this._txThinSlash10Hr.ReadOnly = true;
			this._txThinSlash10Hr.Size = new Size(60, 20);
			// _txPrunSlash10Hr
			this._txPrunSlash10Hr.Location = new Point(235, 258);
			this._txPrunSlash10Hr.Name = "_txPrunSlash10Hr";
			this._txPrunSlash10Hr.ReadOnly = true;
			this._txPrunSlash10Hr.Size = new Size(60, 20);
			// _txPile10Hr
			this._txPile10Hr.Location = new Point(300, 258);
			this._txPile10Hr.Name = "_txPile10Hr";
			this._txPile10Hr.ReadOnly = true;
			this._txPile10Hr.Size = new Size(60, 20);
			// _lb100Hr
			this._lb100Hr.AutoSize = true;
			this._lb100Hr.Location = new Point(5, 283);
			this._lb100Hr.Name = "_lb100Hr";
			this._lb100Hr.Text = "100 Hr (1-3 in)";
			// Pre_100Hr
			this.Pre_100Hr.Location = new Point(105, 280);
			this.Pre_100Hr.Name = "Pre_100Hr";
			this.Pre_100Hr.Size = new Size(60, 20);
			this.Pre_100Hr.Text = "2.0";
			// _txThinSlash100Hr
			this._txThinSlash100Hr.Location = new Point(170, 280);
			this._txThinSlash100Hr.Name = "_txThinSlash100Hr";
			this._txThinSlash100Hr.ReadOnly = true;
			this._txThinSlash100Hr.Size = new Size(60, 20);
			// _txPrunSlash100Hr
			this._txPrunSlash100Hr.Location = new Point(235, 280);
			this._txPrunSlash100Hr.Name = "_txPrunSlash100Hr";
			this._txPrunSlash100Hr.ReadOnly = true;
			this._txPrunSlash100Hr.Size = new Size(60, 20);
			// _txPile100Hr
			this._txPile100Hr.Location = new Point(300, 280);
			this._txPile100Hr.Name = "_txPile100Hr";
			this._txPile100Hr.ReadOnly = true;
			this._txPile100Hr.Size = new Size(60, 20);
			// _lbSnd
			this._lbSnd.AutoSize = true;
			this._lbSnd.Location = new Point(5, 305);
			this._lbSnd.Name = "_lbSnd";
			this._lbSnd.Text = "Sound 3-6 in";
			// Pre_Snd1
			this.Pre_Snd1.Location = new Point(105, 302);
			this.Pre_Snd1.Name = "Pre_Snd1";
			this.Pre_Snd1.Size = new Size(60, 20);
			this.Pre_Snd1.Text = "1.5";
			// _txThinSlashSC1
			this._txThinSlashSC1.Location = new Point(170, 302);
			this._txThinSlashSC1.Name = "_txThinSlashSC1";
			this._txThinSlashSC1.ReadOnly = true;
			this._txThinSlashSC1.Size = new Size(60, 20);
			// _txPileSnd_1
			this._txPileSnd_1.Location = new Point(300, 302);
			this._txPileSnd_1.Name = "_txPileSnd_1";
			this._txPileSnd_1.ReadOnly = true;
			this._txPileSnd_1.Size = new Size(60, 20);
			// _lbSnd2
			this._lbSnd2.AutoSize = true;
			this._lbSnd2.Location = new Point(5, 327);
			this._lbSnd2.Name = "_lbSnd2";
			this._lbSnd2.Text = "Sound 6-9 in";
			// Pre_Snd2
			this.Pre_Snd2.Location = new Point(105, 324);
			this.Pre_Snd2.Name = "Pre_Snd2";
			this.Pre_Snd2.Size = new Size(60, 20);
			this.Pre_Snd2.Text = "1.5";
			// _txThinSlashSC2
			this._txThinSlashSC2.Location = new Point(170, 324);
			this._txThinSlashSC2.Name = "_txThinSlashSC2";
			this._txThinSlashSC2.ReadOnly = true;
			this._txThinSlashSC2.Size = new Size(60, 20);
			// _txPileSnd_2
			this._txPileSnd_2.Location = new Point(300, 324);
			this._txPileSnd_2.Name = "_txPileSnd_2";
			this._txPileSnd_2.ReadOnly = true;
			this._txPileSnd_2.Size = new Size(60, 20);
			// _lbSnd3
			this._lbSnd3.AutoSize = true;
			this._lbSnd3.Location = new Point(5, 349);
			this._lbSnd3.Name = "_lbSnd3";
			this._lbSnd3.Text = "Sound 9-12 in";
			// Pre_Snd3
			this.Pre_Snd3.Location = new Point(105, 346);
			this.Pre_Snd3.Name = "Pre_Snd3";
			this.Pre_Snd3.Size = new Size(60, 20);
			this.Pre_Snd3.Text = "1.0";
			// _txThinSlashSC3
			this._txThinSlashSC3.Location = new Point(170, 346);
			this._txThinSlashSC3.Name = "_txThinSlashSC3";
			this._txThinSlashSC3.ReadOnly = true;
			this._txThinSlashSC3.Size = new Size(60, 20);
			// _txPileSnd_3
			this._txPileSnd_3.Location = new Point(300, 346);
			this._txPileSnd_3.Name = "_txPileSnd_3";
			this._txPileSnd_3.ReadOnly = true;
			this._txPileSnd_3.Size = new Size(60, 20);
			// _lbSnd4
			this._lbSnd4.AutoSize = true;
			this._lbSnd4.Location = new Point(5, 371);
			this._lbSnd4.Name = "_lbSnd4";
			this._lbSnd4.Text = "Sound 12-20 in";
			// Pre_Snd4
			this.Pre_Snd4.Location = new Point(105, 368);
			this.Pre_Snd4.Name = "Pre_Snd4";
			this.Pre_Snd4.Size = new Size(60, 20);
			this.Pre_Snd4.Text = "1.0";
			// _txThinSlashSC4
			this._txThinSlashSC4.Location = new Point(170, 368);
			this._txThinSlashSC4.Name = "_txThinSlashSC4";
			this._txThinSlashSC4.ReadOnly = true;
			this._txThinSlashSC4.Size = new Size(60, 20);
			// _txPileSnd_4
			this._txPileSnd_4.Location = new Point(300, 368);
			this._txPileSnd_4.Name = "_txPileSnd_4";
			this._txPileSnd_4.ReadOnly = true;
			this._txPileSnd_4.Size = new Size(60, 20);
			// _lbSnd5
			this._lbSnd5.AutoSize = true;
			this._lbSnd5.Location = new Point(5, 393);
			this._lbSnd5.Name = "_lbSnd5";
			this._lbSnd5.Text = "Sound 20+ in";
			// Pre_Snd5
			this.Pre_Snd5.Location = new Point(105, 390);
			this.Pre_Snd5.Name = "Pre_Snd5";
			this.Pre_Snd5.Size = new Size(60, 20);
			this.Pre_Snd5.Text = "0.5";
			// _txThinSlashSC5
			this._txThinSlashSC5.Location = new Point(170, 390);
			this._txThinSlashSC5.Name = "_txThinSlashSC5";
			this._txThinSlashSC5.ReadOnly = true;
			this._txThinSlashSC5.Size = new Size(60, 20);
			// _txPileSnd_5
			this._txPileSnd_5.Location = new Point(300, 390);
			this._txPileSnd_5.Name = "_txPileSnd_5";
			this._txPileSnd_5.ReadOnly = true;
			this._txPileSnd_5.Size = new Size(60, 20);
			// _lbRot
			this._lbRot.AutoSize = true;
			this._lbRot.Location = new Point(5, 415);
			this._lbRot.Name = "_lbRot";
			this._lbRot.Text = "Rotten 3-6 in";
			// Pre_Rot1
			this.Pre_Rot1.Location = new Point(105, 412);
			this.Pre_Rot1.Name = "Pre_Rot1";
			this.Pre_Rot1.Size = new Size(60, 20);
			this.Pre_Rot1.Text = "0.5";
			// _txPileRot_1
			this._txPileRot_1.Location = new Point(300, 412);
			this._txPileRot_1.Name = "_txPileRot_1";
			this._txPileRot_1.ReadOnly = true;
			this._txPileRot_1.Size = new Size(60, 20);
			// _lbRot2
			this._lbRot2.AutoSize = true;
			this._lbRot2.Location = new Point(5, 437);
			this._lbRot2.Name = "_lbRot2";
			this._lbRot2.Text = "Rotten 6-9 in";
			// Pre_Rot2
			this.Pre_Rot2.Location = new Point(105, 434);
			this.Pre_Rot2.Name = "Pre_Rot2";
			this.Pre_Rot2.Size = new Size(60, 20);
			this.Pre_Rot2.Text = "0.5";
			// _txPileRot_2
			this._txPileRot_2.Location = new Point(300, 434);
			this._txPileRot_2.Name = "_txPileRot_2";
			this._txPileRot_2.ReadOnly = true;
			this._txPileRot_2.Size = new Size(60, 20);
			// _lbRot3
			this._lbRot3.AutoSize = true;
			this._lbRot3.Location = new Point(5, 459);
			this._lbRot3.Name = "_lbRot3";
			this._lbRot3.Text = "Rotten 9-12 in";
			// Pre_Rot3
			this.Pre_Rot3.Location = new Point(105, 456);
			this.Pre_Rot3.Name = "Pre_Rot3";
			this.Pre_Rot3.Size = new Size(60, 20);
			this.Pre_Rot3.Text = "0.5";
			this.Pre_Rot3.TextChanged += new EventHandler(this.Pre_Rot3_TextChanged);
			// _txPileRot_3
			this._txPileRot_3.Location = new Point(300, 456);
			this._txPileRot_3.Name = "_txPileRot_3";
			this._txPileRot_3.ReadOnly = true;
			this._txPileRot_3.Size = new Size(60, 20);
			// _lbRot4
			this._lbRot4.AutoSize = true;
			this._lbRot4.Location = new Point(5, 481);
			this._lbRot4.Name = "_lbRot4";
			this._lbRot4.Text = "Rotten 12-20 in";
			// Pre_Rot4
			this.Pre_Rot4.Location = new Point(105, 478);
			this.Pre_Rot4.Name = "Pre_Rot4";
			this.Pre_Rot4.Size = new Size(60, 20);
			this.Pre_Rot4.Text = "0.2";
			// _txPileRot_4
			this._txPileRot_4.Location = new Point(300, 478);
			this._txPileRot_4.Name = "_txPileRot_4";
			this._txPileRot_4.ReadOnly = true;
			this._txPileRot_4.Size = new Size(60, 20);
			// _lbRot5
			this._lbRot5.AutoSize = true;
			this._lbRot5.Location = new Point(5, 503);
			this._lbRot5.Name = "_lbRot5";
			this._lbRot5.Text = "Rotten 20+ in";
			// Pre_Rot5
			this.Pre_Rot5.Location = new Point(105, 500);
			this.Pre_Rot5.Name = "Pre_Rot5";
			this.Pre_Rot5.Size = new Size(60, 20);
			this.Pre_Rot5.Text = "0.2";
			// _txPileRot_5
			this._txPileRot_5.Location = new Point(300, 500);
			this._txPileRot_5.Name = "_txPileRot_5";
			this._txPileRot_5.ReadOnly = true;
			this._txPileRot_5.Size = new Size(60, 20);
			// label23
			this.label23.AutoSize = true;
			this.label23.Location = new Point(5, 525);
			this.label23.Name = "label23";
			this.label23.Text = "Existing piles";
			// Pre_Pile
			this.Pre_Pile.Location = new Point(105, 522);
			this.Pre_Pile.Name = "Pre_Pile";
			this.Pre_Pile.Size = new Size(60, 20);
			this.Pre_Pile.Text = "0";
			this.Pre_Pile.MouseHover += new EventHandler(this.Pre_Pile_MouseHover);
			this.Pre_Pile.MouseLeave += new EventHandler(this.Pre_Pile_MouseLeave);
			// label15
			this.label15.AutoSize = true;
			this.label15.Location = new Point(5, 547);
			this.label15.Name = "label15";
			this.label15.Text = "Total";
			// Pre_TotalFuel
			this.Pre_TotalFuel.Location = new Point(105, 544);
			this.Pre_TotalFuel.Name = "Pre_TotalFuel";
			this.Pre_TotalFuel.ReadOnly = true;
			this.Pre_TotalFuel.Size = new Size(60, 20);
			// _tx_ThinTotal
			this._tx_ThinTotal.Location = new Point(170, 544);
			this._tx_ThinTotal.Name = "_tx_ThinTotal";
			this._tx_ThinTotal.ReadOnly = true;
			this._tx_ThinTotal.Size = new Size(60, 20);
			// _txPileTotal
			this._txPileTotal.Location = new Point(300, 544);
			this._txPileTotal.Name = "_txPileTotal";
			this._txPileTotal.ReadOnly = true;
			this._txPileTotal.Size = new Size(60, 20);
			// label12
			this.label12.AutoSize = true;
			this.label12.Location = new Point(8, 16);
			this.label12.Name = "label12";
			this.label12.Text = "Consumed";
			// label13
			this.label13.AutoSize = true;
			this.label13.Location = new Point(73, 16);
			this.label13.Name = "label13";
			this.label13.Text = "Post";
			// _txBBCLitter
			this._txBBCLitter.Location = new Point(8, 38);
			this._txBBCLitter.Name = "_txBBCLitter";
			this._txBBCLitter.ReadOnly = true;
			this._txBBCLitter.Size = new Size(60, 20);
			// _txAGFLitter
			this._txAGFLitter.Location = new Point(73, 38);
			this._txAGFLitter.Name = "_txAGFLitter";
			this._txAGFLitter.ReadOnly = true;
			this._txAGFLitter.Size = new Size(60, 20);
			// _txBBCDuff
			this._txBBCDuff.Location = new Point(8, 60);
			this._txBBCDuff.Name = "_txBBCDuff";
			this._txBBCDuff.ReadOnly = true;
			this._txBBCDuff.Size = new Size(60, 20);
			// _txAGFDuff
			this._txAGFDuff.Location = new Point(73, 60);
			this._txAGFDuff.Name = "_txAGFDuff";
			this._txAGFDuff.ReadOnly = true;
			this._txAGFDuff.Size = new Size(60, 20);
			// _txBBCGrass
			this._txBBCGrass.Location = new Point(8, 82);
			this._txBBCGrass.Name = "_txBBCGrass";
			this._txBBCGrass.ReadOnly = true;
			this._txBBCGrass.Size = new Size(60, 20);
			// _txAGFGrass
			this._txAGFGrass.Location = new Point(73, 82);
			this._txAGFGrass.Name = "_txAGFGrass";
			this._txAGFGrass.ReadOnly = true;
			this._txAGFGrass.Size = new Size(60, 20);
			// _txBBCShrub
			this._txBBCShrub.Location = new Point(8, 104);
			this._txBBCShrub.Name = "_txBBCShrub";
			this._txBBCShrub.ReadOnly = true;
			this._txBBCShrub.Size = new Size(60, 20);
			// _txAGFShrub
			this._txAGFShrub.Location = new Point(73, 104);
			this._txAGFShrub.Name = "_txAGFShrub";
			this._txAGFShrub.ReadOnly = true;
			this._txAGFShrub.Size = new Size(60, 20);
			// _txBBCMoss
			this._txBBCMoss.Location = new Point(8, 126);
			this._txBBCMoss.Name = "_txBBCMoss";
			this._txBBCMoss.ReadOnly = true;
			this._txBBCMoss.Size = new Size(60, 20);
			// _txAGFMoss
			this._txAGFMoss.Location = new Point(73, 126);
			this._txAGFMoss.Name = "_txAGFMoss";
			this._txAGFMoss.ReadOnly = true;
			this._txAGFMoss.Size = new Size(60, 20);
			// _txBBCLichen
			this._txBBCLichen.Location = new Point(8, 148);
			this._txBBCLichen.Name = "_txBBCLichen";
			this._txBBCLichen.ReadOnly = true;
			this._txBBCLichen.Size = new Size(60, 20);
			// _txAGFLichen
			this._txAGFLichen.Location = new Point(73, 148);
			this._txAGFLichen.Name = "_txAGFLichen";
			this._txAGFLichen.ReadOnly = true;
			this._txAGFLichen.Size = new Size(60, 20);
			// _txBBC1Hr
			this._txBBC1Hr.Location = new Point(8, 170);
			this._txBBC1Hr.Name = "_txBBC1Hr";
			this._txBBC1Hr.ReadOnly = true;
			this._txBBC1Hr.Size = new Size(60, 20);
			// _txAGF1Hr
			this._txAGF1Hr.Location = new Point(73, 170);
			this._txAGF1Hr.Name = "_txAGF1Hr";
			this._txAGF1Hr.ReadOnly = true;
			this._txAGF1Hr.Size = new Size(60, 20);
			// _txBBC10Hr
			this._txBBC10Hr.Location = new Point(8, 192);
			this._txBBC10Hr.Name = "_txBBC10Hr";
			this._txBBC10Hr.ReadOnly = true;
			this._txBBC10Hr.Size = new Size(60, 20);
			// _txAGF10Hr
			this._txAGF10Hr.Location = new Point(73, 192);
			this._txAGF10Hr.Name = "_txAGF10Hr";
			this._txAGF10Hr.ReadOnly = true;
			this._txAGF10Hr.Size = new Size(60, 20);
			// _txBBC100Hr
			this._txBBC100Hr.Location = new Point(8, 214);
			this._txBBC100Hr.Name = "_txBBC100Hr";
			this._txBBC100Hr.ReadOnly = true;
			this._txBBC100Hr.Size = new Size(60, 20);
			// _txAGF100Hr
			this._txAGF100Hr.Location = new Point(73, 214);
			this._txAGF100Hr.Name = "_txAGF100Hr";
			this._txAGF100Hr.ReadOnly = true;
			this._txAGF100Hr.Size = new Size(60, 20);
			// _txBBCSC1snd
			this._txBBCSC1snd.Location = new Point(8, 236);
			this._txBBCSC1snd.Name = "_txBBCSC1snd";
			this._txBBCSC1snd.ReadOnly = true;
			this._txBBCSC1snd.Size = new Size(60, 20);
			// _txAGFSC1snd
			this._txAGFSC1snd.Location = new Point(73, 236);
			this._txAGFSC1snd.Name = "_txAGFSC1snd";
			this._txAGFSC1snd.ReadOnly = true;
			this._txAGFSC1snd.Size = new Size(60, 20);
			// _txBBCSC2snd
			this._txBBCSC2snd.Location = new Point(8, 258);
			this._txBBCSC2snd.Name = "_txBBCSC2snd";
			this._txBBCSC2snd.ReadOnly = true;
			this._txBBCSC2snd.Size = new Size(60, 20);
			// _txAGFSC2snd
			this._txAGFSC2snd.Location = new Point(73, 258);
			this._txAGFSC2snd.Name = "_txAGFSC2snd";
			this._txAGFSC2snd.ReadOnly = true;
			this._txAGFSC2snd.Size = new Size(60, 20);
			// _txBBCSC3snd
			this._txBBCSC3snd.Location = new Point(8, 280);
			this._txBBCSC3snd.Name = "_txBBCSC3snd";
			this._txBBCSC3snd.ReadOnly = true;
			this._txBBCSC3snd.Size = new Size(60, 20);
			// _txAGFSC3snd
			this._txAGFSC3snd.Location = new Point(73, 280);
			this._txAGFSC3snd.Name = "_txAGFSC3snd";
			this._txAGFSC3snd.ReadOnly = true;
			this._txAGFSC3snd.Size = new Size(60, 20);
			this._txAGFSC3snd.TextChanged += new EventHandler(this._txAGFSC3snd_TextChanged);
			// _txBBCSC4snd
			this._txBBCSC4snd.Location = new Point(8, 302);
			this._txBBCSC4snd.Name = "_txBBCSC4snd";
			this._txBBCSC4snd.ReadOnly = true;
			this._txBBCSC4snd.Size = new Size(60, 20);
			// _txAGFSC4snd
			this._txAGFSC4snd.Location = new Point(73, 302);
			this._txAGFSC4snd.Name = "_txAGFSC4snd";
			this._txAGFSC4snd.ReadOnly = true;
			this._txAGFSC4snd.Size = new Size(60, 20);
			// _txBBCSC5snd
			this._txBBCSC5snd.Location = new Point(8, 324);
			this._txBBCSC5snd.Name = "_txBBCSC5snd";
			this._txBBCSC5snd.ReadOnly = true;
			this._txBBCSC5snd.Size = new Size(60, 20);
			// _txAGFSC5snd
			this._txAGFSC5snd.Location = new Point(73, 324);
			this._txAGFSC5snd.Name = "_txAGFSC5snd";
			this._txAGFSC5snd.ReadOnly = true;
			this._txAGFSC5snd.Size = new Size(60, 20);
			// _txBBCSC1rot
			this._txBBCSC1rot.Location = new Point(8, 346);
			this._txBBCSC1rot.Name = "_txBBCSC1rot";
			this._txBBCSC1rot.ReadOnly = true;
			this._txBBCSC1rot.Size = new Size(60, 20);
			// _txAGFSC1rot
			this._txAGFSC1rot.Location = new Point(73, 346);
			this._txAGFSC1rot.Name = "_txAGFSC1rot";
			this._txAGFSC1rot.ReadOnly = true;
			this._txAGFSC1rot.Size = new Size(60, 20);
			// _txBBCSC2rot
			this._txBBCSC2rot.Location = new Point(8, 368);
			this._txBBCSC2rot.Name = "_txBBCSC2rot";
			this._txBBCSC2rot.ReadOnly = true;
			this._txBBCSC2rot.Size = new Size(60, 20);
			// _txAGFSC2rot
			this._txAGFSC2rot.Location = new Point(73, 368);
			this._txAGFSC2rot.Name = "_txAGFSC2rot";
			this._txAGFSC2rot.ReadOnly = true;
			this._txAGFSC2rot.Size = new Size(60, 20);
			// _txBBCSC3rot
			this._txBBCSC3rot.Location = new Point(8, 390);
			this._txBBCSC3rot.Name = "_txBBCSC3rot";
			this._txBBCSC3rot.ReadOnly = true;
			this._txBBCSC3rot.Size = new Size(60, 20);
			// _txAGFSC3rot
			this._txAGFSC3rot.Location = new Point(73, 390);
			this._txAGFSC3rot.Name = "_txAGFSC3rot";
			this._txAGFSC3rot.ReadOnly = true;
			this._txAGFSC3rot.Size = new Size(60, 20);
			// _txBBCSC4rot
			this._txBBCSC4rot.Location = new Point(8, 412);
			this._txBBCSC4rot.Name = "_txBBCSC4rot";
			this._txBBCSC4rot.ReadOnly = true;
			this._txBBCSC4rot.Size = new Size(60, 20);
			// _txAGFSC4rot
			this._txAGFSC4rot.Location = new Point(73, 412);
			this._txAGFSC4rot.Name = "_txAGFSC4rot";
			this._txAGFSC4rot.ReadOnly = true;
			this._txAGFSC4rot.Size = new Size(60, 20);
			// _txBBCSC5rot
			this._txBBCSC5rot.Location = new Point(8, 434);
			this._txBBCSC5rot.Name = "_txBBCSC5rot";
			this._txBBCSC5rot.ReadOnly = true;
			this._txBBCSC5rot.Size = new Size(60, 20);
			// _txAGFSC5rot
			this._txAGFSC5rot.Location = new Point(73, 434);
			this._txAGFSC5rot.Name = "_txAGFSC5rot";
			this._txAGFSC5rot.ReadOnly = true;
			this._txAGFSC5rot.Size = new Size(60, 20);
			// _tx_ConTotal
			this._tx_ConTotal.Location = new Point(8, 478);
			this._tx_ConTotal.Name = "_tx_ConTotal";
			this._tx_ConTotal.ReadOnly = true;
			this._tx_ConTotal.Size = new Size(60, 20);
			// _tx_PostLoadTotal
			this._tx_PostLoadTotal.Location = new Point(73, 478);
			this._tx_PostLoadTotal.Name = "_tx_PostLoadTotal";
			this._tx_PostLoadTotal.ReadOnly = true;
			this._tx_PostLoadTotal.Size = new Size(60, 20);
			// _ckBroadBurn
			this._ckBroadBurn.Location = new Point(145, 14);
			this._ckBroadBurn.Name = "_ckBroadBurn";
			this._ckBroadBurn.Text = "Broadcast burn";
			this._ckBroadBurn.AutoSize = true;
			this._ckBroadBurn.UseVisualStyleBackColor = true;
			// _lbMoist
			this._lbMoist.AutoSize = true;
			this._lbMoist.Location = new Point(145, 41);
			this._lbMoist.Name = "_lbMoist";
			this._lbMoist.Text = "Moisture";
			// _cmBroadBurnMoisture
			this._cmBroadBurnMoisture.Location = new Point(250, 38);
			this._cmBroadBurnMoisture.Name = "_cmBroadBurnMoisture";
			this._cmBroadBurnMoisture.Size = new Size(100, 21);
			this._cmBroadBurnMoisture.DropDownStyle = ComboBoxStyle.DropDownList;
			this._cmBroadBurnMoisture.FormattingEnabled = true;
			this._cmBroadBurnMoisture.Items.AddRange(new object[] { "VeryDry", "Dry", "Moderate", "Wet" });
			this._cmBroadBurnMoisture.SelectedIndex = 1;
			this._cmBroadBurnMoisture.SelectedIndexChanged += new EventHandler(this._cmBroadBurnMoisture_SelectedIndexChanged);
			// _cbRegion
			this._cbRegion.Location = new Point(145, 64);
			this._cbRegion.Name = "_cbRegion";
			this._cbRegion.Size = new Size(100, 21);
			this._cbRegion.DropDownStyle = ComboBoxStyle.DropDownList;
			this._cbRegion.FormattingEnabled = true;
			this._cbRegion.Items.AddRange(new object[] { "InteriorWest", "PacificWest", "NorthEast", "SouthEast" });
			this._cbRegion.SelectedIndex = 0;
			this.toolTip1.SetToolTip(this._cbRegion, "Region");
			// _cbSeason
			this._cbSeason.Location = new Point(250, 64);
			this._cbSeason.Name = "_cbSeason";
			this._cbSeason.Size = new Size(100, 21);
			this._cbSeason.DropDownStyle = ComboBoxStyle.DropDownList;
			this._cbSeason.FormattingEnabled = true;
			this._cbSeason.Items.AddRange(new object[] { "Spring", "Summer", "Fall", "Winter" });
			this._cbSeason.SelectedIndex = 1;
			this.toolTip1.SetToolTip(this._cbSeason, "Season");
			// _lbBroBurMoist10hr
			this._lbBroBurMoist10hr.AutoSize = true;
			this._lbBroBurMoist10hr.Location = new Point(145, 93);
			this._lbBroBurMoist10hr.Name = "_lbBroBurMoist10hr";
			this._lbBroBurMoist10hr.Text = "10 Hr moisture (%)";
			// _txBroBurMoi10hr
			this._txBroBurMoi10hr.Location = new Point(295, 90);
			this._txBroBurMoi10hr.Name = "_txBroBurMoi10hr";
			this._txBroBurMoi10hr.Size = new Size(55, 20);
			this._txBroBurMoi10hr.Text = "10";
			// _lbBroBurMoi1k
			this._lbBroBurMoi1k.AutoSize = true;
			this._lbBroBurMoi1k.Location = new Point(145, 117);
			this._lbBroBurMoi1k.Name = "_lbBroBurMoi1k";
			this._lbBroBurMoi1k.Text = "1000 Hr moisture (%)";
			// _txBroBurMoi1kHr
			this._txBroBurMoi1kHr.Location = new Point(295, 114);
			this._txBroBurMoi1kHr.Name = "_txBroBurMoi1kHr";
			this._txBroBurMoi1kHr.Size = new Size(55, 20);
			this._txBroBurMoi1kHr.Text = "15";
			// _lbBroBurDuffMoist
			this._lbBroBurDuffMoist.AutoSize = true;
			this._lbBroBurDuffMoist.Location = new Point(145, 141);
			this._lbBroBurDuffMoist.Name = "_lbBroBurDuffMoist";
			this._lbBroBurDuffMoist.Text = "Duff moisture (%)";
			// _txBroBurDufMoi
			this._txBroBurDufMoi.Location = new Point(295, 138);
			this._txBroBurDufMoi.Name = "_txBroBurDufMoi";
			this._txBroBurDufMoi.Size = new Size(55, 20);
			this._txBroBurDufMoi.Text = "40";
			// _lbBroBurDufDep
			this._lbBroBurDufDep.AutoSize = true;
			this._lbBroBurDufDep.Location = new Point(145, 165);
			this._lbBroBurDufDep.Name = "_lbBroBurDufDep";
			this._lbBroBurDufDep.Text = "Duff depth (in)";
			// _txBroBurDufDep
			this._txBroBurDufDep.Location = new Point(295, 162);
			this._txBroBurDufDep.Name = "_txBroBurDufDep";
			this._txBroBurDufDep.Size = new Size(55, 20);
			this._txBroBurDufDep.Text = "1";
			// _lbBroBurScoHgt
			this._lbBroBurScoHgt.AutoSize = true;
			this._lbBroBurScoHgt.Location = new Point(145, 189);
			this._lbBroBurScoHgt.Name = "_lbBroBurScoHgt";
			this._lbBroBurScoHgt.Text = "Scorch height (ft)";
			// _txBroBurScoHgt
			this._txBroBurScoHgt.Location = new Point(295, 186);
			this._txBroBurScoHgt.Name = "_txBroBurScoHgt";
			this._txBroBurScoHgt.Size = new Size(55, 20);
			this._txBroBurScoHgt.Text = "20";
			// _lbBroBurMosLicPer
			this._lbBroBurMosLicPer.AutoSize = true;
			this._lbBroBurMosLicPer.Location = new Point(145, 213);
			this._lbBroBurMosLicPer.Name = "_lbBroBurMosLicPer";
			this._lbBroBurMosLicPer.Text = "Moss/lichen (%)";
			// _txBroBurMosLicPer
			this._txBroBurMosLicPer.Location = new Point(295, 210);
			this._txBroBurMosLicPer.Name = "_txBroBurMosLicPer";
			this._txBroBurMosLicPer.Size = new Size(55, 20);
			this._txBroBurMosLicPer.Text = "0";
			// _gbBurn
			this._gbBurn.Controls.Add(this.label12);
			this._gbBurn.Controls.Add(this.label13);
			this._gbBurn.Controls.Add(this._txBBCLitter);
			this._gbBurn.Controls.Add(this._txAGFLitter);
			this._gbBurn.Controls.Add(this._txBBCDuff);
			this._gbBurn.Controls.Add(this._txAGFDuff);
			this._gbBurn.Controls.Add(this._txBBCGrass);
			this._gbBurn.Controls.Add(this._txAGFGrass);
			this._gbBurn.Controls.Add(this._txBBCShrub);
			this._gbBurn.Controls.Add(this._txAGFShrub);
			this._gbBurn.Controls.Add(this._txBBCMoss);
			this._gbBurn.Controls.Add(this._txAGFMoss);
			this._gbBurn.Controls.Add(this._txBBCLichen);
			this._gbBurn.Controls.Add(this._txAGFLichen);
			this._gbBurn.Controls.Add(this._txBBC1Hr);
			this._gbBurn.Controls.Add(this._txAGF1Hr);
			this._gbBurn.Controls.Add(this._txBBC10Hr);
			this._gbBurn.Controls.Add(this._txAGF10Hr);
			this._gbBurn.Controls.Add(this._txBBC100Hr);
			this._gbBurn.Controls.Add(this._txAGF100Hr);
			this._gbBurn.Controls.Add(this._txBBCSC1snd);
			this._gbBurn.Controls.Add(this._txAGFSC1snd);
			this._gbBurn.Controls.Add(this._txBBCSC2snd);
			this._gbBurn.Controls.Add(this._txAGFSC2snd);
			this._gbBurn.Controls.Add(this._txBBCSC3snd);
			this._gbBurn.Controls.Add(this._txAGFSC3snd);
			this._gbBurn.Controls.Add(this._txBBCSC4snd);
			this._gbBurn.Controls.Add(this._txAGFSC4snd);
			this._gbBurn.Controls.Add(this._txBBCSC5snd);
			this._gbBurn.Controls.Add(this._txAGFSC5snd);
			this._gbBurn.Controls.Add(this._txBBCSC1rot);
			this._gbBurn.Controls.Add(this._txAGFSC1rot);
			this._gbBurn.Controls.Add(this._txBBCSC2rot);
			this._gbBurn.Controls.Add(this._txAGFSC2rot);
			this._gbBurn.Controls.Add(this._txBBCSC3rot);
			this._gbBurn.Controls.Add(this._txAGFSC3rot);
			this._gbBurn.Controls.Add(this._txBBCSC4rot);
			this._gbBurn.Controls.Add(this._txAGFSC4rot);
			this._gbBurn.Controls.Add(this._txBBCSC5rot);
			this._gbBurn.Controls.Add(this._txAGFSC5rot);
			this._gbBurn.Controls.Add(this._tx_ConTotal);
			this._gbBurn.Controls.Add(this._tx_PostLoadTotal);
			this._gbBurn.Controls.Add(this._ckBroadBurn);
			this._gbBurn.Controls.Add(this._lbMoist);
			this._gbBurn.Controls.Add(this._cmBroadBurnMoisture);
			this._gbBurn.Controls.Add(this._cbRegion);
			this._gbBurn.Controls.Add(this._cbSeason);
			this._gbBurn.Controls.Add(this._lbBroBurMoist10hr);
			this._gbBurn.Controls.Add(this._txBroBurMoi10hr);
			this._gbBurn.Controls.Add(this._lbBroBurMoi1k);
			this._gbBurn.Controls.Add(this._txBroBurMoi1kHr);
			this._gbBurn.Controls.Add(this._lbBroBurDuffMoist);
			this._gbBurn.Controls.Add(this._txBroBurDufMoi);
			this._gbBurn.Controls.Add(this._lbBroBurDufDep);
			this._gbBurn.Controls.Add(this._txBroBurDufDep);
			this._gbBurn.Controls.Add(this._lbBroBurScoHgt);
			this._gbBurn.Controls.Add(this._txBroBurScoHgt);
			this._gbBurn.Controls.Add(this._lbBroBurMosLicPer);
			this._gbBurn.Controls.Add(this._txBroBurMosLicPer);
			this._gbBurn.Location = new Point(368, 66);
			this._gbBurn.Name = "_gbBurn";
			this._gbBurn.Size = new Size(362, 504);
			this._gbBurn.Text = "Broadcast burn";
			// dataGridView1
			this.dataGridView1.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize;
			this.dataGridView1.Columns.AddRange(new DataGridViewColumn[] {
				this.TreeNum, this.Species, this.DBH, this.Height, this.CrownHeight, this.CrownClass, this.Class, this.Snag, this.TPA, this.Retention, this.NumThined, this.Killed});
			this.dataGridView1.Location = new Point(5, 576);
			this.dataGridView1.Name = "dataGridView1";
			this.dataGridView1.Size = new Size(725, 290);
			this.dataGridView1.CellContentClick += new DataGridViewCellEventHandler(this.dataGridView1_CellContentClick);
			this.dataGridView1.CellMouseEnter += new DataGridViewCellEventHandler(this.dataGridView1_CellMouseEnter);
			this.dataGridView1.CellMouseLeave += new DataGridViewCellEventHandler(this.dataGridView1_CellMouseLeave);
			this.dataGridView1.MouseHover += new EventHandler(this.dataGridView1_MouseHover);
			this.dataGridView1.MouseLeave += new EventHandler(this.dataGridView1_MouseLeave);
			// label2
			this.label2.AutoSize = true;
			this.label2.Location = new Point(5, 871);
			this.label2.Name = "label2";
			this.label2.Text = "Help";
			this.label2.Click += new EventHandler(this.label2_Click);
			// _txHelpWnd
			this._txHelpWnd.Location = new Point(5, 887);
			this._txHelpWnd.Name = "_txHelpWnd";
			this._txHelpWnd.ReadOnly = true;
			this._txHelpWnd.Size = new Size(725, 48);
			this._txHelpWnd.Multiline = true;
			// _ckThin
			this._ckThin.Location = new Point(8, 19);
			this._ckThin.Name = "_ckThin";
			this._ckThin.Text = "Thin";
			this._ckThin.AutoSize = true;
			this._ckThin.Checked = true;
			this._ckThin.UseVisualStyleBackColor = true;
			// _cbThinning
			this._cbThinning.Location = new Point(120, 16);
			this._cbThinning.Name = "_cbThinning";
			this._cbThinning.Size = new Size(210, 21);
			this._cbThinning.DropDownStyle = ComboBoxStyle.DropDownList;
			this._cbThinning.FormattingEnabled = true;
			this._cbThinning.Items.AddRange(new object[] { "CanopyBulkDensity", "Density", "BasalArea", "Cover" });
			this._cbThinning.SelectedIndex = 0;
			this._cbThinning.SelectedIndexChanged += new EventHandler(this._cbThinning_SelectedIndexChanged);
			// _lbThiCriVal
			this._lbThiCriVal.AutoSize = true;
			this._lbThiCriVal.Location = new Point(8, 47);
			this._lbThiCriVal.Name = "_lbThiCriVal";
			this._lbThiCriVal.Text = "Thin to value";
			// _txThinCriVal
			this._txThinCriVal.Location = new Point(120, 44);
			this._txThinCriVal.Name = "_txThinCriVal";
			this._txThinCriVal.Size = new Size(45, 20);
			this._txThinCriVal.Text = "0.012";
			// no exceeding-stem-density input is declared: its help goes to the thinning criterion box
			this._txThinCriVal.MouseHover += new EventHandler(this._txExcSteDenInput_MouseHover);
			this._txThinCriVal.MouseLeave += new EventHandler(this._txExcSteDenInput_MouseLeave);
			// _lbThinCutEff
			this._lbThinCutEff.AutoSize = true;
			this._lbThinCutEff.Location = new Point(175, 47);
			this._lbThinCutEff.Name = "_lbThinCutEff";
			this._lbThinCutEff.Text = "Cut efficiency (%)";
			// _txThinCutEff
			this._txThinCutEff.Location = new Point(285, 44);
			this._txThinCutEff.Name = "_txThinCutEff";
			this._txThinCutEff.Size = new Size(45, 20);
			this._txThinCutEff.Text = "80";
			this._txThinCutEff.MouseHover += new EventHandler(this._txThinCutEff_MouseHover);
			this._txThinCutEff.MouseLeave += new EventHandler(this._txThinCutEff_MouseLeave);
			// _lbThinCutMinMax
			this._lbThinCutMinMax.AutoSize = true;
			this._lbThinCutMinMax.Location = new Point(8, 73);
			this._lbThinCutMinMax.Name = "_lbThinCutMinMax";
			this._lbThinCutMinMax.Text = "Cut DBH min, max (in)";
			// _txThinMinCutDia
			this._txThinMinCutDia.Location = new Point(120, 70);
			this._txThinMinCutDia.Name = "_txThinMinCutDia";
			this._txThinMinCutDia.Size = new Size(45, 20);
			this._txThinMinCutDia.Text = "9";
			// _txThinMaxCutDia
			this._txThinMaxCutDia.Location = new Point(285, 70);
			this._txThinMaxCutDia.Name = "_txThinMaxCutDia";
			this._txThinMaxCutDia.Size = new Size(45, 20);
			this._txThinMaxCutDia.Text = "21";
			// _lbSubMerch
			this._lbSubMerch.AutoSize = true;
			this._lbSubMerch.Location = new Point(8, 99);
			this._lbSubMerch.Name = "_lbSubMerch";
			this._lbSubMerch.Text = "Sub-merch DBH (in)";
			// _txThinSubMerch
			this._txThinSubMerch.Location = new Point(120, 96);
			this._txThinSubMerch.Name = "_txThinSubMerch";
			this._txThinSubMerch.Size = new Size(45, 20);
			this._txThinSubMerch.Text = "5";
			// _lbThinLogTop
			this._lbThinLogTop.AutoSize = true;
			this._lbThinLogTop.Location = new Point(175, 99);
			this._lbThinLogTop.Name = "_lbThinLogTop";
			this._lbThinLogTop.Text = "Log top diam. (in)";
			// _txThinLogTopDiam
			this._txThinLogTopDiam.Location = new Point(285, 96);
			this._txThinLogTopDiam.Name = "_txThinLogTopDiam";
			this._txThinLogTopDiam.Size = new Size(45, 20);
			this._txThinLogTopDiam.Text = "4";
			// _lbThinYarsLoss
			this._lbThinYarsLoss.AutoSize = true;
			this._lbThinYarsLoss.Location = new Point(8, 125);
			this._lbThinYarsLoss.Name = "_lbThinYarsLoss";
			this._lbThinYarsLoss.Text = "Yard loss (%)";
			// _txThinYardLoss
			this._txThinYardLoss.Location = new Point(120, 122);
			this._txThinYardLoss.Name = "_txThinYardLoss";
			this._txThinYardLoss.Size = new Size(45, 20);
			this._txThinYardLoss.Text = "10";
			this._txThinYardLoss.MouseHover += new EventHandler(this._txThinYardLoss_MouseHover);
			this._txThinYardLoss.MouseLeave += new EventHandler(this._txThinYardLoss_MouseLeave);
			// _gbThinning
			this._gbThinning.Controls.Add(this._ckThin);
			this._gbThinning.Controls.Add(this._cbThinning);
			this._gbThinning.Controls.Add(this._lbThiCriVal);
			this._gbThinning.Controls.Add(this._txThinCriVal);
			this._gbThinning.Controls.Add(this._lbThinCutEff);
			this._gbThinning.Controls.Add(this._txThinCutEff);
			this._gbThinning.Controls.Add(this._lbThinCutMinMax);
			this._gbThinning.Controls.Add(this._txThinMinCutDia);
			this._gbThinning.Controls.Add(this._txThinMaxCutDia);
			this._gbThinning.Controls.Add(this._lbSubMerch);
			this._gbThinning.Controls.Add(this._txThinSubMerch);
			this._gbThinning.Controls.Add(this._lbThinLogTop);
			this._gbThinning.Controls.Add(this._txThinLogTopDiam);
			this._gbThinning.Controls.Add(this._lbThinYarsLoss);
			this._gbThinning.Controls.Add(this._txThinYardLoss);
			this._gbThinning.Location = new Point(738, 28);
			this._gbThinning.Name = "_gbThinning";
			this._gbThinning.Size = new Size(338, 150);
			this._gbThinning.Text = "Thinning";
			// _ckPrune
			this._ckPrune.Location = new Point(8, 19);
			this._ckPrune.Name = "_ckPrune";
			this._ckPrune.Text = "Prune";
			this._ckPrune.AutoSize = true;
			this._ckPrune.UseVisualStyleBackColor = true;
			this._ckPrune.CheckedChanged += new EventHandler(this._ckPrune_CheckedChanged);
			// _lbPruneHeight
			this._lbPruneHeight.AutoSize = true;
			this._lbPruneHeight.Location = new Point(8, 45);
			this._lbPruneHeight.Name = "_lbPruneHeight";
			this._lbPruneHeight.Text = "Prune to height (ft)";
			// _txPruneHgt
			this._txPruneHgt.Location = new Point(120, 42);
			this._txPruneHgt.Name = "_txPruneHgt";
			this._txPruneHgt.Size = new Size(45, 20);
			this._txPruneHgt.Text = "15";
			// _lbPruneMRCR
			this._lbPruneMRCR.AutoSize = true;
			this._lbPruneMRCR.Location = new Point(175, 45);
			this._lbPruneMRCR.Name = "_lbPruneMRCR";
			this._lbPruneMRCR.Text = "Min. crown ratio (%)";
			// _txPruneMRCR
			this._txPruneMRCR.Location = new Point(285, 42);
			this._txPruneMRCR.Name = "_txPruneMRCR";
			this._txPruneMRCR.Size = new Size(45, 20);
			this._txPruneMRCR.Text = "40";
			this._txPruneMRCR.MouseHover += new EventHandler(this._txPruneMRCR_MouseHover);
			this._txPruneMRCR.MouseLeave += new EventHandler(this._txPruneMRCR_MouseLeave);
			// _gbPrune
			this._gbPrune.Controls.Add(this._ckPrune);
			this._gbPrune.Controls.Add(this._lbPruneHeight);
			this._gbPrune.Controls.Add(this._txPruneHgt);
			this._gbPrune.Controls.Add(this._lbPruneMRCR);
			this._gbPrune.Controls.Add(this._txPruneMRCR);
			this._gbPrune.Location = new Point(738, 182);
			this._gbPrune.Name = "_gbPrune";
			this._gbPrune.Size = new Size(338, 72);
			this._gbPrune.Text = "Pruning";
			// _ckPile
			this._ckPile.Location = new Point(8, 19);
			this._ckPile.Name = "_ckPile";
			this._ckPile.Text = "Pile";
			this._ckPile.AutoSize = true;
			this._ckPile.UseVisualStyleBackColor = true;
			// label19
			this.label19.AutoSize = true;
			this.label19.Location = new Point(8, 45);
			this.label19.Name = "label19";
			this.label19.Text = "Ground fuels piled (%)";
			// _txPileGround
			this._txPileGround.Location = new Point(120, 42);
			this._txPileGround.Name = "_txPileGround";
			this._txPileGround.Size = new Size(45, 20);
			this._txPileGround.Text = "0";
			this._txPileGround.MouseHover += new EventHandler(this._txPileGround_MouseHover);
			this._txPileGround.MouseLeave += new EventHandler(this._txPileGround_MouseLeave);
			// _lbPileSlash
			this._lbPileSlash.AutoSize = true;
			this._lbPileSlash.Location = new Point(175, 45);
			this._lbPileSlash.Name = "_lbPileSlash";
			this._lbPileSlash.Text = "Slash piled (%)";
			// _txPileSlash
			this._txPileSlash.Location = new Point(285, 42);
			this._txPileSlash.Name = "_txPileSlash";
			this._txPileSlash.Size = new Size(45, 20);
			this._txPileSlash.Text = "80";
			this._txPileSlash.MouseHover += new EventHandler(this._txPileSlash_MouseHover);
			this._txPileSlash.MouseLeave += new EventHandler(this._txPileSlash_MouseLeave);
			// _lbPileBurn
			this._lbPileBurn.AutoSize = true;
			this._lbPileBurn.Location = new Point(8, 71);
			this._lbPileBurn.Name = "_lbPileBurn";
			this._lbPileBurn.Text = "Pile burned (%)";
			// _txPileBurn
			this._txPileBurn.Location = new Point(120, 68);
			this._txPileBurn.Name = "_txPileBurn";
			this._txPileBurn.Size = new Size(45, 20);
			this._txPileBurn.Text = "90";
			this._txPileBurn.MouseHover += new EventHandler(this._txPileBurn_MouseHover);
			this._txPileBurn.MouseLeave += new EventHandler(this._txPileBurn_MouseLeave);
			// label20
			this.label20.AutoSize = true;
			this.label20.Location = new Point(8, 97);
			this.label20.Name = "label20";
			this.label20.Text = "Ground fuels piled (tons/acre)";
			// _txPile_Slash
			this._txPile_Slash.Location = new Point(285, 94);
			this._txPile_Slash.Name = "_txPile_Slash";
			this._txPile_Slash.ReadOnly = true;
			this._txPile_Slash.Size = new Size(45, 20);
			// no _txPiledSlash is declared: the piled ground fuels box takes its handlers
			this._txPile_Slash.TextChanged += new EventHandler(this._txPiledSlash_TextChanged);
			this._txPile_Slash.MouseHover += new EventHandler(this._txPiledSlash_MouseHover);
			this._txPile_Slash.MouseLeave += new EventHandler(this._txPiledSlash_MouseLeave);
			// label21
			this.label21.AutoSize = true;
			this.label21.Location = new Point(8, 121);
			this.label21.Name = "label21";
			this.label21.Text = "Pile consumed (tons/acre)";
			// _txPileBurned
			this._txPileBurned.Location = new Point(285, 118);
			this._txPileBurned.Name = "_txPileBurned";
			this._txPileBurned.ReadOnly = true;
			this._txPileBurned.Size = new Size(45, 20);
			// label22
			this.label22.AutoSize = true;
			this.label22.Location = new Point(8, 145);
			this.label22.Name = "label22";
			this.label22.Text = "Pile after burn (tons/acre)";
			// _txPilePostTotal
			this._txPilePostTotal.Location = new Point(285, 142);
			this._txPilePostTotal.Name = "_txPilePostTotal";
			this._txPilePostTotal.ReadOnly = true;
			this._txPilePostTotal.Size = new Size(45, 20);
			this._txPilePostTotal.TextChanged += new EventHandler(this._txPilePostTotal_TextChanged);
			// _gbPile
			this._gbPile.Controls.Add(this._ckPile);
			this._gbPile.Controls.Add(this.label19);
			this._gbPile.Controls.Add(this._txPileGround);
			this._gbPile.Controls.Add(this._lbPileSlash);
			this._gbPile.Controls.Add(this._txPileSlash);
			this._gbPile.Controls.Add(this._lbPileBurn);
			this._gbPile.Controls.Add(this._txPileBurn);
			this._gbPile.Controls.Add(this.label20);
			this._gbPile.Controls.Add(this._txPile_Slash);
			this._gbPile.Controls.Add(this.label21);
			this._gbPile.Controls.Add(this._txPileBurned);
			this._gbPile.Controls.Add(this.label22);
			this._gbPile.Controls.Add(this._txPilePostTotal);
			this._gbPile.Location = new Point(738, 258);
			this._gbPile.Name = "_gbPile";
			this._gbPile.Size = new Size(338, 170);
			this._gbPile.Text = "Piling";
			// label9
			this.label9.AutoSize = true;
			this.label9.Location = new Point(8, 20);
			this.label9.Name = "label9";
			this.label9.Text = "Treatment";
			// _cbTreatment
			this._cbTreatment.Location = new Point(120, 17);
			this._cbTreatment.Name = "_cbTreatment";
			this._cbTreatment.Size = new Size(120, 21);
			this._cbTreatment.FormattingEnabled = true;
			this._cbTreatment.SelectedIndexChanged += new EventHandler(this._cbTreatment_SelectedIndexChanged);
			// _btSaveTreatment
			this._btSaveTreatment.Location = new Point(248, 15);
			this._btSaveTreatment.Name = "_btSaveTreatment";
			this._btSaveTreatment.Size = new Size(82, 23);
			this._btSaveTreatment.Text = "Save";
			this._btSaveTreatment.UseVisualStyleBackColor = true;
			this._btSaveTreatment.Click += new EventHandler(this._btSaveTreatment_Click);
			// label10
			this.label10.AutoSize = true;
			this.label10.Location = new Point(8, 47);
			this.label10.Name = "label10";
			this.label10.Text = "Retention priority";
			// _cbRetPri
			this._cbRetPri.Location = new Point(120, 44);
			this._cbRetPri.Name = "_cbRetPri";
			this._cbRetPri.Size = new Size(120, 21);
			this._cbRetPri.FormattingEnabled = true;
			this._cbRetPri.SelectedIndexChanged += new EventHandler(this._cbRetPri_SelectedIndexChanged);
			// _btRetPriRefresh
			this._btRetPriRefresh.Location = new Point(248, 42);
			this._btRetPriRefresh.Name = "_btRetPriRefresh";
			this._btRetPriRefresh.Size = new Size(82, 23);
			this._btRetPriRefresh.Text = "Refresh";
			this._btRetPriRefresh.UseVisualStyleBackColor = true;
			this._btRetPriRefresh.Click += new EventHandler(this._btRetPriRefresh_Click);
			this._btRetPriRefresh.MouseHover += new EventHandler(this._btRetPriRefresh_MouseHover);
			this._btRetPriRefresh.MouseLeave += new EventHandler(this._btRetPriRefresh_MouseLeave);
			// _btRetPriShow
			this._btRetPriShow.Location = new Point(120, 70);
			this._btRetPriShow.Name = "_btRetPriShow";
			this._btRetPriShow.Size = new Size(120, 23);
			this._btRetPriShow.Text = "Show priorities";
			this._btRetPriShow.UseVisualStyleBackColor = true;
			this._btRetPriShow.Click += new EventHandler(this._btRetPriShow_Click);
			// button1
			this.button1.Location = new Point(248, 70);
			this.button1.Name = "button1";
			this.button1.Size = new Size(82, 23);
			this.button1.Text = "Options...";
			this.button1.UseVisualStyleBackColor = true;
			// no _btGetPlots is declared: button1 opens the options window
			this.button1.Click += new EventHandler(this._btGetPlots_Click);
			// groupBox2
			this.groupBox2.Controls.Add(this.label9);
			this.groupBox2.Controls.Add(this._cbTreatment);
			this.groupBox2.Controls.Add(this._btSaveTreatment);
			this.groupBox2.Controls.Add(this.label10);
			this.groupBox2.Controls.Add(this._cbRetPri);
			this.groupBox2.Controls.Add(this._btRetPriRefresh);
			this.groupBox2.Controls.Add(this._btRetPriShow);
			this.groupBox2.Controls.Add(this.button1);
			this.groupBox2.Location = new Point(738, 432);
			this.groupBox2.Name = "groupBox2";
			this.groupBox2.Size = new Size(338, 100);
			this.groupBox2.Text = "Treatment and retention";
			// label35
			this.label35.AutoSize = true;
			this.label35.Location = new Point(740, 541);
			this.label35.Name = "label35";
			this.label35.Text = "Emissions:";
			// _rbEmisDef
			this._rbEmisDef.Location = new Point(808, 539);
			this._rbEmisDef.Name = "_rbEmisDef";
			this._rbEmisDef.Text = "Default factors";
			this._rbEmisDef.AutoSize = true;
			this._rbEmisDef.Checked = true;
			this._rbEmisDef.TabStop = true;
			this._rbEmisDef.UseVisualStyleBackColor = true;
			this._rbEmisDef.CheckedChanged += new EventHandler(this._rbEmisDef_CheckedChanged);
			// _rbEmisExp
			this._rbEmisExp.Location = new Point(938, 539);
			this._rbEmisExp.Name = "_rbEmisExp";
			this._rbEmisExp.Text = "Expanded factors";
			this._rbEmisExp.AutoSize = true;
			this._rbEmisExp.UseVisualStyleBackColor = true;
			// label32
			this.label32.AutoSize = true;
			this.label32.Location = new Point(8, 23);
			this.label32.Name = "label32";
			this.label32.Text = "Flaming/smoldering";
			// _cbEmFlSm
			this._cbEmFlSm.Location = new Point(120, 20);
			this._cbEmFlSm.Name = "_cbEmFlSm";
			this._cbEmFlSm.Size = new Size(210, 21);
			this._cbEmFlSm.DropDownStyle = ComboBoxStyle.DropDownList;
			this._cbEmFlSm.FormattingEnabled = true;
			// label33
			this.label33.AutoSize = true;
			this.label33.Location = new Point(8, 49);
			this.label33.Name = "label33";
			this.label33.Text = "Duff";
			// _cbEmDuff
			this._cbEmDuff.Location = new Point(120, 46);
			this._cbEmDuff.Name = "_cbEmDuff";
			this._cbEmDuff.Size = new Size(210, 21);
			this._cbEmDuff.DropDownStyle = ComboBoxStyle.DropDownList;
			this._cbEmDuff.FormattingEnabled = true;
			// label34
			this.label34.AutoSize = true;
			this.label34.Location = new Point(8, 75);
			this.label34.Name = "label34";
			this.label34.Text = "Coarse woody";
			// _cbEmCoWo
			this._cbEmCoWo.Location = new Point(120, 72);
			this._cbEmCoWo.Name = "_cbEmCoWo";
			this._cbEmCoWo.Size = new Size(210, 21);
			this._cbEmCoWo.DropDownStyle = ComboBoxStyle.DropDownList;
			this._cbEmCoWo.FormattingEnabled = true;
			// _gbEmis
			this._gbEmis.Controls.Add(this.label32);
			this._gbEmis.Controls.Add(this._cbEmFlSm);
			this._gbEmis.Controls.Add(this.label33);
			this._gbEmis.Controls.Add(this._cbEmDuff);
			this._gbEmis.Controls.Add(this.label34);
			this._gbEmis.Controls.Add(this._cbEmCoWo);
			this._gbEmis.Location = new Point(738, 560);
			this._gbEmis.Name = "_gbEmis";
			this._gbEmis.Size = new Size(338, 100);
			this._gbEmis.Text = "Expanded emission factor groups";
			this._gbEmis.Visible = false;
			// _cbFMSModels
			this._cbFMSModels.Location = new Point(8, 17);
			this._cbFMSModels.Name = "_cbFMSModels";
			this._cbFMSModels.Size = new Size(150, 21);
			this._cbFMSModels.DropDownStyle = ComboBoxStyle.DropDownList;
			this._cbFMSModels.FormattingEnabled = true;
			this._cbFMSModels.Items.AddRange(new object[] { "All", "Original13", "Standard40" });
			this._cbFMSModels.SelectedIndex = 2;
			this.toolTip1.SetToolTip(this._cbFMSModels, "Fuel model set");
			// _cbFMSClimate
			this._cbFMSClimate.Location = new Point(175, 17);
			this._cbFMSClimate.Name = "_cbFMSClimate";
			this._cbFMSClimate.Size = new Size(155, 21);
			this._cbFMSClimate.DropDownStyle = ComboBoxStyle.DropDownList;
			this._cbFMSClimate.FormattingEnabled = true;
			this._cbFMSClimate.Items.AddRange(new object[] { "Arid", "SemiArid", "Humid" });
			this._cbFMSClimate.SelectedIndex = 1;
			this.toolTip1.SetToolTip(this._cbFMSClimate, "Climate");
			this._cbFMSClimate.SelectedIndexChanged += new EventHandler(this._cbFMSClimate_SelectedIndexChanged);
			// _lbFMSSAV
			this._lbFMSSAV.AutoSize = true;
			this._lbFMSSAV.Location = new Point(8, 47);
			this._lbFMSSAV.Name = "_lbFMSSAV";
			this._lbFMSSAV.Text = "SAV (1/ft)";
			// _lbFMSGrass
			this._lbFMSGrass.AutoSize = true;
			this._lbFMSGrass.Location = new Point(120, 44);
			this._lbFMSGrass.Name = "_lbFMSGrass";
			this._lbFMSGrass.Text = "Grass";
			// _txFMSsavGrass
			this._txFMSsavGrass.Location = new Point(120, 60);
			this._txFMSsavGrass.Name = "_txFMSsavGrass";
			this._txFMSsavGrass.Size = new Size(60, 20);
			this._txFMSsavGrass.Text = "1800";
			// _lbFMSShrub
			this._lbFMSShrub.AutoSize = true;
			this._lbFMSShrub.Location = new Point(190, 44);
			this._lbFMSShrub.Name = "_lbFMSShrub";
			this._lbFMSShrub.Text = "Shrub";
			// _txFMSsavShrub
			this._txFMSsavShrub.Location = new Point(190, 60);
			this._txFMSsavShrub.Name = "_txFMSsavShrub";
			this._txFMSsavShrub.Size = new Size(60, 20);
			this._txFMSsavShrub.Text = "1500";
			// _lbFMS1Hr
			this._lbFMS1Hr.AutoSize = true;
			this._lbFMS1Hr.Location = new Point(260, 44);
			this._lbFMS1Hr.Name = "_lbFMS1Hr";
			this._lbFMS1Hr.Text = "1 Hr";
			// _txFMSsav1Hr
			this._txFMSsav1Hr.Location = new Point(260, 60);
			this._txFMSsav1Hr.Name = "_txFMSsav1Hr";
			this._txFMSsav1Hr.Size = new Size(60, 20);
			this._txFMSsav1Hr.Text = "2000";
			// _lbFMSFuelBedDep
			this._lbFMSFuelBedDep.AutoSize = true;
			this._lbFMSFuelBedDep.Location = new Point(8, 91);
			this._lbFMSFuelBedDep.Name = "_lbFMSFuelBedDep";
			this._lbFMSFuelBedDep.Text = "Fuel bed depth (ft)";
			// _txFMSFuelBedDepth
			this._txFMSFuelBedDepth.Location = new Point(120, 88);
			this._txFMSFuelBedDepth.Name = "_txFMSFuelBedDepth";
			this._txFMSFuelBedDepth.Size = new Size(45, 20);
			this._txFMSFuelBedDepth.Text = "1";
			// label16
			this.label16.AutoSize = true;
			this.label16.Location = new Point(8, 117);
			this.label16.Name = "label16";
			this.label16.Text = "Pre fuel model";
			// _txFMSPreModel
			this._txFMSPreModel.Location = new Point(120, 114);
			this._txFMSPreModel.Name = "_txFMSPreModel";
			this._txFMSPreModel.ReadOnly = true;
			this._txFMSPreModel.Size = new Size(45, 20);
			// label17
			this.label17.AutoSize = true;
			this.label17.Location = new Point(175, 117);
			this.label17.Name = "label17";
			this.label17.Text = "Post fuel model";
			// _txFMSPostFuelModel
			this._txFMSPostFuelModel.Location = new Point(285, 114);
			this._txFMSPostFuelModel.Name = "_txFMSPostFuelModel";
			this._txFMSPostFuelModel.ReadOnly = true;
			this._txFMSPostFuelModel.Size = new Size(45, 20);
			// _gbFuelModel
			this._gbFuelModel.Controls.Add(this._cbFMSModels);
			this._gbFuelModel.Controls.Add(this._cbFMSClimate);
			this._gbFuelModel.Controls.Add(this._lbFMSSAV);
			this._gbFuelModel.Controls.Add(this._lbFMSGrass);
			this._gbFuelModel.Controls.Add(this._txFMSsavGrass);
			this._gbFuelModel.Controls.Add(this._lbFMSShrub);
			this._gbFuelModel.Controls.Add(this._txFMSsavShrub);
			this._gbFuelModel.Controls.Add(this._lbFMS1Hr);
			this._gbFuelModel.Controls.Add(this._txFMSsav1Hr);
			this._gbFuelModel.Controls.Add(this._lbFMSFuelBedDep);
			this._gbFuelModel.Controls.Add(this._txFMSFuelBedDepth);
			this._gbFuelModel.Controls.Add(this.label16);
			this._gbFuelModel.Controls.Add(this._txFMSPreModel);
			this._gbFuelModel.Controls.Add(this.label17);
			this._gbFuelModel.Controls.Add(this._txFMSPostFuelModel);
			this._gbFuelModel.Location = new Point(738, 664);
			this._gbFuelModel.Name = "_gbFuelModel";
			this._gbFuelModel.Size = new Size(338, 145);
			this._gbFuelModel.Text = "Fuel models";
			this._gbFuelModel.Enter += new EventHandler(this._gbFuelModel_Enter);
			// _btRun
			this._btRun.Location = new Point(738, 816);
			this._btRun.Name = "_btRun";
			this._btRun.Size = new Size(110, 34);
			this._btRun.Text = "Run";
			this._btRun.UseVisualStyleBackColor = true;
			this._btRun.Click += new EventHandler(this._btRun_Click);
			// _lbSlaPercison
			this._lbSlaPercison.AutoSize = true;
			this._lbSlaPercison.Location = new Point(858, 826);
			this._lbSlaPercison.Name = "_lbSlaPercison";
			this._lbSlaPercison.Text = "Slash decimals";
			// _nupSlashPercision
			this._nupSlashPercision.Location = new Point(953, 823);
			this._nupSlashPercision.Name = "_nupSlashPercision";
			this._nupSlashPercision.Size = new Size(45, 20);
			this._nupSlashPercision.Maximum = new decimal(new int[] { 4, 0, 0, 0 });
			this._nupSlashPercision.Value = new decimal(new int[] { 2, 0, 0, 0 });
			this._nupSlashPercision.Click += new EventHandler(this._nupSlashPercision_Click);
			// Mono raises no Click on the up-down for its arrows, only on the arrows' own control.
			if (Type.GetType("Mono.Runtime") != null)
				foreach (Control c in this._nupSlashPercision.Controls)
					if (!(c is TextBox)) c.Click += new EventHandler(this._nupSlashPercision_Click);
			this._nupSlashPercision.ValueChanged += new EventHandler(this._nupSlashPercision_ValueChanged);
			// _cbIncludeDead
			this._cbIncludeDead.Location = new Point(740, 858);
			this._cbIncludeDead.Name = "_cbIncludeDead";
			this._cbIncludeDead.Text = "Include dead trees";
			this._cbIncludeDead.AutoSize = true;
			this._cbIncludeDead.UseVisualStyleBackColor = true;
			// _bt_SumRepUpdate
			this._bt_SumRepUpdate.Location = new Point(906, 854);
			this._bt_SumRepUpdate.Name = "_bt_SumRepUpdate";
			this._bt_SumRepUpdate.Size = new Size(170, 25);
			this._bt_SumRepUpdate.Text = "Update batch summary";
			this._bt_SumRepUpdate.Visible = false;
			this._bt_SumRepUpdate.UseVisualStyleBackColor = true;
			this._bt_SumRepUpdate.Click += new EventHandler(this._bt_SumRepUpdate_Click);
			// label24
			this.label24.AutoSize = true;
			this.label24.Location = new Point(1083, 30);
			this.label24.Name = "label24";
			this.label24.Text = "Stand";
			// _lbPreTreatment
			this._lbPreTreatment.AutoSize = true;
			this._lbPreTreatment.Location = new Point(1250, 30);
			this._lbPreTreatment.Name = "_lbPreTreatment";
			this._lbPreTreatment.Text = "Pre";
			// _lbPostTreatment
			this._lbPostTreatment.AutoSize = true;
			this._lbPostTreatment.Location = new Point(1315, 30);
			this._lbPostTreatment.Name = "_lbPostTreatment";
			this._lbPostTreatment.Text = "Post";
			// _lbBasal
			this._lbBasal.AutoSize = true;
			this._lbBasal.Location = new Point(1083, 51);
			this._lbBasal.Name = "_lbBasal";
			this._lbBasal.Text = "Basal area (ft²/acre)";
			// _txPreBasal
			this._txPreBasal.Location = new Point(1250, 48);
			this._txPreBasal.Name = "_txPreBasal";
			this._txPreBasal.ReadOnly = true;
			this._txPreBasal.Size = new Size(60, 20);
			// _txPostBasal
			this._txPostBasal.Location = new Point(1315, 48);
			this._txPostBasal.Name = "_txPostBasal";
			this._txPostBasal.ReadOnly = true;
			this._txPostBasal.Size = new Size(60, 20);
			this._txPostBasal.TextChanged += new EventHandler(this._txPostBasal_TextChanged);
			// _lbDensity
			this._lbDensity.AutoSize = true;
			this._lbDensity.Location = new Point(1083, 73);
			this._lbDensity.Name = "_lbDensity";
			this._lbDensity.Text = "Density (TPA)";
			// _txPreDensity
			this._txPreDensity.Location = new Point(1250, 70);
			this._txPreDensity.Name = "_txPreDensity";
			this._txPreDensity.ReadOnly = true;
			this._txPreDensity.Size = new Size(60, 20);
			// _txDensity
			this._txDensity.Location = new Point(1315, 70);
			this._txDensity.Name = "_txDensity";
			this._txDensity.ReadOnly = true;
			this._txDensity.Size = new Size(60, 20);
			// label7
			this.label7.AutoSize = true;
			this.label7.Location = new Point(1083, 95);
			this.label7.Name = "label7";
			this.label7.Text = "QMD (in)";
			// _txPreQMD
			this._txPreQMD.Location = new Point(1250, 92);
			this._txPreQMD.Name = "_txPreQMD";
			this._txPreQMD.ReadOnly = true;
			this._txPreQMD.Size = new Size(60, 20);
			// _txQMD
			this._txQMD.Location = new Point(1315, 92);
			this._txQMD.Name = "_txQMD";
			this._txQMD.ReadOnly = true;
			this._txQMD.Size = new Size(60, 20);
			// label8
			this.label8.AutoSize = true;
			this.label8.Location = new Point(1083, 117);
			this.label8.Name = "label8";
			this.label8.Text = "Q75 (in)";
			// _txPreQ75
			this._txPreQ75.Location = new Point(1250, 114);
			this._txPreQ75.Name = "_txPreQ75";
			this._txPreQ75.ReadOnly = true;
			this._txPreQ75.Size = new Size(60, 20);
			// _txQ75
			this._txQ75.Location = new Point(1315, 114);
			this._txQ75.Name = "_txQ75";
			this._txQ75.ReadOnly = true;
			this._txQ75.Size = new Size(60, 20);
			// _lbSDIx
			this._lbSDIx.AutoSize = true;
			this._lbSDIx.Location = new Point(1083, 139);
			this._lbSDIx.Name = "_lbSDIx";
			this._lbSDIx.Text = "Stand density index";
			// _txPreStaDenIdx
			this._txPreStaDenIdx.Location = new Point(1250, 136);
			this._txPreStaDenIdx.Name = "_txPreStaDenIdx";
			this._txPreStaDenIdx.ReadOnly = true;
			this._txPreStaDenIdx.Size = new Size(60, 20);
			// _txStaDenIdx
			this._txStaDenIdx.Location = new Point(1315, 136);
			this._txStaDenIdx.Name = "_txStaDenIdx";
			this._txStaDenIdx.ReadOnly = true;
			this._txStaDenIdx.Size = new Size(60, 20);
			// _lbAvailFuel
			this._lbAvailFuel.AutoSize = true;
			this._lbAvailFuel.Location = new Point(1083, 161);
			this._lbAvailFuel.Name = "_lbAvailFuel";
			this._lbAvailFuel.Text = "Canopy fuel (tons/acre)";
			// _txPre_AvailFuel
			this._txPre_AvailFuel.Location = new Point(1250, 158);
			this._txPre_AvailFuel.Name = "_txPre_AvailFuel";
			this._txPre_AvailFuel.ReadOnly = true;
			this._txPre_AvailFuel.Size = new Size(60, 20);
			// _txAvailFuel
			this._txAvailFuel.Location = new Point(1315, 158);
			this._txAvailFuel.Name = "_txAvailFuel";
			this._txAvailFuel.ReadOnly = true;
			this._txAvailFuel.Size = new Size(60, 20);
			// _lbCBD
			this._lbCBD.AutoSize = true;
			this._lbCBD.Location = new Point(1083, 183);
			this._lbCBD.Name = "_lbCBD";
			this._lbCBD.Text = "CBD (kg/m³)";
			// _txPreCBD
			this._txPreCBD.Location = new Point(1250, 180);
			this._txPreCBD.Name = "_txPreCBD";
			this._txPreCBD.ReadOnly = true;
			this._txPreCBD.Size = new Size(60, 20);
			this._txPreCBD.MouseDoubleClick += new MouseEventHandler(this._txPreCBD_MouseDoubleClick);
			// _txCBD
			this._txCBD.Location = new Point(1315, 180);
			this._txCBD.Name = "_txCBD";
			this._txCBD.ReadOnly = true;
			this._txCBD.Size = new Size(60, 20);
			// _lbCBH
			this._lbCBH.AutoSize = true;
			this._lbCBH.Location = new Point(1083, 205);
			this._lbCBH.Name = "_lbCBH";
			this._lbCBH.Text = "CBH (ft)";
			// _txPreCBH
			this._txPreCBH.Location = new Point(1250, 202);
			this._txPreCBH.Name = "_txPreCBH";
			this._txPreCBH.ReadOnly = true;
			this._txPreCBH.Size = new Size(60, 20);
			this._txPreCBH.MouseDoubleClick += new MouseEventHandler(this._txPreCBH_MouseDoubleClick);
			// _txCBH
			this._txCBH.Location = new Point(1315, 202);
			this._txCBH.Name = "_txCBH";
			this._txCBH.ReadOnly = true;
			this._txCBH.Size = new Size(60, 20);
			// _lbStandHgt
			this._lbStandHgt.AutoSize = true;
			this._lbStandHgt.Location = new Point(1083, 227);
			this._lbStandHgt.Name = "_lbStandHgt";
			this._lbStandHgt.Text = "Stand height (ft)";
			// _txPreStdHgt
			this._txPreStdHgt.Location = new Point(1250, 224);
			this._txPreStdHgt.Name = "_txPreStdHgt";
			this._txPreStdHgt.ReadOnly = true;
			this._txPreStdHgt.Size = new Size(60, 20);
			// _txStdHgt
			this._txStdHgt.Location = new Point(1315, 224);
			this._txStdHgt.Name = "_txStdHgt";
			this._txStdHgt.ReadOnly = true;
			this._txStdHgt.Size = new Size(60, 20);
			// _lbCover
			this._lbCover.AutoSize = true;
			this._lbCover.Location = new Point(1083, 249);
			this._lbCover.Name = "_lbCover";
			this._lbCover.Text = "Canopy cover (%)";
			// _txPreCanCov
			this._txPreCanCov.Location = new Point(1250, 246);
			this._txPreCanCov.Name = "_txPreCanCov";
			this._txPreCanCov.ReadOnly = true;
			this._txPreCanCov.Size = new Size(60, 20);
			// _txCanCov
			this._txCanCov.Location = new Point(1315, 246);
			this._txCanCov.Name = "_txCanCov";
			this._txCanCov.ReadOnly = true;
			this._txCanCov.Size = new Size(60, 20);
			// label18
			this.label18.AutoSize = true;
			this.label18.Location = new Point(1083, 271);
			this.label18.Name = "label18";
			this.label18.Text = "Fuel bed bulk density (kg/m³)";
			// _tx_BulkDensity_Pre
			this._tx_BulkDensity_Pre.Location = new Point(1250, 268);
			this._tx_BulkDensity_Pre.Name = "_tx_BulkDensity_Pre";
			this._tx_BulkDensity_Pre.ReadOnly = true;
			this._tx_BulkDensity_Pre.Size = new Size(60, 20);
			// _tx_BulkDensity_Post
			this._tx_BulkDensity_Post.Location = new Point(1315, 268);
			this._tx_BulkDensity_Post.Name = "_tx_BulkDensity_Post";
			this._tx_BulkDensity_Post.ReadOnly = true;
			this._tx_BulkDensity_Post.Size = new Size(60, 20);
			// label30
			this.label30.AutoSize = true;
			this.label30.Location = new Point(1250, 296);
			this.label30.Name = "label30";
			this.label30.Text = "Pre";
			// label31
			this.label31.AutoSize = true;
			this.label31.Location = new Point(1315, 296);
			this.label31.Name = "label31";
			this.label31.Text = "Post";
			// label28
			this.label28.AutoSize = true;
			this.label28.Location = new Point(1083, 315);
			this.label28.Name = "label28";
			this.label28.Text = "Torching index (mi/h)";
			// _txNx_PreTI
			this._txNx_PreTI.Location = new Point(1250, 312);
			this._txNx_PreTI.Name = "_txNx_PreTI";
			this._txNx_PreTI.ReadOnly = true;
			this._txNx_PreTI.Size = new Size(60, 20);
			this._txNx_PreTI.MouseDoubleClick += new MouseEventHandler(this._txNx_PreTI_MouseDoubleClick);
			// _txNx_PosTI
			this._txNx_PosTI.Location = new Point(1315, 312);
			this._txNx_PosTI.Name = "_txNx_PosTI";
			this._txNx_PosTI.ReadOnly = true;
			this._txNx_PosTI.Size = new Size(60, 20);
			this._txNx_PosTI.MouseDoubleClick += new MouseEventHandler(this._txNx_PreTI_MouseDoubleClick);
			// label29
			this.label29.AutoSize = true;
			this.label29.Location = new Point(1083, 337);
			this.label29.Name = "label29";
			this.label29.Text = "Crowning index (mi/h)";
			// _txNx_PreCI
			this._txNx_PreCI.Location = new Point(1250, 334);
			this._txNx_PreCI.Name = "_txNx_PreCI";
			this._txNx_PreCI.ReadOnly = true;
			this._txNx_PreCI.Size = new Size(60, 20);
			this._txNx_PreCI.MouseDoubleClick += new MouseEventHandler(this._txNx_PreTI_MouseDoubleClick);
			// _txNx_PosCI
			this._txNx_PosCI.Location = new Point(1315, 334);
			this._txNx_PosCI.Name = "_txNx_PosCI";
			this._txNx_PosCI.ReadOnly = true;
			this._txNx_PosCI.Size = new Size(60, 20);
			this._txNx_PosCI.MouseDoubleClick += new MouseEventHandler(this._txNx_PreTI_MouseDoubleClick);
			// _btNexus
			this._btNexus.Location = new Point(1083, 358);
			this._btNexus.Name = "_btNexus";
			this._btNexus.Size = new Size(120, 23);
			this._btNexus.Text = "Crown fire (Nexus)...";
			this._btNexus.UseVisualStyleBackColor = true;
			this._btNexus.Click += (s, e) => this.nex_frm.Show(); // no handler in Form1.Handlers.cs: opens the Nexus window
			// label25
			this.label25.AutoSize = true;
			this.label25.Location = new Point(8, 16);
			this.label25.Name = "label25";
			this.label25.Text = "Volume per acre";
			// _lbStand
			this._lbStand.AutoSize = true;
			this._lbStand.Location = new Point(150, 16);
			this._lbStand.Name = "_lbStand";
			this._lbStand.Text = "Standing";
			// _lbHarvested
			this._lbHarvested.AutoSize = true;
			this._lbHarvested.Location = new Point(222, 16);
			this._lbHarvested.Name = "_lbHarvested";
			this._lbHarvested.Text = "Harvested";
			// _lbStandCubicFeet
			this._lbStandCubicFeet.AutoSize = true;
			this._lbStandCubicFeet.Location = new Point(8, 37);
			this._lbStandCubicFeet.Name = "_lbStandCubicFeet";
			this._lbStandCubicFeet.Text = "Cubic (ft³/acre)";
			// _txStandCubicFeet
			this._txStandCubicFeet.Location = new Point(150, 34);
			this._txStandCubicFeet.Name = "_txStandCubicFeet";
			this._txStandCubicFeet.ReadOnly = true;
			this._txStandCubicFeet.Size = new Size(65, 20);
			// _txHarvestCubicFeet
			this._txHarvestCubicFeet.Location = new Point(222, 34);
			this._txHarvestCubicFeet.Name = "_txHarvestCubicFeet";
			this._txHarvestCubicFeet.ReadOnly = true;
			this._txHarvestCubicFeet.Size = new Size(65, 20);
			// _lbStandBoardFeet
			this._lbStandBoardFeet.AutoSize = true;
			this._lbStandBoardFeet.Location = new Point(8, 60);
			this._lbStandBoardFeet.Name = "_lbStandBoardFeet";
			this._lbStandBoardFeet.Text = "Board (bd ft/acre)";
			// _txStandBoardFeet
			this._txStandBoardFeet.Location = new Point(150, 57);
			this._txStandBoardFeet.Name = "_txStandBoardFeet";
			this._txStandBoardFeet.ReadOnly = true;
			this._txStandBoardFeet.Size = new Size(65, 20);
			// _txHarvestBoardFeet
			this._txHarvestBoardFeet.Location = new Point(222, 57);
			this._txHarvestBoardFeet.Name = "_txHarvestBoardFeet";
			this._txHarvestBoardFeet.ReadOnly = true;
			this._txHarvestBoardFeet.Size = new Size(65, 20);
			this._txHarvestBoardFeet.TextChanged += new EventHandler(this._txHarvestBoardFeet_TextChanged);
			// _lbStandMerch
			this._lbStandMerch.AutoSize = true;
			this._lbStandMerch.Location = new Point(8, 83);
			this._lbStandMerch.Name = "_lbStandMerch";
			this._lbStandMerch.Text = "Merch. (ft³/acre)";
			// _txStandMerch
			this._txStandMerch.Location = new Point(150, 80);
			this._txStandMerch.Name = "_txStandMerch";
			this._txStandMerch.ReadOnly = true;
			this._txStandMerch.Size = new Size(65, 20);
			// _txHarvestMerch
			this._txHarvestMerch.Location = new Point(222, 80);
			this._txHarvestMerch.Name = "_txHarvestMerch";
			this._txHarvestMerch.ReadOnly = true;
			this._txHarvestMerch.Size = new Size(65, 20);
			// _gb_TimberVolume
			this._gb_TimberVolume.Controls.Add(this.label25);
			this._gb_TimberVolume.Controls.Add(this._lbStand);
			this._gb_TimberVolume.Controls.Add(this._lbHarvested);
			this._gb_TimberVolume.Controls.Add(this._lbStandCubicFeet);
			this._gb_TimberVolume.Controls.Add(this._txStandCubicFeet);
			this._gb_TimberVolume.Controls.Add(this._txHarvestCubicFeet);
			this._gb_TimberVolume.Controls.Add(this._lbStandBoardFeet);
			this._gb_TimberVolume.Controls.Add(this._txStandBoardFeet);
			this._gb_TimberVolume.Controls.Add(this._txHarvestBoardFeet);
			this._gb_TimberVolume.Controls.Add(this._lbStandMerch);
			this._gb_TimberVolume.Controls.Add(this._txStandMerch);
			this._gb_TimberVolume.Controls.Add(this._txHarvestMerch);
			this._gb_TimberVolume.Location = new Point(1083, 386);
			this._gb_TimberVolume.Name = "_gb_TimberVolume";
			this._gb_TimberVolume.Size = new Size(295, 108);
			this._gb_TimberVolume.Text = "Timber volume";
			// _chCBD
			chartArea1.AxisX.Title = "CBD (kg/m³)";
			chartArea1.AxisY.Title = "Height (ft)";
			chartArea1.Name = "ChartArea1";
			this._chCBD.ChartAreas.Add(chartArea1);
			legend1.Name = "Legend1";
			this._chCBD.Legends.Add(legend1);
			series1.ChartArea = "ChartArea1";
			series1.ChartType = SeriesChartType.Line;
			series1.Color = Color.Green;
			series1.Legend = "Legend1";
			series1.Name = "Pre";
			this._chCBD.Series.Add(series1);
			series2.ChartArea = "ChartArea1";
			series2.ChartType = SeriesChartType.Line;
			series2.Color = Color.Red;
			series2.Legend = "Legend1";
			series2.Name = "Post";
			this._chCBD.Series.Add(series2);
			this._chCBD.Location = new Point(1083, 500);
			this._chCBD.Name = "_chCBD";
			this._chCBD.Size = new Size(295, 440);
			this._chCBD.MouseClick += new MouseEventHandler(this._chCBD_MouseClick);
			this._chCBD.MouseDoubleClick += new MouseEventHandler(this._chCBD_MouseDoubleClick);
			this._chCBD.MouseHover += new EventHandler(this._chCBD_MouseHover);
			this._chCBD.MouseLeave += new EventHandler(this._chCBD_MouseLeave);
			this._chCBD.MouseMove += new MouseEventHandler(this._chCBD_MouseMove);
			// the other size of the chart, swapped in by a double click
			this.i_CBDChartWidth = 700;
			this.i_CBDChartHeight = 800;
			// TreeNum
			this.TreeNum.HeaderText = "Tree";
			this.TreeNum.Name = "TreeNum";
			this.TreeNum.Width = 40;
			// Species
			this.Species.HeaderText = "Species";
			this.Species.Name = "Species";
			this.Species.Width = 55;
			// DBH
			this.DBH.HeaderText = "DBH (in)";
			this.DBH.Name = "DBH";
			this.DBH.Width = 55;
			// Height
			this.Height.HeaderText = "Ht (ft)";
			this.Height.Name = "Height";
			this.Height.Width = 50;
			// CrownHeight
			this.CrownHeight.HeaderText = "CBH (ft)";
			this.CrownHeight.Name = "CrownHeight";
			this.CrownHeight.Width = 55;
			// CrownClass
			this.CrownClass.HeaderText = "Crown cl.";
			this.CrownClass.Name = "CrownClass";
			this.CrownClass.Width = 60;
			// Class
			this.Class.HeaderText = "Status";
			this.Class.Name = "Class";
			this.Class.Width = 50;
			// Snag
			this.Snag.HeaderText = "Snag";
			this.Snag.Name = "Snag";
			this.Snag.Width = 45;
			// TPA
			this.TPA.HeaderText = "TPA";
			this.TPA.Name = "TPA";
			this.TPA.Width = 50;
			// Retention
			this.Retention.HeaderText = "Retention";
			this.Retention.Name = "Retention";
			this.Retention.Width = 60;
			// NumThined
			this.NumThined.HeaderText = "Thinned";
			this.NumThined.Name = "NumThined";
			this.NumThined.ReadOnly = true;
			this.NumThined.Width = 55;
			// Killed
			this.Killed.HeaderText = "Killed";
			this.Killed.Name = "Killed";
			this.Killed.ReadOnly = true;
			this.Killed.Width = 50;
			// openFileDialog1
			this.openFileDialog1.Filter = "CSV files (*.csv)|*.csv|All files (*.*)|*.*";
			// _fdb_SaveProject
			this._fdb_SaveProject.DefaultExt = "fcp";
			this._fdb_SaveProject.Filter = "Project files (*.fcp)|*.fcp|All files (*.*)|*.*";
			// _DiaBoxSav
			this._DiaBoxSav.Filter = "CSV files (*.csv)|*.csv|All files (*.*)|*.*";
			// Form1
			this.AutoScaleDimensions = new SizeF(6F, 13F);
			this.AutoScaleMode = AutoScaleMode.Font;
			this.AutoScroll = false;
			this.ClientSize = new Size(1384, 986);
			this.Controls.Add(this._chCBD);
			this.Controls.Add(this._gb_TimberVolume);
			this.Controls.Add(this._btNexus);
			this.Controls.Add(this._txNx_PosCI);
			this.Controls.Add(this._txNx_PreCI);
			this.Controls.Add(this.label29);
			this.Controls.Add(this._txNx_PosTI);
			this.Controls.Add(this._txNx_PreTI);
			this.Controls.Add(this.label28);
			this.Controls.Add(this.label31);
			this.Controls.Add(this.label30);
			this.Controls.Add(this._tx_BulkDensity_Post);
			this.Controls.Add(this._tx_BulkDensity_Pre);
			this.Controls.Add(this.label18);
			this.Controls.Add(this._txCanCov);
			this.Controls.Add(this._txPreCanCov);
			this.Controls.Add(this._lbCover);
			this.Controls.Add(this._txStdHgt);
			this.Controls.Add(this._txPreStdHgt);
			this.Controls.Add(this._lbStandHgt);
			this.Controls.Add(this._txCBH);
			this.Controls.Add(this._txPreCBH);
			this.Controls.Add(this._lbCBH);
			this.Controls.Add(this._txCBD);
			this.Controls.Add(this._txPreCBD);
			this.Controls.Add(this._lbCBD);
			this.Controls.Add(this._txAvailFuel);
			this.Controls.Add(this._txPre_AvailFuel);
			this.Controls.Add(this._lbAvailFuel);
			this.Controls.Add(this._txStaDenIdx);
			this.Controls.Add(this._txPreStaDenIdx);
			this.Controls.Add(this._lbSDIx);
			this.Controls.Add(this._txQ75);
			this.Controls.Add(this._txPreQ75);
			this.Controls.Add(this.label8);
			this.Controls.Add(this._txQMD);
			this.Controls.Add(this._txPreQMD);
			this.Controls.Add(this.label7);
			this.Controls.Add(this._txDensity);
			this.Controls.Add(this._txPreDensity);
			this.Controls.Add(this._lbDensity);
			this.Controls.Add(this._txPostBasal);
			this.Controls.Add(this._txPreBasal);
			this.Controls.Add(this._lbBasal);
			this.Controls.Add(this._lbPostTreatment);
			this.Controls.Add(this._lbPreTreatment);
			this.Controls.Add(this.label24);
			this.Controls.Add(this._bt_SumRepUpdate);
			this.Controls.Add(this._cbIncludeDead);
			this.Controls.Add(this._nupSlashPercision);
			this.Controls.Add(this._lbSlaPercison);
			this.Controls.Add(this._btRun);
			this.Controls.Add(this._gbFuelModel);
			this.Controls.Add(this._gbEmis);
			this.Controls.Add(this._rbEmisExp);
			this.Controls.Add(this._rbEmisDef);
			this.Controls.Add(this.label35);
			this.Controls.Add(this.groupBox2);
			this.Controls.Add(this._gbPile);
			this.Controls.Add(this._gbPrune);
			this.Controls.Add(this._gbThinning);
			this.Controls.Add(this._txHelpWnd);
			this.Controls.Add(this.label2);
			this.Controls.Add(this.dataGridView1);
			this.Controls.Add(this._gbBurn);
			this.Controls.Add(this._txPileTotal);
			this.Controls.Add(this._tx_ThinTotal);
			this.Controls.Add(this.Pre_TotalFuel);
			this.Controls.Add(this.label15);
			this.Controls.Add(this.Pre_Pile);
			this.Controls.Add(this.label23);
			this.Controls.Add(this._txPileRot_5);
			this.Controls.Add(this.Pre_Rot5);
			this.Controls.Add(this._lbRot5);
			this.Controls.Add(this._txPileRot_4);
			this.Controls.Add(this.Pre_Rot4);
			this.Controls.Add(this._lbRot4);
			this.Controls.Add(this._txPileRot_3);
			this.Controls.Add(this.Pre_Rot3);
			this.Controls.Add(this._lbRot3);
			this.Controls.Add(this._txPileRot_2);
			this.Controls.Add(this.Pre_Rot2);
			this.Controls.Add(this._lbRot2);
			this.Controls.Add(this._txPileRot_1);
			this.Controls.Add(this.Pre_Rot1);
			this.Controls.Add(this._lbRot);
			this.Controls.Add(this._txPileSnd_5);
			this.Controls.Add(this._txThinSlashSC5);
			this.Controls.Add(this.Pre_Snd5);
			this.Controls.Add(this._lbSnd5);
			this.Controls.Add(this._txPileSnd_4);
			this.Controls.Add(this._txThinSlashSC4);
			this.Controls.Add(this.Pre_Snd4);
			this.Controls.Add(this._lbSnd4);
			this.Controls.Add(this._txPileSnd_3);
			this.Controls.Add(this._txThinSlashSC3);
			this.Controls.Add(this.Pre_Snd3);
			this.Controls.Add(this._lbSnd3);
			this.Controls.Add(this._txPileSnd_2);
			this.Controls.Add(this._txThinSlashSC2);
			this.Controls.Add(this.Pre_Snd2);
			this.Controls.Add(this._lbSnd2);
			this.Controls.Add(this._txPileSnd_1);
			this.Controls.Add(this._txThinSlashSC1);
			this.Controls.Add(this.Pre_Snd1);
			this.Controls.Add(this._lbSnd);
			this.Controls.Add(this._txPile100Hr);
			this.Controls.Add(this._txPrunSlash100Hr);
			this.Controls.Add(this._txThinSlash100Hr);
			this.Controls.Add(this.Pre_100Hr);
			this.Controls.Add(this._lb100Hr);
			this.Controls.Add(this._txPile10Hr);
			this.Controls.Add(this._txPrunSlash10Hr);
			this.Controls.Add(this._txThinSlash10Hr);
			this.Controls.Add(this.Pre_10Hr);
			this.Controls.Add(this._lb10Hr);
			this.Controls.Add(this._txPile1Hr);
			this.Controls.Add(this._txPrunSlash1Hr);
			this.Controls.Add(this._txThinSlash1Hr);
			this.Controls.Add(this.Pre_1Hr);
			this.Controls.Add(this._lb1Hr);
			this.Controls.Add(this.Pre_Lichen);
			this.Controls.Add(this.Lichen);
			this.Controls.Add(this.Pre_Moss);
			this.Controls.Add(this.Moss);
			this.Controls.Add(this.Pre_Shrub);
			this.Controls.Add(this.Shrub);
			this.Controls.Add(this.Pre_Grass);
			this.Controls.Add(this._lbGrass);
			this.Controls.Add(this.Pre_Duff);
			this.Controls.Add(this.Lbl_Duff);
			this.Controls.Add(this._txPileLitter);
			this.Controls.Add(this._txPrunSlashLitter);
			this.Controls.Add(this._txThinSlashLitter);
			this.Controls.Add(this.Pre_Litter);
			this.Controls.Add(this.label1);
			this.Controls.Add(this.label11);
			this.Controls.Add(this.label5);
			this.Controls.Add(this.label4);
			this.Controls.Add(this.label3);
			this.Controls.Add(this.label14);
			this.Controls.Add(this._txPrjFilNam);
			this.Controls.Add(this.label27);
			this.Controls.Add(this._btFirMon);
			this.Controls.Add(this._cmPlots);
			this.Controls.Add(this.label6);
			this.Controls.Add(this._txPltFilNam);
			this.Controls.Add(this.label26);
			this.Controls.Add(this.menuStrip1);
			this.MainMenuStrip = this.menuStrip1;
			this.Name = "Form1";
			this.Text = "FuelCalc";
			this.FormClosing += new FormClosingEventHandler(this.Form1_FormClosing);
			this.Load += new EventHandler(this.Form1_Load);
			this.Enter += new EventHandler(this.Form1_Enter);
			this.MouseHover += new EventHandler(this.Form1_MouseHover);
			this.menuStrip1.ResumeLayout(false);
			this.menuStrip1.PerformLayout();
			this._cmenuGraph.ResumeLayout(false);
			this._gbBurn.ResumeLayout(false);
			this._gbBurn.PerformLayout();
			this._gbThinning.ResumeLayout(false);
			this._gbThinning.PerformLayout();
			this._gbPrune.ResumeLayout(false);
			this._gbPrune.PerformLayout();
			this._gbPile.ResumeLayout(false);
			this._gbPile.PerformLayout();
			this.groupBox2.ResumeLayout(false);
			this.groupBox2.PerformLayout();
			this._gbEmis.ResumeLayout(false);
			this._gbEmis.PerformLayout();
			this._gbFuelModel.ResumeLayout(false);
			this._gbFuelModel.PerformLayout();
			this._gb_TimberVolume.ResumeLayout(false);
			this._gb_TimberVolume.PerformLayout();
			((ISupportInitialize)(this.dataGridView1)).EndInit();
			((ISupportInitialize)(this._chCBD)).EndInit();
			((ISupportInitialize)(this._nupSlashPercision)).EndInit();
			this.ResumeLayout(false);
			this.PerformLayout();
		}
	}
}
