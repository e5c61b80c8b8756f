/*
 * Shows a fuel treatment run as charts. Update reads pre and post values through Module1 accessors
 * from a FuelCalc pointer, fills the fine and coarse fuel bar charts with a shared Y maximum, and
 * sets the small pie charts. It then feeds StandWatch_PrePost, which keeps a rolling history that
 * StandWatch_CBC draws for the measure picked in the combo box. Four unmanaged float buffers
 * allocated in the constructor hold that history and are freed in ReleaseResources during Dispose.
 * A right click on a fuel or stand watch chart records which chart was clicked in s_PrintGraph and
 * opens the shared context menu, whose items Print_Click routes. A user close only hides the form,
 * so the same instance and its history are reused.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Runtime.InteropServices;
using System.Windows.Forms;
using System.Windows.Forms.DataVisualization.Charting;

using Color = System.Drawing.Color;

public partial class GraphForm : Form
{
	/// <summary>
	/// 0 until the first Update sets it to 1; StandWatch_CBC draws nothing before that.
	/// </summary>
	public int iS_Init;
	public string s_PltPth;
	public int iS_StandWatch;
	/// <summary>
	/// Number of post values held in the stand watch buffers, from 0 to 51; index 0 of each buffer
	/// holds the latest pre value.
	/// </summary>
	public int iN_StandWatch;
	/// <summary>
	/// Each of the four buffers is allocated in the constructor with 208 bytes, room for 52 floats,
	/// and freed in ReleaseResources.
	/// </summary>
	public unsafe float* fr_Density;
	public unsafe float* fr_CBD;
	public unsafe float* fr_AvailFuel;
	public unsafe float* fr_Basal;
	/// <summary>
	/// Y maximum of the fuel charts from the last run without Fixed Axis; -1 until the first Update
	/// replaces it.
	/// </summary>
	public float f_MaxXAxis;
	public ToolStripMenuItem saveToolStripMenuItem;
	/// <summary>
	/// Set by _chFuels_MouseClick to FineFuel, CoarseFuel or StandWatch so Print_Click knows which
	/// chart the menu was opened on.
	/// </summary>
	public string s_PrintGraph;
	public ToolTip toolTip1;
	public TextBox _txExcdStemDen;
	public Label label16;
	public Chart _chExcdStemDen;
	public Label label17;
	public Label label1;
	public Button _btQuickRef;
	public CheckBox _cbFixAxis;
	public ToolStripMenuItem saveToClipboardToolStripMenuItem;
	public unsafe FuelCalc* fc;
	public Chart _chFuels;
	public Label label2;
	public Chart chart2;
	public Chart _chMortality;
	public Chart _chStandWatch;
	public ComboBox _cbStandWatch;
	public Button _btStandWatchReset;
	public Chart _chFuels1kHr;
	public Label label6;
	public Label label7;
	public Label label8;
	public Label label9;
	public TextBox _txBoardFeet;
	public TextBox _txCubicFeet;
	public TextBox _txMerchantable;
	public Label label10;
	public Chart _chAvailFuel;
	public Label label11;
	public TextBox _txAvailFuelChart;
	public Chart _chCover;
	public TextBox _txCoverChart;
	public Label label12;
	public Chart _chDensity;
	public Chart _chBasal;
	public Label label13;
	public Label label14;
	public TextBox _txDensity;
	public TextBox _txBasalArea;
	public Label label5;
	public Label label15;
	public Chart _chCBD;
	public TextBox _txCBD;
	public ContextMenuStrip _cmenuGraph;
	public ToolStripMenuItem Print;
	public ToolStripMenuItem PrintPreview;
	public ToolStripMenuItem PrintPageSetup;
	public System.ComponentModel.IContainer components;

/// <summary>
/// FC must point at a computed FuelCalc; the pointer is kept in fc. Each fuel class is one bar
/// position across four side-by-side series, so the series are cleared first and points are
/// appended in class order.
/// </summary>
public unsafe int Update(FuelCalc* FC, string s_Pth)
{
	float f_Max = 0f;
	float f_Fuel;
	float f_Axis;
	float f_Pre;
	float f_Post;

	iS_Init = 1;
	fc = FC;
	s_PltPth = s_Pth;

	_chFuels.Series["Series1"].Points.Clear();
	_chFuels.Series["Series2"].Points.Clear();
	_chFuels.Series["Series3"].Points.Clear();
	_chFuels.Series["Series4"].Points.Clear();

	// Each call returns the tallest bar of that class, and f_Max keeps the tallest over all
	// classes of both charts.
	f_Fuel = GraphFineFuel(Module1.Pre_Litter(FC), Module1.ThinSlash_Litter(FC), Module1.PrunSlash_Litter(FC), Module1.ToPile_Litter(FC), Module1.Post_Litter(FC));
	if (f_Fuel > f_Max) f_Max = f_Fuel;
	f_Fuel = GraphFineFuel(Module1.Pre_1Hr(FC), Module1.ThinSlash_1Hr(FC), Module1.PrunSlash_1Hr(FC), Module1.ToPile_1Hr(FC), Module1.Post_1Hr(FC));
	if (f_Fuel > f_Max) f_Max = f_Fuel;
	f_Fuel = GraphFineFuel(Module1.Pre_10Hr(FC), Module1.ThinSlash_10Hr(FC), Module1.PrunSlash_10Hr(FC), Module1.ToPile_10Hr(FC), Module1.Post_10Hr(FC));
	if (f_Fuel > f_Max) f_Max = f_Fuel;
	f_Fuel = GraphFineFuel(Module1.Pre_100Hr(FC), Module1.ThinSlash_100Hr(FC), Module1.PrunSlash_100Hr(FC), Module1.ToPile_100Hr(FC), Module1.Post_100Hr(FC));
	if (f_Fuel > f_Max) f_Max = f_Fuel;

	// The coarse chart gets ten positions, sound classes 1 to 5 then rotten 1 to 5, matching the
	// axis labels added in the constructor. Sound classes pass 0 for pruning slash, and rotten
	// classes pass 0 for both slash inputs.
	_chFuels1kHr.Series["Series1"].Points.Clear();
	_chFuels1kHr.Series["Series2"].Points.Clear();
	_chFuels1kHr.Series["Series3"].Points.Clear();
	_chFuels1kHr.Series["Series4"].Points.Clear();

	// Sound size classes
	f_Fuel = GraphCoarseFuel(Module1.Pre_Snd1(FC), Module1.ThinSlash_Snd1(FC), 0f, Module1.ToPile_Snd1(FC), Module1.Post_Snd1(FC));
	if (f_Fuel > f_Max) f_Max = f_Fuel;
	f_Fuel = GraphCoarseFuel(Module1.Pre_Snd2(FC), Module1.ThinSlash_Snd2(FC), 0f, Module1.ToPile_Snd2(FC), Module1.Post_Snd2(FC));
	if (f_Fuel > f_Max) f_Max = f_Fuel;
	f_Fuel = GraphCoarseFuel(Module1.Pre_Snd3(FC), Module1.ThinSlash_Snd3(FC), 0f, Module1.ToPile_Snd3(FC), Module1.Post_Snd3(FC));
	if (f_Fuel > f_Max) f_Max = f_Fuel;
	f_Fuel = GraphCoarseFuel(Module1.Pre_Snd4(FC), Module1.ThinSlash_Snd4(FC), 0f, Module1.ToPile_Snd4(FC), Module1.Post_Snd4(FC));
	if (f_Fuel > f_Max) f_Max = f_Fuel;
	f_Fuel = GraphCoarseFuel(Module1.Pre_Snd5(FC), Module1.ThinSlash_Snd5(FC), 0f, Module1.ToPile_Snd5(FC), Module1.Post_Snd5(FC));
	if (f_Fuel > f_Max) f_Max = f_Fuel;

	// Rotten size classes
	f_Fuel = GraphCoarseFuel(Module1.Pre_Rot1(FC), 0f, 0f, Module1.ToPile_Rot1(FC), Module1.Post_Rot1(FC));
	if (f_Fuel > f_Max) f_Max = f_Fuel;
	f_Fuel = GraphCoarseFuel(Module1.Pre_Rot2(FC), 0f, 0f, Module1.ToPile_Rot2(FC), Module1.Post_Rot2(FC));
	if (f_Fuel > f_Max) f_Max = f_Fuel;
	f_Fuel = GraphCoarseFuel(Module1.Pre_Rot3(FC), 0f, 0f, Module1.ToPile_Rot3(FC), Module1.Post_Rot3(FC));
	if (f_Fuel > f_Max) f_Max = f_Fuel;
	f_Fuel = GraphCoarseFuel(Module1.Pre_Rot4(FC), 0f, 0f, Module1.ToPile_Rot4(FC), Module1.Post_Rot4(FC));
	if (f_Fuel > f_Max) f_Max = f_Fuel;
	f_Fuel = GraphCoarseFuel(Module1.Pre_Rot5(FC), 0f, 0f, Module1.ToPile_Rot5(FC), Module1.Post_Rot5(FC));
	if (f_Fuel > f_Max) f_Max = f_Fuel;

	// Rounds the axis up: below 1 ton it is 1, otherwise the value plus 2 truncated, so 7.3 gives
	// 9.
	if (f_Max < 1.0)
	{
		f_Max = 1f;
	}
	else
	{
		f_Max = (int)(f_Max + 2.0);
	}

	// On the first run the sentinel -1 is replaced, so a fixed axis has a value to hold.
	if (f_MaxXAxis < 0.0)
	{
		f_MaxXAxis = f_Max;
	}

	// With Fixed Axis checked, later runs keep the last unfixed maximum so runs compare on one
	// scale, and bars can exceed it. Otherwise the new maximum is used and remembered.
	if (_cbFixAxis.Checked)
	{
		f_Axis = f_MaxXAxis;
	}
	else
	{
		f_Axis = f_Max;
		f_MaxXAxis = f_Max;
	}
	_chFuels.ChartAreas["ChartArea1"].AxisY.Maximum = f_Axis;
	_chFuels1kHr.ChartAreas["ChartArea1"].AxisY.Maximum = f_Axis;

	Module1.TimberGraphs(chart2, _txBoardFeet, "Series1", Module1.BoardFt_Standing(FC), Module1.BoardFt_Harvested(FC));
	Module1.TimberGraphs(chart2, _txCubicFeet, "Series2", Module1.CubicFt_Standing(FC), Module1.CubicFt_Harvested(FC));
	Module1.TimberGraphs(chart2, _txMerchantable, "Series3", Module1.Merch_Standing(FC), Module1.Merch_Harvested(FC));

	// For these stand measures the call gets the post value and the removed amount; 300 before and
	// 200 after passes 200 and 100.
	f_Pre = Module1.CanFuel_Pre(FC);
	f_Post = Module1.CanFuel_Post(FC);
	Module1.TimberGraphs(_chAvailFuel, _txAvailFuelChart, "Series1", f_Post, f_Pre - f_Post);

	f_Pre = Module1.Cover_Pre(FC);
	f_Post = Module1.Cover_Post(FC);
	Module1.TimberGraphs(_chCover, _txCoverChart, "Series1", f_Post, f_Pre - f_Post);

	f_Pre = Module1.Density_Pre(FC);
	f_Post = Module1.Density_Post(FC);
	Module1.TimberGraphs(_chDensity, _txDensity, "Series1", f_Post, f_Pre - f_Post);

	f_Pre = Module1.BA_Pre(FC);
	f_Post = Module1.BA_Post(FC);
	Module1.TimberGraphs(_chBasal, _txBasalArea, "Series1", f_Post, f_Pre - f_Post);

	f_Pre = Module1.CBD_Pre(FC);
	f_Post = Module1.CBD_Post(FC);
	Module1.TimberGraphs(_chCBD, _txCBD, "Series1", f_Post, f_Pre - f_Post);

	f_Pre = Module1.ExcStemDen_Pre(FC);
	f_Post = Module1.ExcStemDen_Post(FC);
	Module1.TimberGraphs(_chExcdStemDen, _txExcdStemDen, "Series1", f_Post, f_Pre - f_Post);

	// Appends this run to the stand watch history and redraws that chart.
	StandWatch_PrePost(FC);
	return 1;
}

/// <summary>
/// Adds three points to the fine fuel chart: pre, pre plus both slash loads, and that sum less BBC.
/// It returns nothing, so unlike GraphFineFuel it does not feed the axis maximum.
/// </summary>
public void FuelGraph(float TS, float PS, float BBC, float Pre)
{
	_chFuels.Series["Series1"].Points.AddY(Pre);
	float s = (float)((double)Pre + (double)TS + PS);
	_chFuels.Series["Series2"].Points.AddY(s);
	_chFuels.Series["Series3"].Points.AddY((float)(s - BBC));
}

/// <summary>
/// Appends one position to the four fine fuel series: pre, pre plus thin and pruning slash, that
/// sum less piled fuel, and post. It returns the largest of pre, the slash sum and post. For
/// example, pre 2, thin 1, pruning 0.5, pile 1 and post 1.2 give bars 2, 3.5, 2.5 and 1.2 and
/// return 3.5.
/// </summary>
public float GraphFineFuel(float f_Pre, float f_ThinSlash, float f_PrunSlash, float f_ToPile, float f_Post)
{
	float s = f_Pre;
	_chFuels.Series["Series1"].Points.AddY(f_Pre);
	float sp = (float)((double)f_Pre + (double)f_ThinSlash + f_PrunSlash);
	_chFuels.Series["Series2"].Points.AddY(sp);
	if (sp > s)
	{
		s = sp;
	}
	_chFuels.Series["Series3"].Points.AddY((float)(sp - f_ToPile));
	_chFuels.Series["Series4"].Points.AddY(f_Post);
	if (f_Post > s)
	{
		s = f_Post;
	}
	return s;
}

/// <summary>
/// Same steps as GraphFineFuel, but on the coarse fuel chart.
/// </summary>
public float GraphCoarseFuel(float f_Pre, float f_ThinSlash, float f_PrunSlash, float f_ToPile, float f_Post)
{
	float s = f_Pre;
	_chFuels1kHr.Series["Series1"].Points.AddY(f_Pre);
	float sp = (float)((double)f_Pre + (double)f_ThinSlash + f_PrunSlash);
	_chFuels1kHr.Series["Series2"].Points.AddY(sp);
	if (sp > s)
	{
		s = sp;
	}
	_chFuels1kHr.Series["Series3"].Points.AddY((float)(sp - f_ToPile));
	_chFuels1kHr.Series["Series4"].Points.AddY(f_Post);
	if (f_Post > s)
	{
		s = f_Post;
	}
	return s;
}

/// <summary>
/// Only empties the chart and zeroes the counters; the buffers keep their values. The next
/// StandWatch_PrePost writes pre at index 0 and post at index 1 with a count of 1, so the older
/// entries are never drawn.
/// </summary>
public void ClearStandWatch()
{
	_chStandWatch.Series["Series1"].Points.Clear();
	_chStandWatch.Series["Series2"].Points.Clear();
	iS_StandWatch = 0;
	iN_StandWatch = 0;
}

public unsafe void StandWatch_CBC()
{
	float* fr_Values = null;
	string s_Format;
	string s_YAxis = null;
	string s_Select;

	// This also returns after a reset, so the chart stays empty until the next Update.
	if (iS_Init == 0 || iN_StandWatch == 0)
	{
		return;
	}

	// ClearStandWatch zeroes iN_StandWatch, so the count is saved here and restored at the end.
	int iN = iN_StandWatch;
	ClearStandWatch();
	s_Format = "F0";
	s_Select = _cbStandWatch.Text;
	// These strings must match the combo box items set in InitializeComponent; the default format
	// F0 is what tree density uses.
	if (s_Select == "BasalArea")
	{
		s_YAxis = "Square Feet Per Acre";
		s_Format = "F1";
		fr_Values = fr_Basal;
	}
	else if (s_Select == "TreeDensity")
	{
		s_YAxis = "Trees Per Acre";
		fr_Values = fr_Density;
	}
	else if (s_Select == "CanopyFuelLoad")
	{
		s_YAxis = "Tons Per Acre";
		fr_Values = fr_AvailFuel;
		s_Format = "F2";
	}
	else if (s_Select == "CanopyBulkDensity")
	{
		s_YAxis = "Kilograms per cubic meter";
		fr_Values = fr_CBD;
		s_Format = "F3";
	}
	_chStandWatch.ChartAreas["ChartArea1"].AxisY.Title = s_YAxis;

	// Index 0 is the pre bar in Series1, and indexes 1 to iN are the post bars of successive runs
	// in Series2; with iN 3 that is one pre bar and three post bars.
	for (int i = 0; i <= iN; i++)
	{
		_chStandWatch.Series["Series1"].LabelFormat = s_Format;
		_chStandWatch.Series["Series2"].LabelFormat = s_Format;
		if (i == 0)
		{
			_chStandWatch.Series["Series1"].Points.AddY(fr_Values[i]);
		}
		else
		{
			_chStandWatch.Series["Series2"].Points.AddY(fr_Values[i]);
		}
	}
	iS_StandWatch = 1;
	iN_StandWatch = iN;
}

/// <summary>
/// Loads FuelQuickRef.rtf from the application's startup folder into a new help window and shows it
/// without blocking.
/// </summary>
public int QuickReference()
{
    string FuelQRef;
    Help_Form FQHelp = new Help_Form();
    FuelQRef = Application.StartupPath;
    FuelQRef = FuelQRef + "\\" + "FuelQuickRef.rtf";
    FQHelp.richTextBox1.LoadFile(FuelQRef);
    FQHelp.Show();
	return 1;
}

/// <summary>
/// Setting SelectedIndex raises SelectedIndexChanged, which calls StandWatch_CBC; it returns at
/// once because iS_Init and iN_StandWatch are still 0.
/// </summary>
public unsafe GraphForm()
{
	InitializeComponent();
	iS_StandWatch = 0;
	_cbStandWatch.SelectedIndex = 0;
	s_PrintGraph = "";
	iN_StandWatch = 0;
	fc = null;
	fr_Density = (float*)Module1.@new(208u);
	fr_CBD = (float*)Module1.@new(208u);
	fr_Basal = (float*)Module1.@new(208u);
	fr_AvailFuel = (float*)Module1.@new(208u);
	f_MaxXAxis = -1f;
	// The coarse chart's points sit at X 1 to 10, so each label spans half a position either side.
	// Labels 0 to 4 are the sound classes and 5 to 9 the rotten ones, in Update's order.
	// InitializeComponent gives this axis no labels, so these indexes start at 0.
	_chFuels1kHr.ChartAreas["ChartArea1"].AxisX.CustomLabels.Add(0.5, 1.5, "3->6");
	_chFuels1kHr.ChartAreas["ChartArea1"].AxisX.CustomLabels.Add(1.5, 2.5, "6->9");
	_chFuels1kHr.ChartAreas["ChartArea1"].AxisX.CustomLabels.Add(2.5, 3.5, "9->12");
	_chFuels1kHr.ChartAreas["ChartArea1"].AxisX.CustomLabels.Add(3.5, 4.5, "12-20");
	_chFuels1kHr.ChartAreas["ChartArea1"].AxisX.CustomLabels.Add(4.5, 5.5, "20+");
	_chFuels1kHr.ChartAreas["ChartArea1"].AxisX.CustomLabels[0].ToolTip = "3 -> 6 Inch - Sound Size Class 1";
	_chFuels1kHr.ChartAreas["ChartArea1"].AxisX.CustomLabels[1].ToolTip = "6 -> 9 Inch - Sound Size Class 2";
	_chFuels1kHr.ChartAreas["ChartArea1"].AxisX.CustomLabels[2].ToolTip = "9 -> 12 Inch - Sound Size Class 3";
	_chFuels1kHr.ChartAreas["ChartArea1"].AxisX.CustomLabels[3].ToolTip = "12 ->20 Inch - Sound Size Class 4";
	_chFuels1kHr.ChartAreas["ChartArea1"].AxisX.CustomLabels[4].ToolTip = "20+ Inch - Sound Size Class 5";
	_chFuels1kHr.ChartAreas["ChartArea1"].AxisX.CustomLabels.Add(5.5, 6.5, "3->6");
	_chFuels1kHr.ChartAreas["ChartArea1"].AxisX.CustomLabels.Add(6.5, 7.5, "6->9");
	_chFuels1kHr.ChartAreas["ChartArea1"].AxisX.CustomLabels.Add(7.5, 8.5, "9->12");
	_chFuels1kHr.ChartAreas["ChartArea1"].AxisX.CustomLabels.Add(8.5, 9.5, "12-20");
	_chFuels1kHr.ChartAreas["ChartArea1"].AxisX.CustomLabels.Add(9.5, 10.5, "20+");
	_chFuels1kHr.ChartAreas["ChartArea1"].AxisX.CustomLabels[5].ToolTip = "3 -> 6 Inch - Rotten Size Class 1";
	_chFuels1kHr.ChartAreas["ChartArea1"].AxisX.CustomLabels[6].ToolTip = "6 -> 9 Inch - Rotten Size Class 2";
	_chFuels1kHr.ChartAreas["ChartArea1"].AxisX.CustomLabels[7].ToolTip = "9 -> 12 Inch - Rotten Size Class 3";
	_chFuels1kHr.ChartAreas["ChartArea1"].AxisX.CustomLabels[8].ToolTip = "12 ->20 Inch - Rotten Size Class 4";
	_chFuels1kHr.ChartAreas["ChartArea1"].AxisX.CustomLabels[9].ToolTip = "20+ Inch - Rotten Size Class 5";
	iS_Init = 0;
}

/// <summary>
/// Called from Dispose(true); disposes the designer components, then frees the four history
/// buffers.
/// </summary>
private unsafe void ReleaseResources()
{
	if (components != null)
	{
		components.Dispose();
	}
	Module1.delete(fr_Density);
	Module1.delete(fr_CBD);
	Module1.delete(fr_Basal);
	Module1.delete(fr_AvailFuel);
}

/// <summary>
/// The series names Series1 to Series4 and the area name ChartArea1 set here are the keys Update
/// and StandWatch_CBC look up. The combo box item strings are compared verbatim in StandWatch_CBC,
/// so renaming any of them breaks those lookups.
/// </summary>
public void InitializeComponent()
{
    components = new System.ComponentModel.Container();
    ChartArea chartArea1 = new ChartArea();
    CustomLabel customLabel1 = new CustomLabel();
    CustomLabel customLabel2 = new CustomLabel();
    CustomLabel customLabel3 = new CustomLabel();
    CustomLabel customLabel4 = new CustomLabel();
    Legend legend1 = new Legend();
    Series series1 = new Series();
    Series series2 = new Series();
    Series series3 = new Series();
    Series series4 = new Series();
    Title title1 = new Title();
    ChartArea chartArea2 = new ChartArea();
    ChartArea chartArea3 = new ChartArea();
    ChartArea chartArea4 = new ChartArea();
    Legend legend2 = new Legend();
    Series series5 = new Series();
    Series series6 = new Series();
    Series series7 = new Series();
    ChartArea chartArea5 = new ChartArea();
    Legend legend3 = new Legend();
    Series series8 = new Series();
    Series series9 = new Series();
    ChartArea chartArea6 = new ChartArea();
    Legend legend4 = new Legend();
    Series series10 = new Series();
    Series series11 = new Series();
    Title title2 = new Title();
    ChartArea chartArea7 = new ChartArea();
    Legend legend5 = new Legend();
    Series series12 = new Series();
    Series series13 = new Series();
    Series series14 = new Series();
    Series series15 = new Series();
    Title title3 = new Title();
    Title title4 = new Title();
    Title title5 = new Title();
    Title title6 = new Title();
    ChartArea chartArea8 = new ChartArea();
    Legend legend6 = new Legend();
    Series series16 = new Series();
    ChartArea chartArea9 = new ChartArea();
    Legend legend7 = new Legend();
    Series series17 = new Series();
    ChartArea chartArea10 = new ChartArea();
    Legend legend8 = new Legend();
    Series series18 = new Series();
    ChartArea chartArea11 = new ChartArea();
    Legend legend9 = new Legend();
    Series series19 = new Series();
    ChartArea chartArea12 = new ChartArea();
    Legend legend10 = new Legend();
    Series series20 = new Series();
    ChartArea chartArea13 = new ChartArea();
    Legend legend11 = new Legend();
    Series series21 = new Series();
    _chFuels = new Chart();
    label2 = new Label();
    chart2 = new Chart();
    _chMortality = new Chart();
    _chStandWatch = new Chart();
    _cbStandWatch = new ComboBox();
    _btStandWatchReset = new Button();
    _chFuels1kHr = new Chart();
    label6 = new Label();
    label7 = new Label();
    label8 = new Label();
    label9 = new Label();
    _txBoardFeet = new TextBox();
    _txCubicFeet = new TextBox();
    _txMerchantable = new TextBox();
    label10 = new Label();
    _chAvailFuel = new Chart();
    label11 = new Label();
    _txAvailFuelChart = new TextBox();
    _chCover = new Chart();
    _txCoverChart = new TextBox();
    label12 = new Label();
    _chDensity = new Chart();
    _chBasal = new Chart();
    label13 = new Label();
    label14 = new Label();
    _txDensity = new TextBox();
    _txBasalArea = new TextBox();
    label5 = new Label();
    label15 = new Label();
    _chCBD = new Chart();
    _txCBD = new TextBox();
    _cmenuGraph = new ContextMenuStrip(components);
    Print = new ToolStripMenuItem();
    PrintPreview = new ToolStripMenuItem();
    PrintPageSetup = new ToolStripMenuItem();
    saveToolStripMenuItem = new ToolStripMenuItem();
    saveToClipboardToolStripMenuItem = new ToolStripMenuItem();
    toolTip1 = new ToolTip(components);
    _txExcdStemDen = new TextBox();
    label16 = new Label();
    _chExcdStemDen = new Chart();
    label17 = new Label();
    label1 = new Label();
    _btQuickRef = new Button();
    _cbFixAxis = new CheckBox();
    ((System.ComponentModel.ISupportInitialize)_chFuels).BeginInit();
    ((System.ComponentModel.ISupportInitialize)chart2).BeginInit();
    ((System.ComponentModel.ISupportInitialize)_chMortality).BeginInit();
    ((System.ComponentModel.ISupportInitialize)_chStandWatch).BeginInit();
    ((System.ComponentModel.ISupportInitialize)_chFuels1kHr).BeginInit();
    ((System.ComponentModel.ISupportInitialize)_chAvailFuel).BeginInit();
    ((System.ComponentModel.ISupportInitialize)_chCover).BeginInit();
    ((System.ComponentModel.ISupportInitialize)_chDensity).BeginInit();
    ((System.ComponentModel.ISupportInitialize)_chBasal).BeginInit();
    ((System.ComponentModel.ISupportInitialize)_chCBD).BeginInit();
    _cmenuGraph.SuspendLayout();
    ((System.ComponentModel.ISupportInitialize)_chExcdStemDen).BeginInit();
    this.SuspendLayout();
    // 
    // _chFuels
    // 
    _chFuels.BorderlineColor = Color.Black;
    _chFuels.BorderlineDashStyle = ChartDashStyle.Solid;
    chartArea1.Area3DStyle.Enable3D = true;
    chartArea1.Area3DStyle.Inclination = 10;
    chartArea1.Area3DStyle.IsClustered = true;
    chartArea1.Area3DStyle.Rotation = 10;
    customLabel1.ForeColor = Color.Black;
    customLabel1.GridTicks = GridTickTypes.Gridline;
    customLabel1.Text = "Litter";
    customLabel1.ToolTip = "Litter Fuels";
    customLabel1.ToPosition = 2;
    customLabel2.ForeColor = Color.Black;
    customLabel2.FromPosition = 1;
    customLabel2.GridTicks = GridTickTypes.Gridline;
    customLabel2.Text = "1 Hr";
    customLabel2.ToolTip = "1 Hour 0 -> 1/4 inch ";
    customLabel2.ToPosition = 3;
    customLabel3.ForeColor = Color.FromArgb(64, 64, 64);
    customLabel3.FromPosition = 1.6;
    customLabel3.GridTicks = GridTickTypes.Gridline;
    customLabel3.Text = "10 Hr";
    customLabel3.ToolTip = "10 Hour, 1/4 -> 1.0 inch";
    customLabel3.ToPosition = 4.5;
    customLabel4.ForeColor = Color.FromArgb(64, 64, 64);
    customLabel4.FromPosition = 2.3;
    customLabel4.GridTicks = GridTickTypes.Gridline;
    customLabel4.Text = "100 Hr";
    customLabel4.ToolTip = "100 Hour, 1 -> 3 inch";
    customLabel4.ToPosition = 6;
    chartArea1.AxisX.CustomLabels.Add(customLabel1);
    chartArea1.AxisX.CustomLabels.Add(customLabel2);
    chartArea1.AxisX.CustomLabels.Add(customLabel3);
    chartArea1.AxisX.CustomLabels.Add(customLabel4);
    chartArea1.AxisX.IsLabelAutoFit = false;
    chartArea1.AxisX.MajorGrid.Enabled = false;
    chartArea1.AxisX.MajorTickMark.Enabled = false;
    chartArea1.AxisX.TitleAlignment = StringAlignment.Near;
    chartArea1.AxisX2.LabelStyle.Enabled = false;
    chartArea1.AxisX2.MajorGrid.Enabled = false;
    chartArea1.AxisX2.MajorTickMark.Enabled = false;
    chartArea1.AxisY.Title = "Tons Per Acre";
    chartArea1.BackColor = Color.White;
    chartArea1.Name = "ChartArea1";
    chartArea1.Position.Auto = false;
    chartArea1.Position.Height = 80F;
    chartArea1.Position.Width = 94F;
    chartArea1.Position.X = 3F;
    chartArea1.Position.Y = 10F;
    _chFuels.ChartAreas.Add(chartArea1);
    legend1.LegendStyle = LegendStyle.Row;
    legend1.Name = "Legend1";
    legend1.Position.Auto = false;
    legend1.Position.Height = 10F;
    legend1.Position.Width = 100F;
    legend1.Position.Y = 90F;
    _chFuels.Legends.Add(legend1);
    _chFuels.Location = new Point(6, 11);
    _chFuels.Margin = new Padding(2);
    _chFuels.Name = "_chFuels";
    series1.ChartArea = "ChartArea1";
    series1.Color = Color.FromArgb(128, 255, 128);
    series1.CustomProperties = "DrawSideBySide=True";
    series1.Legend = "Legend1";
    series1.LegendText = "Pretreat";
    series1.Name = "Series1";
    series1.ToolTip = "#VAL{G3}  tons - #LEGENDTEXT";
    series2.ChartArea = "ChartArea1";
    series2.Color = Color.FromArgb(0, 192, 0);
    series2.CustomProperties = "DrawSideBySide=True";
    series2.Legend = "Legend1";
    series2.LegendText = "Post Thin/Prun";
    series2.Name = "Series2";
    series2.ToolTip = "#VAL{G3}  tons - #LEGENDTEXT";
    series3.ChartArea = "ChartArea1";
    series3.Color = Color.Green;
    series3.CustomProperties = "DrawSideBySide=True";
    series3.Legend = "Legend1";
    series3.LegendText = "Post Pile";
    series3.Name = "Series3";
    series3.ToolTip = "#VAL{G3}  tons - #LEGENDTEXT";
    series4.ChartArea = "ChartArea1";
    series4.Color = Color.FromArgb(0, 64, 0);
    series4.CustomProperties = "DrawSideBySide=True";
    series4.Legend = "Legend1";
    series4.LegendText = "Post Burn";
    series4.Name = "Series4";
    series4.ToolTip = "#VAL{G3}  tons - #LEGENDTEXT";
    _chFuels.Series.Add(series1);
    _chFuels.Series.Add(series2);
    _chFuels.Series.Add(series3);
    _chFuels.Series.Add(series4);
    _chFuels.Size = new Size(331, 330);
    _chFuels.TabIndex = 2;
    _chFuels.Text = "chart1";
    title1.Font = new Font("Microsoft Sans Serif", 9.75F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(0)));
    title1.Name = "Title1";
    title1.Text = "Fine Fuels";
    _chFuels.Titles.Add(title1);
    _chFuels.MouseClick += new MouseEventHandler(this._chFuels_MouseClick);
    // 
    // label2
    // 
    label2.AutoSize = true;
    label2.Font = new Font("Microsoft Sans Serif", 12F, FontStyle.Bold | FontStyle.Italic, GraphicsUnit.Point, ((byte)(0)));
    label2.Location = new Point(610, 355);
    label2.Margin = new Padding(2, 0, 2, 0);
    label2.Name = "label2";
    label2.Size = new Size(113, 20);
    label2.TabIndex = 5;
    label2.Text = "Stand Watch";
    // 
    // chart2
    // 
    chart2.BackColor = Color.Transparent;
    chartArea2.AxisX.TextOrientation = TextOrientation.Horizontal;
    chartArea2.AxisX.Title = "Board Feet";
    chartArea2.BackColor = Color.Transparent;
    chartArea2.Name = "ChartArea1";
    chartArea3.BackColor = Color.Transparent;
    chartArea3.Name = "ChartArea2";
    chartArea4.BackColor = Color.Transparent;
    chartArea4.Name = "ChartArea3";
    chart2.ChartAreas.Add(chartArea2);
    chart2.ChartAreas.Add(chartArea3);
    chart2.ChartAreas.Add(chartArea4);
    legend2.Enabled = false;
    legend2.Name = "Legend1";
    chart2.Legends.Add(legend2);
    chart2.Location = new Point(354, 384);
    chart2.Margin = new Padding(2);
    chart2.Name = "chart2";
    chart2.Palette = ChartColorPalette.None;
    chart2.PaletteCustomColors = new Color[] {
        Color.DarkGoldenrod,
        Color.NavajoWhite};
    series5.BorderColor = Color.Green;
    series5.ChartArea = "ChartArea1";
    series5.ChartType = SeriesChartType.Pie;
    series5.Color = Color.FromArgb(0, 192, 0);
    series5.Legend = "Legend1";
    series5.LegendText = "Standing";
    series5.Name = "Series1";
    series6.BorderColor = Color.Green;
    series6.ChartArea = "ChartArea2";
    series6.ChartType = SeriesChartType.Pie;
    series6.Legend = "Legend1";
    series6.LegendText = "CO2";
    series6.Name = "Series2";
    series7.BorderColor = Color.Green;
    series7.ChartArea = "ChartArea3";
    series7.ChartType = SeriesChartType.Pie;
    series7.Legend = "Legend1";
    series7.Name = "Series3";
    chart2.Series.Add(series5);
    chart2.Series.Add(series6);
    chart2.Series.Add(series7);
    chart2.Size = new Size(82, 228);
    chart2.TabIndex = 6;
    chart2.Text = "chart2";
    // 
    // _chMortality
    // 
    chartArea5.Name = "ChartArea1";
    _chMortality.ChartAreas.Add(chartArea5);
    legend3.Name = "Legend1";
    _chMortality.Legends.Add(legend3);
    _chMortality.Location = new Point(9, 647);
    _chMortality.Margin = new Padding(2);
    _chMortality.Name = "_chMortality";
    series8.ChartArea = "ChartArea1";
    series8.ChartType = SeriesChartType.Line;
    series8.Legend = "Legend1";
    series8.LegendText = "PIPO";
    series8.Name = "Series1";
    series9.ChartArea = "ChartArea1";
    series9.ChartType = SeriesChartType.Line;
    series9.Legend = "Legend1";
    series9.LegendText = "PSME";
    series9.Name = "Series2";
    _chMortality.Series.Add(series8);
    _chMortality.Series.Add(series9);
    _chMortality.Size = new Size(24, 15);
    _chMortality.TabIndex = 17;
    _chMortality.Text = "chart1";
    _chMortality.Visible = false;
    // 
    // _chStandWatch
    // 
    _chStandWatch.BackImageTransparentColor = Color.Transparent;
    _chStandWatch.BorderlineColor = Color.Black;
    _chStandWatch.BorderlineDashStyle = ChartDashStyle.Solid;
    _chStandWatch.BorderSkin.BackColor = Color.White;
    _chStandWatch.BorderSkin.BackImageTransparentColor = Color.White;
    _chStandWatch.BorderSkin.BackSecondaryColor = Color.White;
    chartArea6.Area3DStyle.Enable3D = true;
    chartArea6.Area3DStyle.Inclination = 10;
    chartArea6.Area3DStyle.IsClustered = true;
    chartArea6.Area3DStyle.LightStyle = LightStyle.Realistic;
    chartArea6.Area3DStyle.Rotation = 10;
    chartArea6.AxisX.Enabled = AxisEnabled.False;
    chartArea6.AxisY2.Enabled = AxisEnabled.False;
    chartArea6.BackColor = Color.Linen;
    chartArea6.Name = "ChartArea1";
    _chStandWatch.ChartAreas.Add(chartArea6);
    legend4.Name = "Legend1";
    _chStandWatch.Legends.Add(legend4);
    _chStandWatch.Location = new Point(520, 386);
    _chStandWatch.Margin = new Padding(2);
    _chStandWatch.Name = "_chStandWatch";
    series10.ChartArea = "ChartArea1";
    series10.CustomProperties = "DrawingStyle=Cylinder";
    series10.IsValueShownAsLabel = true;
    series10.IsVisibleInLegend = false;
    series10.Legend = "Legend1";
    series10.Name = "Series1";
    series11.ChartArea = "ChartArea1";
    series11.CustomProperties = "DrawingStyle=Cylinder";
    series11.IsValueShownAsLabel = true;
    series11.IsVisibleInLegend = false;
    series11.Legend = "Legend1";
    series11.Name = "Series2";
    _chStandWatch.Series.Add(series10);
    _chStandWatch.Series.Add(series11);
    _chStandWatch.Size = new Size(302, 249);
    _chStandWatch.TabIndex = 20;
    _chStandWatch.Text = "Pre Post Comparision";
    title2.Font = new Font("Microsoft Sans Serif", 10.2F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(0)));
    title2.Name = "Title1";
    title2.ShadowColor = Color.FromArgb(64, 64, 64);
    title2.ShadowOffset = -1;
    title2.Text = "Pre - Post Treatment";
    title2.TextStyle = TextStyle.Shadow;
    _chStandWatch.Titles.Add(title2);
    _chStandWatch.MouseClick += new MouseEventHandler(this._chFuels_MouseClick);
    // 
    // _cbStandWatch
    // 
    _cbStandWatch.BackColor = SystemColors.Info;
    _cbStandWatch.FormattingEnabled = true;
    _cbStandWatch.Items.AddRange(new object[] {
            "CanopyFuelLoad",
            "CanopyBulkDensity",
            "TreeDensity",
            "BasalArea"});
    _cbStandWatch.Location = new Point(560, 639);
    _cbStandWatch.Margin = new Padding(2);
    _cbStandWatch.Name = "_cbStandWatch";
    _cbStandWatch.Size = new Size(124, 21);
    _cbStandWatch.TabIndex = 21;
    _cbStandWatch.SelectedIndexChanged += new EventHandler(this._cbStandWatch_SelectedIndexChanged);
    // 
    // _btStandWatchReset
    // 
    _btStandWatchReset.Location = new Point(711, 639);
    _btStandWatchReset.Margin = new Padding(2);
    _btStandWatchReset.Name = "_btStandWatchReset";
    _btStandWatchReset.Size = new Size(48, 23);
    _btStandWatchReset.TabIndex = 22;
    _btStandWatchReset.Text = "Reset";
    _btStandWatchReset.UseVisualStyleBackColor = true;
    _btStandWatchReset.Click += new EventHandler(this._btStandWatchReset_Click);
    // 
    // _chFuels1kHr
    // 
    _chFuels1kHr.BorderlineColor = Color.Black;
    _chFuels1kHr.BorderlineDashStyle = ChartDashStyle.Solid;
    chartArea7.Area3DStyle.Enable3D = true;
    chartArea7.Area3DStyle.Inclination = 10;
    chartArea7.Area3DStyle.IsClustered = true;
    chartArea7.Area3DStyle.Rotation = 10;
    chartArea7.AxisX.IsLabelAutoFit = false;
    chartArea7.AxisX.MajorGrid.Enabled = false;
    chartArea7.AxisX.MajorTickMark.Enabled = false;
    chartArea7.AxisY.Title = "Tons Per Acre";
    chartArea7.BackColor = Color.White;
    chartArea7.Name = "ChartArea1";
    chartArea7.Position.Auto = false;
    chartArea7.Position.Height = 80F;
    chartArea7.Position.Width = 94F;
    chartArea7.Position.X = 3F;
    chartArea7.Position.Y = 10F;
    _chFuels1kHr.ChartAreas.Add(chartArea7);
    legend5.LegendStyle = LegendStyle.Row;
    legend5.Name = "Legend1";
    legend5.Position.Auto = false;
    legend5.Position.Height = 10F;
    legend5.Position.Width = 95.2F;
    legend5.Position.X = 4.8F;
    legend5.Position.Y = 90F;
    _chFuels1kHr.Legends.Add(legend5);
    _chFuels1kHr.Location = new Point(344, 11);
    _chFuels1kHr.Margin = new Padding(2);
    _chFuels1kHr.Name = "_chFuels1kHr";
    series12.ChartArea = "ChartArea1";
    series12.Color = Color.FromArgb(128, 255, 128);
    series12.CustomProperties = "DrawSideBySide=True";
    series12.Legend = "Legend1";
    series12.LegendText = "Pretreat";
    series12.Name = "Series1";
    series12.ToolTip = "#VAL{G3}  tons - #LEGENDTEXT";
    series13.ChartArea = "ChartArea1";
    series13.Color = Color.FromArgb(0, 192, 0);
    series13.CustomProperties = "DrawSideBySide=True";
    series13.Legend = "Legend1";
    series13.LegendText = "Post Thin/Prun";
    series13.LegendToolTip = "Pretreatment plus any slash that was created during a treatment";
    series13.Name = "Series2";
    series13.ToolTip = "#VAL{G3}  tons - #LEGENDTEXT";
    series14.ChartArea = "ChartArea1";
    series14.Color = Color.Green;
    series14.CustomProperties = "DrawSideBySide=True";
    series14.Legend = "Legend1";
    series14.LegendText = "Post Pile";
    series14.Name = "Series3";
    series14.ToolTip = "#VAL{G3}  tons - #LEGENDTEXT";
    series15.ChartArea = "ChartArea1";
    series15.Color = Color.FromArgb(0, 64, 0);
    series15.CustomProperties = "DrawSideBySide=True";
    series15.Legend = "Legend1";
    series15.LegendText = "Post Burn";
    series15.Name = "Series4";
    series15.ToolTip = "#VAL{G3}  tons - #LEGENDTEXT";
    _chFuels1kHr.Series.Add(series12);
    _chFuels1kHr.Series.Add(series13);
    _chFuels1kHr.Series.Add(series14);
    _chFuels1kHr.Series.Add(series15);
    _chFuels1kHr.Size = new Size(492, 330);
    _chFuels1kHr.TabIndex = 23;
    _chFuels1kHr.Text = "chart1";
    title3.Font = new Font("Microsoft Sans Serif", 9.75F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(0)));
    title3.Name = "Title1";
    title3.Position.Auto = false;
    title3.Position.Width = 70F;
    title3.Position.Y = 90F;
    title3.Text = "Sound ";
    title3.TextOrientation = TextOrientation.Horizontal;
    title4.Font = new Font("Microsoft Sans Serif", 9.75F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(0)));
    title4.Name = "Title2";
    title4.Position.Auto = false;
    title4.Position.Height = 3.945397F;
    title4.Position.Width = 52F;
    title4.Position.X = 48F;
    title4.Position.Y = 88F;
    title4.Text = "Rotten";
    title5.Font = new Font("Microsoft Sans Serif", 9.75F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(0)));
    title5.Name = "Title3";
    title5.Text = "Coarse Fuels";
    title6.Font = new Font("Microsoft Sans Serif", 9.75F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(0)));
    title6.Name = "Title4";
    title6.Position.Auto = false;
    title6.Position.Height = 3.669579F;
    title6.Position.Width = 80F;
    title6.Position.X = 10F;
    title6.Position.Y = 8F;
    title6.Text = "1000 Hour";
    _chFuels1kHr.Titles.Add(title3);
    _chFuels1kHr.Titles.Add(title4);
    _chFuels1kHr.Titles.Add(title5);
    _chFuels1kHr.Titles.Add(title6);
    _chFuels1kHr.MouseClick += new MouseEventHandler(this._chFuels_MouseClick);
    // 
    // label6
    // 
    label6.AutoSize = true;
    label6.Font = new Font("Microsoft Sans Serif", 10.8F, FontStyle.Bold | FontStyle.Italic, GraphicsUnit.Point, ((byte)(0)));
    label6.Location = new Point(334, 364);
    label6.Margin = new Padding(2, 0, 2, 0);
    label6.Name = "label6";
    label6.Size = new Size(121, 18);
    label6.TabIndex = 25;
    label6.Text = "Timber Volume";
    // 
    // label7
    // 
    label7.AutoSize = true;
    label7.Location = new Point(430, 408);
    label7.Margin = new Padding(2, 0, 2, 0);
    label7.Name = "label7";
    label7.Size = new Size(80, 13);
    label7.TabIndex = 26;
    label7.Text = "Merch Board Ft";
    // 
    // label8
    // 
    label8.AutoSize = true;
    label8.Location = new Point(436, 483);
    label8.Margin = new Padding(2, 0, 2, 0);
    label8.Name = "label8";
    label8.Size = new Size(58, 13);
    label8.TabIndex = 27;
    label8.Text = "Cubic Feet";
    // 
    // label9
    // 
    label9.AutoSize = true;
    label9.Location = new Point(436, 553);
    label9.Margin = new Padding(2, 0, 2, 0);
    label9.Name = "label9";
    label9.Size = new Size(67, 13);
    label9.TabIndex = 28;
    label9.Text = "Merch Cubic";
    // 
    // _txBoardFeet
    // 
    _txBoardFeet.BackColor = SystemColors.InactiveBorder;
    _txBoardFeet.Location = new Point(452, 425);
    _txBoardFeet.Margin = new Padding(2);
    _txBoardFeet.Name = "_txBoardFeet";
    _txBoardFeet.ReadOnly = true;
    _txBoardFeet.Size = new Size(24, 20);
    _txBoardFeet.TabIndex = 29;
    _txBoardFeet.TextAlign = HorizontalAlignment.Center;
    // 
    // _txCubicFeet
    // 
    _txCubicFeet.BackColor = SystemColors.InactiveBorder;
    _txCubicFeet.Location = new Point(452, 502);
    _txCubicFeet.Margin = new Padding(2);
    _txCubicFeet.Name = "_txCubicFeet";
    _txCubicFeet.ReadOnly = true;
    _txCubicFeet.Size = new Size(24, 20);
    _txCubicFeet.TabIndex = 30;
    _txCubicFeet.TextAlign = HorizontalAlignment.Center;
    // 
    // _txMerchantable
    // 
    _txMerchantable.BackColor = SystemColors.InactiveBorder;
    _txMerchantable.Location = new Point(452, 572);
    _txMerchantable.Margin = new Padding(2);
    _txMerchantable.Name = "_txMerchantable";
    _txMerchantable.ReadOnly = true;
    _txMerchantable.Size = new Size(26, 20);
    _txMerchantable.TabIndex = 31;
    _txMerchantable.TextAlign = HorizontalAlignment.Center;
    // 
    // label10
    // 
    label10.AutoSize = true;
    label10.BackColor = Color.DarkGoldenrod;
    label10.Font = new Font("Microsoft Sans Serif", 9F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(0)));
    label10.Location = new Point(352, 620);
    label10.Margin = new Padding(2, 0, 2, 0);
    label10.Name = "label10";
    label10.Size = new Size(103, 15);
    label10.TabIndex = 32;
    label10.Text = "( % harvested )";
    // 
    // _chAvailFuel
    // 
    _chAvailFuel.BackColor = SystemColors.Control;
    chartArea8.BackColor = Color.Transparent;
    chartArea8.Name = "ChartArea1";
    _chAvailFuel.ChartAreas.Add(chartArea8);
    legend6.Enabled = false;
    legend6.Name = "Legend1";
    _chAvailFuel.Legends.Add(legend6);
    _chAvailFuel.Location = new Point(78, 405);
    _chAvailFuel.Margin = new Padding(2);
    _chAvailFuel.Name = "_chAvailFuel";
    _chAvailFuel.Palette = ChartColorPalette.None;
    _chAvailFuel.PaletteCustomColors = new Color[] {
        Color.DarkGoldenrod,
        Color.PaleGreen};
    series16.BorderColor = Color.Green;
    series16.ChartArea = "ChartArea1";
    series16.ChartType = SeriesChartType.Pie;
    series16.Legend = "Legend1";
    series16.Name = "Series1";
    _chAvailFuel.Series.Add(series16);
    _chAvailFuel.Size = new Size(78, 90);
    _chAvailFuel.TabIndex = 33;
    _chAvailFuel.Text = "chart1";
    // 
    // label11
    // 
    label11.AutoSize = true;
    label11.Font = new Font("Microsoft Sans Serif", 9F, FontStyle.Bold | FontStyle.Italic, GraphicsUnit.Point, ((byte)(0)));
    label11.Location = new Point(50, 388);
    label11.Margin = new Padding(2, 0, 2, 0);
    label11.Name = "label11";
    label11.Size = new Size(126, 15);
    label11.TabIndex = 34;
    label11.Text = "Canopy Fuel Load ";
    // 
    // _txAvailFuelChart
    // 
    _txAvailFuelChart.BackColor = SystemColors.InactiveBorder;
    _txAvailFuelChart.Location = new Point(156, 440);
    _txAvailFuelChart.Margin = new Padding(2);
    _txAvailFuelChart.Name = "_txAvailFuelChart";
    _txAvailFuelChart.ReadOnly = true;
    _txAvailFuelChart.Size = new Size(23, 20);
    _txAvailFuelChart.TabIndex = 35;
    _txAvailFuelChart.TextAlign = HorizontalAlignment.Center;
    // 
    // _chCover
    // 
    _chCover.BackColor = Color.Transparent;
    chartArea9.BackColor = Color.Transparent;
    chartArea9.Name = "ChartArea1";
    _chCover.ChartAreas.Add(chartArea9);
    legend7.Enabled = false;
    legend7.Name = "Legend1";
    _chCover.Legends.Add(legend7);
    _chCover.Location = new Point(133, 524);
    _chCover.Margin = new Padding(2);
    _chCover.Name = "_chCover";
    _chCover.Palette = ChartColorPalette.None;
    _chCover.PaletteCustomColors = new Color[] {
        Color.DarkGoldenrod,
        Color.PaleGreen};
    series17.BorderColor = Color.Green;
    series17.ChartArea = "ChartArea1";
    series17.ChartType = SeriesChartType.Pie;
    series17.Legend = "Legend1";
    series17.Name = "Series1";
    _chCover.Series.Add(series17);
    _chCover.Size = new Size(78, 90);
    _chCover.TabIndex = 36;
    _chCover.Text = "chart1";
    // 
    // _txCoverChart
    // 
    _txCoverChart.BackColor = SystemColors.InactiveBorder;
    _txCoverChart.Location = new Point(215, 561);
    _txCoverChart.Margin = new Padding(2);
    _txCoverChart.Name = "_txCoverChart";
    _txCoverChart.ReadOnly = true;
    _txCoverChart.Size = new Size(23, 20);
    _txCoverChart.TabIndex = 37;
    _txCoverChart.TextAlign = HorizontalAlignment.Center;
    // 
    // label12
    // 
    label12.AutoSize = true;
    label12.Font = new Font("Microsoft Sans Serif", 9F, FontStyle.Bold | FontStyle.Italic, GraphicsUnit.Point, ((byte)(0)));
    label12.Location = new Point(130, 504);
    label12.Margin = new Padding(2, 0, 2, 0);
    label12.Name = "label12";
    label12.Size = new Size(94, 15);
    label12.TabIndex = 38;
    label12.Text = "Canopy Cover";
    // 
    // _chDensity
    // 
    _chDensity.BackColor = SystemColors.Control;
    chartArea10.BackColor = Color.Transparent;
    chartArea10.Name = "ChartArea1";
    _chDensity.ChartAreas.Add(chartArea10);
    legend8.Enabled = false;
    legend8.Name = "Legend1";
    _chDensity.Legends.Add(legend8);
    _chDensity.Location = new Point(24, 524);
    _chDensity.Margin = new Padding(2);
    _chDensity.Name = "_chDensity";
    _chDensity.Palette = ChartColorPalette.None;
    _chDensity.PaletteCustomColors = new Color[] {
        Color.DarkGoldenrod,
        Color.PaleGreen};
    series18.BorderColor = Color.Green;
    series18.ChartArea = "ChartArea1";
    series18.ChartType = SeriesChartType.Pie;
    series18.Legend = "Legend1";
    series18.Name = "Series1";
    _chDensity.Series.Add(series18);
    _chDensity.Size = new Size(78, 90);
    _chDensity.TabIndex = 39;
    _chDensity.Text = "chart1";
    // 
    // _chBasal
    // 
    _chBasal.BackColor = Color.Transparent;
    chartArea11.BackColor = Color.Transparent;
    chartArea11.Name = "ChartArea1";
    _chBasal.ChartAreas.Add(chartArea11);
    legend9.Enabled = false;
    legend9.Name = "Legend1";
    _chBasal.Legends.Add(legend9);
    _chBasal.Location = new Point(243, 522);
    _chBasal.Margin = new Padding(2);
    _chBasal.Name = "_chBasal";
    _chBasal.Palette = ChartColorPalette.None;
    _chBasal.PaletteCustomColors = new Color[] {
        Color.DarkGoldenrod,
        Color.PaleGreen};
    series19.BorderColor = Color.Green;
    series19.ChartArea = "ChartArea1";
    series19.ChartType = SeriesChartType.Pie;
    series19.Color = Color.Green;
    series19.Legend = "Legend1";
    series19.Name = "Series1";
    _chBasal.Series.Add(series19);
    _chBasal.Size = new Size(78, 90);
    _chBasal.TabIndex = 40;
    _chBasal.Text = "chart1";
    // 
    // label13
    // 
    label13.AutoSize = true;
    label13.Font = new Font("Microsoft Sans Serif", 9F, FontStyle.Bold | FontStyle.Italic, GraphicsUnit.Point, ((byte)(0)));
    label13.Location = new Point(21, 504);
    label13.Margin = new Padding(2, 0, 2, 0);
    label13.Name = "label13";
    label13.Size = new Size(87, 15);
    label13.TabIndex = 41;
    label13.Text = "Tree Density";
    // 
    // label14
    // 
    label14.AutoSize = true;
    label14.Font = new Font("Microsoft Sans Serif", 9F, FontStyle.Bold | FontStyle.Italic, GraphicsUnit.Point, ((byte)(0)));
    label14.Location = new Point(245, 502);
    label14.Margin = new Padding(2, 0, 2, 0);
    label14.Name = "label14";
    label14.Size = new Size(76, 15);
    label14.TabIndex = 42;
    label14.Text = "Basal Area";
    // 
    // _txDensity
    // 
    _txDensity.BackColor = SystemColors.InactiveBorder;
    _txDensity.Location = new Point(106, 561);
    _txDensity.Margin = new Padding(2);
    _txDensity.Name = "_txDensity";
    _txDensity.ReadOnly = true;
    _txDensity.Size = new Size(23, 20);
    _txDensity.TabIndex = 43;
    _txDensity.TextAlign = HorizontalAlignment.Right;
    // 
    // _txBasalArea
    // 
    _txBasalArea.BackColor = SystemColors.InactiveBorder;
    _txBasalArea.Location = new Point(325, 561);
    _txBasalArea.Margin = new Padding(2);
    _txBasalArea.Name = "_txBasalArea";
    _txBasalArea.ReadOnly = true;
    _txBasalArea.Size = new Size(23, 20);
    _txBasalArea.TabIndex = 44;
    _txBasalArea.TextAlign = HorizontalAlignment.Center;
    // 
    // label5
    // 
    label5.AutoSize = true;
    label5.Font = new Font("Microsoft Sans Serif", 10.8F, FontStyle.Bold | FontStyle.Italic, GraphicsUnit.Point, ((byte)(0)));
    label5.Location = new Point(120, 364);
    label5.Margin = new Padding(2, 0, 2, 0);
    label5.Name = "label5";
    label5.Size = new Size(167, 18);
    label5.TabIndex = 45;
    label5.Text = "Stand Measurements";
    // 
    // label15
    // 
    label15.AutoSize = true;
    label15.BackColor = Color.DarkGoldenrod;
    label15.Font = new Font("Microsoft Sans Serif", 9F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(0)));
    label15.Location = new Point(120, 620);
    label15.Margin = new Padding(2, 0, 2, 0);
    label15.Name = "label15";
    label15.Size = new Size(96, 15);
    label15.TabIndex = 46;
    label15.Text = "( % removed )";
    // 
    // _chCBD
    // 
    _chCBD.BackColor = SystemColors.Control;
    chartArea12.BackColor = Color.Transparent;
    chartArea12.BorderWidth = 0;
    chartArea12.Name = "ChartArea1";
    _chCBD.ChartAreas.Add(chartArea12);
    legend10.Enabled = false;
    legend10.Name = "Legend1";
    _chCBD.Legends.Add(legend10);
    _chCBD.Location = new Point(189, 405);
    _chCBD.Margin = new Padding(2);
    _chCBD.Name = "_chCBD";
    _chCBD.Palette = ChartColorPalette.None;
    _chCBD.PaletteCustomColors = new Color[] {
        Color.DarkGoldenrod,
        Color.PaleGreen};
    series20.BorderColor = Color.Green;
    series20.ChartArea = "ChartArea1";
    series20.ChartType = SeriesChartType.Pie;
    series20.Legend = "Legend1";
    series20.Name = "Series1";
    _chCBD.Series.Add(series20);
    _chCBD.Size = new Size(78, 90);
    _chCBD.TabIndex = 47;
    _chCBD.Text = "chart1";
    // 
    // _txCBD
    // 
    _txCBD.BackColor = SystemColors.InactiveBorder;
    _txCBD.Location = new Point(271, 440);
    _txCBD.Margin = new Padding(2);
    _txCBD.Name = "_txCBD";
    _txCBD.ReadOnly = true;
    _txCBD.Size = new Size(23, 20);
    _txCBD.TabIndex = 48;
    _txCBD.TextAlign = HorizontalAlignment.Center;
    // 
    // _cmenuGraph
    // 
    _cmenuGraph.Items.AddRange(new ToolStripItem[] {
            Print,
            PrintPreview,
            PrintPageSetup,
            saveToolStripMenuItem,
            saveToClipboardToolStripMenuItem});
    _cmenuGraph.Name = "_cmenuGraph";
    _cmenuGraph.Size = new Size(162, 114);
    _cmenuGraph.MouseClick += new MouseEventHandler(this._cmenuGraph_MouseClick);
    // 
    // Print
    // 
    Print.Name = "Print";
    Print.Size = new Size(161, 22);
    Print.Text = "Print";
    Print.Click += new EventHandler(this.Print_Click);
    // 
    // PrintPreview
    // 
    PrintPreview.Name = "PrintPreview";
    PrintPreview.Size = new Size(161, 22);
    PrintPreview.Text = "Print Preview";
    PrintPreview.Click += new EventHandler(this.Print_Click);
    // 
    // PrintPageSetup
    // 
    PrintPageSetup.Name = "PrintPageSetup";
    PrintPageSetup.Size = new Size(161, 22);
    PrintPageSetup.Text = "Print Page Setup";
    PrintPageSetup.Click += new EventHandler(this.Print_Click);
    // 
    // saveToolStripMenuItem
    // 
    saveToolStripMenuItem.Name = "saveToolStripMenuItem";
    saveToolStripMenuItem.Size = new Size(161, 22);
    saveToolStripMenuItem.Text = "Save To File";
    saveToolStripMenuItem.Click += new EventHandler(this.Print_Click);
    // 
    // saveToClipboardToolStripMenuItem
    // 
    saveToClipboardToolStripMenuItem.Name = "saveToClipboardToolStripMenuItem";
    saveToClipboardToolStripMenuItem.Size = new Size(161, 22);
    saveToClipboardToolStripMenuItem.Text = "Save To Clipboard";
    saveToClipboardToolStripMenuItem.Click += new EventHandler(this.Print_Click);
    // 
    // _txExcdStemDen
    // 
    _txExcdStemDen.BackColor = SystemColors.InactiveCaptionText;
    _txExcdStemDen.Location = new Point(124, 647);
    _txExcdStemDen.Margin = new Padding(2);
    _txExcdStemDen.Name = "_txExcdStemDen";
    _txExcdStemDen.ReadOnly = true;
    _txExcdStemDen.Size = new Size(23, 20);
    _txExcdStemDen.TabIndex = 51;
    _txExcdStemDen.TextAlign = HorizontalAlignment.Center;
    _txExcdStemDen.Visible = false;
    // 
    // label16
    // 
    label16.AutoSize = true;
    label16.Font = new Font("Microsoft Sans Serif", 9F, FontStyle.Bold | FontStyle.Italic, GraphicsUnit.Point, ((byte)(0)));
    label16.Location = new Point(160, 648);
    label16.Margin = new Padding(2, 0, 2, 0);
    label16.Name = "label16";
    label16.Size = new Size(119, 15);
    label16.TabIndex = 50;
    label16.Text = "Excd Stem Denity";
    label16.Visible = false;
    // 
    // _chExcdStemDen
    // 
    _chExcdStemDen.BackColor = Color.FromArgb(0, 192, 192);
    chartArea13.BackColor = Color.FromArgb(0, 192, 192);
    chartArea13.Name = "ChartArea1";
    _chExcdStemDen.ChartAreas.Add(chartArea13);
    legend11.Enabled = false;
    legend11.Name = "Legend1";
    _chExcdStemDen.Legends.Add(legend11);
    _chExcdStemDen.Location = new Point(42, 648);
    _chExcdStemDen.Margin = new Padding(2);
    _chExcdStemDen.Name = "_chExcdStemDen";
    _chExcdStemDen.Palette = ChartColorPalette.None;
    _chExcdStemDen.PaletteCustomColors = new Color[] {
        Color.DarkGoldenrod,
        Color.PaleGreen};
    series21.BorderColor = Color.Green;
    series21.ChartArea = "ChartArea1";
    series21.ChartType = SeriesChartType.Pie;
    series21.Legend = "Legend1";
    series21.Name = "Series1";
    _chExcdStemDen.Series.Add(series21);
    _chExcdStemDen.Size = new Size(78, 90);
    _chExcdStemDen.TabIndex = 49;
    _chExcdStemDen.Text = "chart1";
    _chExcdStemDen.Visible = false;
    // 
    // label17
    // 
    label17.AutoSize = true;
    label17.Font = new Font("Microsoft Sans Serif", 9F, FontStyle.Bold | FontStyle.Italic, GraphicsUnit.Point, ((byte)(0)));
    label17.Location = new Point(180, 388);
    label17.Margin = new Padding(2, 0, 2, 0);
    label17.Name = "label17";
    label17.Size = new Size(141, 15);
    label17.TabIndex = 52;
    label17.Text = "Canopy Bulk Density ";
    // 
    // label1
    // 
    label1.AutoSize = true;
    label1.Font = new Font("Microsoft Sans Serif", 8.25F, FontStyle.Italic, GraphicsUnit.Point, ((byte)(0)));
    label1.Location = new Point(290, 343);
    label1.Name = "label1";
    label1.Size = new Size(212, 13);
    label1.TabIndex = 53;
    label1.Text = "( right mouse click on fuel graph for options)";
    // 
    // _btQuickRef
    // 
    _btQuickRef.Location = new Point(366, 645);
    _btQuickRef.Name = "_btQuickRef";
    _btQuickRef.Size = new Size(100, 23);
    _btQuickRef.TabIndex = 54;
    _btQuickRef.Text = "Quick Reference";
    _btQuickRef.UseVisualStyleBackColor = true;
    _btQuickRef.Click += new EventHandler(this._btQuickRef_Click);
    // 
    // _cbFixAxis
    // 
    _cbFixAxis.AutoSize = true;
    _cbFixAxis.Font = new Font("Microsoft Sans Serif", 8.25F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(0)));
    _cbFixAxis.Location = new Point(12, 352);
    _cbFixAxis.Name = "_cbFixAxis";
    _cbFixAxis.Size = new Size(83, 17);
    _cbFixAxis.TabIndex = 55;
    _cbFixAxis.Text = "Fixed Axis";
    _cbFixAxis.UseVisualStyleBackColor = true;
    // 
    // GraphForm
    // 
    this.AutoScaleDimensions = new SizeF(6F, 13F);
    this.AutoScaleMode = AutoScaleMode.Font;
    this.BackColor = SystemColors.Control;
    this.ClientSize = new Size(852, 688);
    this.Controls.Add(this._cbFixAxis);
    this.Controls.Add(this._btQuickRef);
    this.Controls.Add(this.label17);
    this.Controls.Add(this.label1);
    this.Controls.Add(this._txExcdStemDen);
    this.Controls.Add(this.label16);
    this.Controls.Add(this._chExcdStemDen);
    this.Controls.Add(this._chAvailFuel);
    this.Controls.Add(this.label15);
    this.Controls.Add(this.label5);
    this.Controls.Add(this._txCBD);
    this.Controls.Add(this.label14);
    this.Controls.Add(this._chCBD);
    this.Controls.Add(this._txBasalArea);
    this.Controls.Add(this._txDensity);
    this.Controls.Add(this._chBasal);
    this.Controls.Add(this.label12);
    this.Controls.Add(this._txCoverChart);
    this.Controls.Add(this.label13);
    this.Controls.Add(this._chDensity);
    this.Controls.Add(this._chCover);
    this.Controls.Add(this.label10);
    this.Controls.Add(this._txAvailFuelChart);
    this.Controls.Add(this.label11);
    this.Controls.Add(this._txMerchantable);
    this.Controls.Add(this._txCubicFeet);
    this.Controls.Add(this._txBoardFeet);
    this.Controls.Add(this.label9);
    this.Controls.Add(this.label8);
    this.Controls.Add(this.label7);
    this.Controls.Add(this.label6);
    this.Controls.Add(this._chFuels1kHr);
    this.Controls.Add(this._cbStandWatch);
    this.Controls.Add(this._btStandWatchReset);
    this.Controls.Add(this._chMortality);
    this.Controls.Add(this.chart2);
    this.Controls.Add(this._chStandWatch);
    this.Controls.Add(this.label2);
    this.Controls.Add(this._chFuels);
    this.Margin = new Padding(2);
    this.MaximumSize = new Size(870, 725);
    this.Name = "GraphForm";
    this.Text = "Fuel Calc Graphs";
    this.FormClosing += new FormClosingEventHandler(this.GraphForm_FormClosing);
    ((System.ComponentModel.ISupportInitialize)_chFuels).EndInit();
    ((System.ComponentModel.ISupportInitialize)chart2).EndInit();
    ((System.ComponentModel.ISupportInitialize)_chMortality).EndInit();
    ((System.ComponentModel.ISupportInitialize)_chStandWatch).EndInit();
    ((System.ComponentModel.ISupportInitialize)_chFuels1kHr).EndInit();
    ((System.ComponentModel.ISupportInitialize)_chAvailFuel).EndInit();
    ((System.ComponentModel.ISupportInitialize)_chCover).EndInit();
    ((System.ComponentModel.ISupportInitialize)_chDensity).EndInit();
    ((System.ComponentModel.ISupportInitialize)_chBasal).EndInit();
    ((System.ComponentModel.ISupportInitialize)_chCBD).EndInit();
    _cmenuGraph.ResumeLayout(false);
    ((System.ComponentModel.ISupportInitialize)_chExcdStemDen).EndInit();
    this.ResumeLayout(false);
    this.PerformLayout();

}

public void textBox1_TextChanged(object sender, EventArgs e)
{
}

/// <summary>
/// Hides the form and cancels a user close, so the instance, its fc pointer and its history survive
/// for reuse; closes for other reasons go ahead.
/// </summary>
public void GraphForm_FormClosing(object sender, FormClosingEventArgs e)
{
	Hide();
	e.Cancel = e.CloseReason == CloseReason.UserClosing;
}

public void button1_Click(object sender, EventArgs e)
{
	Hide();
}

public void _btStandWatchReset_Click(object sender, EventArgs e)
{
	ClearStandWatch();
}

/// <summary>
/// Records which of the three charts was clicked so Print_Click acts on it; clicks from any other
/// sender are ignored. Any button but the left opens the context menu at the chart's centre; a 331
/// by 330 chart gives 165, 165.
/// </summary>
public void _chFuels_MouseClick(object sender, MouseEventArgs e)
{
	Chart _chTmp = null;
	bool b = false;

	if (object.ReferenceEquals(sender, _chFuels))
	{
		_chTmp = _chFuels;
		s_PrintGraph = "FineFuel";
        b = true;
	}
	
	if (object.ReferenceEquals(sender, _chFuels1kHr))
	{
		_chTmp = _chFuels1kHr;
		s_PrintGraph = "CoarseFuel";
        b = true;
	}
    
	if (object.ReferenceEquals(sender, _chStandWatch))
	{
		_chTmp = _chStandWatch;
		s_PrintGraph = "StandWatch";
        b = true;
	}
    if( !b) return;
    
    if (e.Button != MouseButtons.Left)
	{
		int x, y;
		x = _chTmp.Size.Width;
        y = _chTmp.Size.Height;
        x = x / 2;
        y = y / 2;
        _cmenuGraph.Show(_chTmp, x, y);
	}
}

public void _cmenuGraph_MouseClick(object sender, MouseEventArgs e)
{
}

public void GraphForm_FormClosed(object sender, FormClosedEventArgs e)
{
	Module1._SetEvent(2);
}

/// <summary>
/// Redraws the stored history for the newly chosen measure.
/// </summary>
public void _cbStandWatch_SelectedIndexChanged(object sender, EventArgs e)
{
	StandWatch_CBC();
}

public void _btQuickRef_Click(object sender, EventArgs e)
{
	QuickReference();
}

public void saveToClipboardToolStripMenuItem_Click(object sender, EventArgs e)
{
}

/// <summary>
/// Releases the unmanaged buffers inside try, so base disposal runs even if releasing throws.
/// </summary>
protected override void Dispose(bool disposing)
{
	if (disposing)
	{
		try
		{
			ReleaseResources();
		}
		finally
		{
			base.Dispose(true);
		}
	}
	else
	{
		base.Dispose(false);
	}
}
}
