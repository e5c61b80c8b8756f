/*
 * Keeps eight unmanaged float buffers of emission samples, one per series, and plots them against
 * burn time on a 3D chart, along with series toggles, axis limits and rotate/tilt controls.
 * Init_Emis allocates and zeroes the buffers from the constructor, and ReleaseResources frees them
 * only through Dispose(true). Update is the entry point: it stores the path, calls Set_FuelCalc,
 * redraws, then calls SetEmiTot. Every series checkbox and the DrawGraph path end in SeriesOnOff,
 * which runs Axis_Mngr before it sets each series' Enabled flag. Closing the window only hides it,
 * so the buffers and counts carry over to the next Update.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using System.Windows.Forms.DataVisualization.Charting;

public unsafe partial class Grap_Emis : Form
{
	/// <summary>
	/// Path handed to Update, stored before any drawing happens.
	/// </summary>
	public string s_PltPth;

	/// <summary>
	/// Unmanaged buffer allocated in Init_Emis and freed in ReleaseResources; DrawGraph treats a
	/// negative entry here as the end of data for every series.
	/// </summary>
	public float* fr_PM25;

	public float* fr_PM10;

	public float* fr_CH4;

	public float* fr_CO2;

	public float* fr_CO;

	public float* fr_NOX;

	public float* fr_SO2;

	/// <summary>
	/// Data for the Intensity series; Max_Emis never looks at it.
	/// </summary>
	public float* fr_Int;

	/// <summary>
	/// Number of entries DrawGraph and Max_Emis read from each buffer; Init_Emis resets it to 0.
	/// </summary>
	public int i_Cnt;

	/// <summary>
	/// Written by DrawGraph from the last plotted x; Init_Emis resets it to 0.
	/// </summary>
	public int i_Minutes;

	/// <summary>
	/// Init_Emis zeroes this group together with the matching f_s fields.
	/// </summary>
	public float f_fPM25;

	public float f_fPM10;

	public float f_fCH4;

	public float f_fCO2;

	public float f_fCO;

	public float f_fNOX;

	public float f_fSO2;

	public float f_sPM25;

	public float f_sPM10;

	public float f_sCH4;

	public float f_sCO2;

	public float f_sCO;

	public float f_sNOX;

	public float f_sSO2;

	public TextBox _txXAxis;

	public TextBox _txYAxis;

	public Label label10;

	public CheckBox _cbFixedAxis;

	public Button _btGE_Draw;

	public Label label12;

	public TextBox _txGEtotPM25;

	public TextBox _txGEtotSO2;

	public TextBox _txGEtotNOX;

	public TextBox _txGEtotCO;

	public TextBox _txGEtotCO2;

	public TextBox _txGEtotCH4;

	public TextBox _txGEtotPM10;

	public Label label13;

	public Label label14;

	public Label label15;

	public Label label16;

	public Label label17;

	public ToolTip toolTip1;

	public ContextMenuStrip _cmenuEmisGraph;

	public ToolStripMenuItem printToolStripMenuItem;

	public ToolStripMenuItem printPreviewToolStripMenuItem;

	public ToolStripMenuItem printPageSetupToolStripMenuItem;

	public ToolStripMenuItem saveToFileToolStripMenuItem;

	public ToolStripMenuItem saveToClipboardToolStripMenuItem;

	public Label _lbEmiPilMes;

	public Label label11;

	public CheckBox _cbGE_PM25;

	public CheckBox _cbGE_PM10;

	public CheckBox _cbGE_CH4;

	public CheckBox _cbGE_CO2;

	public CheckBox _cbGE_CO;

	public CheckBox _cbGE_NOX;

	public CheckBox _cbGE_SO2;

	/// <summary>
	/// Other methods look up this chart's series by the names "PM25", "PM10", "CH4", "CO2", "CO",
	/// "NOX", "SO2" and "Intensity", and its area by "ChartArea1". Renaming one in
	/// InitializeComponent breaks every lookup that uses it.
	/// </summary>
	public Chart _chGrap_Emis;

	/// <summary>
	/// Hidden and unchecked as built, so the Intensity series stays disabled unless code checks
	/// this box.
	/// </summary>
	public CheckBox _cbGE_Intensity;

	/// <summary>
	/// Range is -185 to 185 in steps of 5, one step past ±180, so the ValueChanged handler can see
	/// the overshoot and wrap it.
	/// </summary>
	public NumericUpDown _udRotation;

	public NumericUpDown _upInclination;

	public TextBox _txGEflPM25;

	public TextBox _txGEflCO2;

	public TextBox _txGEflCO;

	public TextBox _txGEflNOX;

	public TextBox _txGEflSO2;

	public TextBox _txGEflCH4;

	public TextBox _txGEflPM10;

	public TextBox _txGEsmPM25;

	public TextBox _txGEsmPM10;

	public TextBox _txGEsmCH4;

	public TextBox _txGEsmCO2;

	public TextBox _txGEsmCO;

	public TextBox _txGEsmNOX;

	public TextBox _txGEsmSO2;

	public Label label1;

	public Label label2;

	public Label label3;

	public Label label4;

	public Label label5;

	public Label label6;

	public Label label7;

	public Label label8;

	public Label label9;

	/// <summary>
	/// Owns toolTip1 and the context menu; ReleaseResources disposes it.
	/// </summary>
	public IContainer components;

	/// <summary>
	/// Set_FuelCalc runs first so the buffers and counts are filled before DrawGraph reads them.
	/// Always returns 1.
	/// </summary>
	public int Update(FuelCalc* FC, string s_Pth)
	{
		s_PltPth = s_Pth;
		Set_FuelCalc(FC);
		DrawGraph();
		// FC is read again after drawing, so it must stay valid for the whole call.
		SetEmiTot(FC);
		return 1;
	}

	/// <summary>
	/// Plots every series against burn time. Sample 0 sits at x = 1 and each later sample adds
	/// 0.25, after a leading (0, 0) point. With i_Cnt = 5 and no negative values, x runs 1, 1.25,
	/// 1.5, 1.75, 2 and i_Minutes becomes 3.
	/// </summary>
	public int DrawGraph()
	{
		// With no samples, the 3D view is reset to face-on and the up-downs are set to match.
		if (i_Cnt == 0)
		{
			_chGrap_Emis.ChartAreas["ChartArea1"].Area3DStyle.Inclination = 0;
			_upInclination.Value = 0;
			_chGrap_Emis.ChartAreas["ChartArea1"].Area3DStyle.Rotation = 0;
			_udRotation.Value = 0;
		}
		// Points are cleared on every call, so redrawing replaces the old curves instead of adding
		// to them.
		_chGrap_Emis.Series["PM25"].Points.Clear();
		_chGrap_Emis.Series["PM10"].Points.Clear();
		_chGrap_Emis.Series["CH4"].Points.Clear();
		_chGrap_Emis.Series["CO2"].Points.Clear();
		_chGrap_Emis.Series["CO"].Points.Clear();
		_chGrap_Emis.Series["NOX"].Points.Clear();
		_chGrap_Emis.Series["SO2"].Points.Clear();
		_chGrap_Emis.Series["Intensity"].Points.Clear();
		_chGrap_Emis.Series["PM25"].Points.AddXY(0.0, 0.0);
		_chGrap_Emis.Series["PM10"].Points.AddXY(0.0, 0.0);
		_chGrap_Emis.Series["CH4"].Points.AddXY(0.0, 0.0);
		_chGrap_Emis.Series["CO2"].Points.AddXY(0.0, 0.0);
		_chGrap_Emis.Series["CO"].Points.AddXY(0.0, 0.0);
		_chGrap_Emis.Series["NOX"].Points.AddXY(0.0, 0.0);
		_chGrap_Emis.Series["SO2"].Points.AddXY(0.0, 0.0);
		_chGrap_Emis.Series["Intensity"].Points.AddXY(0.0, 0.0);
		// Sample 0 is still plotted when i_Cnt is 0, so the buffers must exist. Init_Emis sets it
		// to 0.
		float f_X = 1f;
		_chGrap_Emis.Series["PM25"].Points.AddXY(f_X, *fr_PM25);
		_chGrap_Emis.Series["PM10"].Points.AddXY(f_X, *fr_PM10);
		_chGrap_Emis.Series["CH4"].Points.AddXY(f_X, *fr_CH4);
		_chGrap_Emis.Series["CO2"].Points.AddXY(f_X, *fr_CO2);
		_chGrap_Emis.Series["CO"].Points.AddXY(f_X, *fr_CO);
		_chGrap_Emis.Series["NOX"].Points.AddXY(f_X, *fr_NOX);
		_chGrap_Emis.Series["SO2"].Points.AddXY(f_X, *fr_SO2);
		_chGrap_Emis.Series["Intensity"].Points.AddXY(f_X, *fr_Int);
		for (int i = 1; i < i_Cnt; i++)
		{
			// A negative PM25 value ends the data for all series, even if i_Cnt is larger.
			if (fr_PM25[i] < 0f)
			{
				break;
			}
			f_X += 0.25f;
			_chGrap_Emis.Series["PM25"].Points.AddXY(f_X, fr_PM25[i]);
			_chGrap_Emis.Series["PM10"].Points.AddXY(f_X, fr_PM10[i]);
			_chGrap_Emis.Series["CH4"].Points.AddXY(f_X, fr_CH4[i]);
			_chGrap_Emis.Series["CO2"].Points.AddXY(f_X, fr_CO2[i]);
			_chGrap_Emis.Series["CO"].Points.AddXY(f_X, fr_CO[i]);
			_chGrap_Emis.Series["NOX"].Points.AddXY(f_X, fr_NOX[i]);
			_chGrap_Emis.Series["SO2"].Points.AddXY(f_X, fr_SO2[i]);
			_chGrap_Emis.Series["Intensity"].Points.AddXY(f_X, fr_Int[i]);
		}
		// One minute past the last plotted x, truncated to an int.
		i_Minutes = (int)(f_X + 1f);
		// Applies the current checkbox states and Axis_Mngr to the freshly added points.
		SeriesOnOff();
		return 1;
	}

	/// <summary>
	/// Axis_Mngr runs before any series is switched. Each series is then enabled exactly when its
	/// checkbox is checked.
	/// </summary>
	public void SeriesOnOff()
	{
		Axis_Mngr();
		if (_cbGE_PM25.Checked)
		{
			_chGrap_Emis.Series["PM25"].Enabled = true;
		}
		else
		{
			_chGrap_Emis.Series["PM25"].Enabled = false;
		}
		if (_cbGE_PM10.Checked)
		{
			_chGrap_Emis.Series["PM10"].Enabled = true;
		}
		else
		{
			_chGrap_Emis.Series["PM10"].Enabled = false;
		}
		if (_cbGE_CH4.Checked)
		{
			_chGrap_Emis.Series["CH4"].Enabled = true;
		}
		else
		{
			_chGrap_Emis.Series["CH4"].Enabled = false;
		}
		if (_cbGE_CO2.Checked)
		{
			_chGrap_Emis.Series["CO2"].Enabled = true;
		}
		else
		{
			_chGrap_Emis.Series["CO2"].Enabled = false;
		}
		if (_cbGE_CO.Checked)
		{
			_chGrap_Emis.Series["CO"].Enabled = true;
		}
		else
		{
			_chGrap_Emis.Series["CO"].Enabled = false;
		}
		if (_cbGE_NOX.Checked)
		{
			_chGrap_Emis.Series["NOX"].Enabled = true;
		}
		else
		{
			_chGrap_Emis.Series["NOX"].Enabled = false;
		}
		if (_cbGE_SO2.Checked)
		{
			_chGrap_Emis.Series["SO2"].Enabled = true;
		}
		else
		{
			_chGrap_Emis.Series["SO2"].Enabled = false;
		}
		if (_cbGE_Intensity.Checked)
		{
			_chGrap_Emis.Series["Intensity"].Enabled = true;
		}
		else
		{
			_chGrap_Emis.Series["Intensity"].Enabled = false;
		}
	}

	/// <summary>
	/// Largest value among the checked series only. Intensity is never included. Returns 0 when
	/// nothing is checked or i_Cnt is 0. Scans all i_Cnt samples and ignores the negative end
	/// marker.
	/// </summary>
	public float Max_Emis()
	{
		float result = 0f;
		// The negative marker does not stop this scan. With i_Cnt = 10 and a marker at index 3,
		// entries 4 to 9 still compete even though DrawGraph never plots them. Starting at 0 means
		// a negative result is never returned.
		for (int i = 0; i < i_Cnt; i++)
		{
			if (_cbGE_PM25.Checked && fr_PM25[i] > result)
			{
				result = fr_PM25[i];
			}
			if (_cbGE_PM10.Checked && fr_PM10[i] > result)
			{
				result = fr_PM10[i];
			}
			if (_cbGE_CH4.Checked && fr_CH4[i] > result)
			{
				result = fr_CH4[i];
			}
			if (_cbGE_CO2.Checked && fr_CO2[i] > result)
			{
				result = fr_CO2[i];
			}
			if (_cbGE_CO.Checked && fr_CO[i] > result)
			{
				result = fr_CO[i];
			}
			if (_cbGE_NOX.Checked && fr_NOX[i] > result)
			{
				result = fr_NOX[i];
			}
			if (_cbGE_SO2.Checked && fr_SO2[i] > result)
			{
				result = fr_SO2[i];
			}
		}
		return result;
	}

	/// <summary>
	/// Both minimums are pinned to 0. Band edges for the X interval: X = 9 gives 2, X = 10 and X =
	/// 40 give 5, and X = 41 gives 10. The Y interval comes from Module1._AxisY_Interal(Y).
	/// </summary>
	public void Axis_Set(int X, int Y)
	{
		_chGrap_Emis.ChartAreas["ChartArea1"].AxisX.Maximum = X;
		_chGrap_Emis.ChartAreas["ChartArea1"].AxisX.Minimum = 0.0;
		float f_Iv;
		// X tick spacing is 2 below 10, 5 from 10 to 40, and 10 above that. For X = 30 the
		// interval is 5.
		if (X < 10)
		{
			f_Iv = 2f;
		}
		else if (X <= 40)
		{
			f_Iv = 5f;
		}
		else
		{
			f_Iv = 10f;
		}
		_chGrap_Emis.ChartAreas["ChartArea1"].AxisX.Interval = f_Iv;
		_chGrap_Emis.ChartAreas["ChartArea1"].AxisY.Minimum = 0.0;
		_chGrap_Emis.ChartAreas["ChartArea1"].AxisY.Maximum = Y;
		_chGrap_Emis.ChartAreas["ChartArea1"].AxisY.Interval = Module1._AxisY_Interal(Y);
	}

	/// <summary>
	/// Each buffer is 4000 bytes, room for 1000 floats, so i_Cnt must not exceed 1000.
	/// </summary>
	public void Init_Emis()
	{
		fr_PM25 = (float*)Module1.@new(4000u);
		fr_PM10 = (float*)Module1.@new(4000u);
		fr_CH4 = (float*)Module1.@new(4000u);
		fr_CO2 = (float*)Module1.@new(4000u);
		fr_CO = (float*)Module1.@new(4000u);
		fr_NOX = (float*)Module1.@new(4000u);
		fr_SO2 = (float*)Module1.@new(4000u);
		fr_Int = (float*)Module1.@new(4000u);
		// With the count at 0, a DrawGraph call before new data arrives plots only the origin and
		// the zeroed sample 0.
		i_Cnt = 0;
		i_Minutes = 0;
		// Only the first Module1.N_EMISER entries of each buffer are zeroed here.
		for (int i = 0; i < Module1.N_EMISER; i++)
		{
			fr_PM25[i] = 0f;
			fr_PM10[i] = 0f;
			fr_CH4[i] = 0f;
			fr_CO2[i] = 0f;
			fr_CO[i] = 0f;
			fr_NOX[i] = 0f;
			fr_SO2[i] = 0f;
			fr_Int[i] = 0f;
		}
		f_fPM25 = 0f;
		f_fPM10 = 0f;
		f_fCH4 = 0f;
		f_fCO2 = 0f;
		f_fCO = 0f;
		f_fNOX = 0f;
		f_fSO2 = 0f;
		f_sPM25 = 0f;
		f_sPM10 = 0f;
		f_sCH4 = 0f;
		f_sCO2 = 0f;
		f_sCO = 0f;
		f_sNOX = 0f;
		f_sSO2 = 0f;
	}

	public Grap_Emis()
	{
		// Set only after both InitializeComponent and Init_Emis finish. If either throws, the
		// finally block disposes the form before the exception leaves the constructor.
		bool b_Built = false;
		try
		{
			InitializeComponent();
			Init_Emis();
			b_Built = true;
		}
		finally
		{
			// If the form fails to build, it is disposed here so no half-made form is kept.
			if (!b_Built)
			{
				base.Dispose(true);
			}
		}
	}

	/// <summary>
	/// Frees the emission buffers. This runs only from Dispose(true), so the pointers are invalid
	/// afterwards.
	/// </summary>
	private void ReleaseResources()
	{
		if (components != null)
		{
			components.Dispose();
		}
		// The pointers keep their values after deletion, so this must run only once per form.
		Module1.delete(fr_PM25);
		Module1.delete(fr_PM10);
		Module1.delete(fr_CH4);
		Module1.delete(fr_CO2);
		Module1.delete(fr_CO);
		Module1.delete(fr_NOX);
		Module1.delete(fr_SO2);
		Module1.delete(fr_Int);
	}

	/// <summary>
	/// Builds every control in code. As built, 3D is on with rotation and inclination at 0, and
	/// only the PM 2.5 checkbox starts checked, so the first SeriesOnOff enables only PM25. All
	/// five context-menu items share printToolStripMenuItem_Click. The series names and
	/// "ChartArea1" set here must match the strings the drawing methods use.
	/// </summary>
	public void InitializeComponent()
	{
		components = new Container();
		ChartArea chartArea = new ChartArea();
		Legend legend = new Legend();
		Series series = new Series();
		Series series2 = new Series();
		Series series3 = new Series();
		Series series4 = new Series();
		Series series5 = new Series();
		Series series6 = new Series();
		Series series7 = new Series();
		Series series8 = new Series();
		Title title = new Title();
		_cbGE_CO2 = new CheckBox();
		_cbGE_PM10 = new CheckBox();
		_cbGE_NOX = new CheckBox();
		_cbGE_SO2 = new CheckBox();
		_cbGE_CO = new CheckBox();
		_cbGE_PM25 = new CheckBox();
		_cbGE_CH4 = new CheckBox();
		_chGrap_Emis = new Chart();
		_cbGE_Intensity = new CheckBox();
		_udRotation = new NumericUpDown();
		_upInclination = new NumericUpDown();
		_txGEflPM25 = new TextBox();
		_txGEflCO2 = new TextBox();
		_txGEflCO = new TextBox();
		_txGEflNOX = new TextBox();
		_txGEflSO2 = new TextBox();
		_txGEflCH4 = new TextBox();
		_txGEflPM10 = new TextBox();
		_txGEsmPM25 = new TextBox();
		_txGEsmPM10 = new TextBox();
		_txGEsmCH4 = new TextBox();
		_txGEsmCO2 = new TextBox();
		_txGEsmCO = new TextBox();
		_txGEsmNOX = new TextBox();
		_txGEsmSO2 = new TextBox();
		label1 = new Label();
		label2 = new Label();
		label3 = new Label();
		label4 = new Label();
		label5 = new Label();
		label6 = new Label();
		label7 = new Label();
		label8 = new Label();
		label9 = new Label();
		_txXAxis = new TextBox();
		_txYAxis = new TextBox();
		label10 = new Label();
		label11 = new Label();
		_cbFixedAxis = new CheckBox();
		_btGE_Draw = new Button();
		label12 = new Label();
		_txGEtotPM25 = new TextBox();
		_txGEtotSO2 = new TextBox();
		_txGEtotNOX = new TextBox();
		_txGEtotCO = new TextBox();
		_txGEtotCO2 = new TextBox();
		_txGEtotCH4 = new TextBox();
		_txGEtotPM10 = new TextBox();
		label13 = new Label();
		label14 = new Label();
		label15 = new Label();
		label16 = new Label();
		label17 = new Label();
		toolTip1 = new ToolTip(components);
		_cmenuEmisGraph = new ContextMenuStrip(components);
		printToolStripMenuItem = new ToolStripMenuItem();
		printPreviewToolStripMenuItem = new ToolStripMenuItem();
		printPageSetupToolStripMenuItem = new ToolStripMenuItem();
		saveToFileToolStripMenuItem = new ToolStripMenuItem();
		saveToClipboardToolStripMenuItem = new ToolStripMenuItem();
		_lbEmiPilMes = new Label();
		((ISupportInitialize)_chGrap_Emis).BeginInit();
		((ISupportInitialize)_udRotation).BeginInit();
		((ISupportInitialize)_upInclination).BeginInit();
		_cmenuEmisGraph.SuspendLayout();
		SuspendLayout();
		_cbGE_CO2.AutoSize = true;
		_cbGE_CO2.Location = new Point(4, 110);
		_cbGE_CO2.Margin = new Padding(2);
		_cbGE_CO2.Name = "_cbGE_CO2";
		_cbGE_CO2.Size = new Size(50, 17);
		_cbGE_CO2.TabIndex = 0;
		_cbGE_CO2.Text = "CO 2";
		_cbGE_CO2.UseVisualStyleBackColor = true;
		_cbGE_CO2.CheckedChanged += _cbGE_CO2_CheckedChanged;
		_cbGE_PM10.AutoSize = true;
		_cbGE_PM10.Location = new Point(4, 37);
		_cbGE_PM10.Margin = new Padding(2);
		_cbGE_PM10.Name = "_cbGE_PM10";
		_cbGE_PM10.Size = new Size(57, 17);
		_cbGE_PM10.TabIndex = 1;
		_cbGE_PM10.Text = "PM 10";
		_cbGE_PM10.UseVisualStyleBackColor = true;
		_cbGE_PM10.CheckedChanged += _cbGE_PM10_CheckedChanged;
		_cbGE_NOX.AutoSize = true;
		_cbGE_NOX.Location = new Point(4, 133);
		_cbGE_NOX.Margin = new Padding(2);
		_cbGE_NOX.Name = "_cbGE_NOX";
		_cbGE_NOX.Size = new Size(49, 17);
		_cbGE_NOX.TabIndex = 2;
		_cbGE_NOX.Text = "NOX";
		_cbGE_NOX.UseVisualStyleBackColor = true;
		_cbGE_NOX.CheckedChanged += _cbGE_NOX_CheckedChanged;
		_cbGE_SO2.AutoSize = true;
		_cbGE_SO2.Location = new Point(4, 157);
		_cbGE_SO2.Margin = new Padding(2);
		_cbGE_SO2.Name = "_cbGE_SO2";
		_cbGE_SO2.Size = new Size(47, 17);
		_cbGE_SO2.TabIndex = 3;
		_cbGE_SO2.Text = "SO2";
		_cbGE_SO2.UseVisualStyleBackColor = true;
		_cbGE_SO2.CheckedChanged += _cbGE_SO2_CheckedChanged;
		_cbGE_CO.AutoSize = true;
		_cbGE_CO.Location = new Point(4, 86);
		_cbGE_CO.Margin = new Padding(2);
		_cbGE_CO.Name = "_cbGE_CO";
		_cbGE_CO.Size = new Size(41, 17);
		_cbGE_CO.TabIndex = 4;
		_cbGE_CO.Text = "CO";
		_cbGE_CO.UseVisualStyleBackColor = true;
		_cbGE_CO.CheckedChanged += _cbGE_CO_CheckedChanged;
		_cbGE_PM25.AutoSize = true;
		_cbGE_PM25.Checked = true;
		_cbGE_PM25.CheckState = CheckState.Checked;
		_cbGE_PM25.Location = new Point(4, 10);
		_cbGE_PM25.Margin = new Padding(2);
		_cbGE_PM25.Name = "_cbGE_PM25";
		_cbGE_PM25.Size = new Size(60, 17);
		_cbGE_PM25.TabIndex = 5;
		_cbGE_PM25.Text = "PM 2.5";
		_cbGE_PM25.UseVisualStyleBackColor = true;
		_cbGE_PM25.CheckedChanged += _cbGE_PM25_CheckedChanged;
		_cbGE_CH4.AutoSize = true;
		_cbGE_CH4.Location = new Point(4, 63);
		_cbGE_CH4.Margin = new Padding(2);
		_cbGE_CH4.Name = "_cbGE_CH4";
		_cbGE_CH4.Size = new Size(50, 17);
		_cbGE_CH4.TabIndex = 6;
		_cbGE_CH4.Text = "CH 4";
		_cbGE_CH4.UseVisualStyleBackColor = true;
		_cbGE_CH4.CheckedChanged += _cbGE_CH4_CheckedChanged;
		_chGrap_Emis.BackColor = SystemColors.ActiveCaptionText;
		_chGrap_Emis.BackGradientStyle = GradientStyle.DiagonalRight;
		_chGrap_Emis.BackgroundImageLayout = ImageLayout.Zoom;
		_chGrap_Emis.BackImageTransparentColor = Color.White;
		_chGrap_Emis.BorderlineColor = Color.DimGray;
		_chGrap_Emis.BorderlineWidth = 4;
		_chGrap_Emis.BorderSkin.BackHatchStyle = ChartHatchStyle.Cross;
		chartArea.Area3DStyle.Enable3D = true;
		chartArea.Area3DStyle.Inclination = 0;
		chartArea.Area3DStyle.IsRightAngleAxes = false;
		chartArea.Area3DStyle.PointDepth = 300;
		chartArea.Area3DStyle.PointGapDepth = 200;
		chartArea.Area3DStyle.Rotation = 0;
		chartArea.Area3DStyle.WallWidth = 3;
		chartArea.AxisX.Title = "Burn Time - min";
		chartArea.AxisY.Title = "Emissions - lbs/ac";
		chartArea.BackColor = Color.Linen;
		chartArea.BackHatchStyle = ChartHatchStyle.Divot;
		chartArea.BackImageTransparentColor = Color.White;
		chartArea.BackSecondaryColor = Color.White;
		chartArea.BorderWidth = 4;
		chartArea.Name = "ChartArea1";
		_chGrap_Emis.ChartAreas.Add(chartArea);
		legend.Name = "Legend1";
		legend.ShadowColor = Color.LightGray;
		_chGrap_Emis.Legends.Add(legend);
		_chGrap_Emis.Location = new Point(65, 10);
		_chGrap_Emis.Margin = new Padding(2);
		_chGrap_Emis.Name = "_chGrap_Emis";
		series.ChartArea = "ChartArea1";
		series.ChartType = SeriesChartType.Line;
		series.Color = Color.Red;
		series.Legend = "Legend1";
		series.LegendText = "Fire Int.";
		series.Name = "Intensity";
		series2.ChartArea = "ChartArea1";
		series2.ChartType = SeriesChartType.Area;
		series2.Legend = "Legend1";
		series2.LegendText = "CO 2";
		series2.Name = "CO2";
		series3.ChartArea = "ChartArea1";
		series3.ChartType = SeriesChartType.Area;
		series3.Legend = "Legend1";
		series3.LegendText = "CO";
		series3.Name = "CO";
		series4.ChartArea = "ChartArea1";
		series4.ChartType = SeriesChartType.Area;
		series4.Legend = "Legend1";
		series4.LegendText = "PM 10";
		series4.Name = "PM10";
		series5.ChartArea = "ChartArea1";
		series5.ChartType = SeriesChartType.Area;
		series5.Legend = "Legend1";
		series5.LegendText = "PM 2.5";
		series5.Name = "PM25";
		series6.ChartArea = "ChartArea1";
		series6.ChartType = SeriesChartType.Area;
		series6.Legend = "Legend1";
		series6.LegendText = "CH 4";
		series6.Name = "CH4";
		series7.ChartArea = "ChartArea1";
		series7.ChartType = SeriesChartType.Area;
		series7.Legend = "Legend1";
		series7.LegendText = "NOX";
		series7.Name = "NOX";
		series8.ChartArea = "ChartArea1";
		series8.ChartType = SeriesChartType.Area;
		series8.Legend = "Legend1";
		series8.LegendText = "SO 2";
		series8.Name = "SO2";
		_chGrap_Emis.Series.Add(series);
		_chGrap_Emis.Series.Add(series2);
		_chGrap_Emis.Series.Add(series3);
		_chGrap_Emis.Series.Add(series4);
		_chGrap_Emis.Series.Add(series5);
		_chGrap_Emis.Series.Add(series6);
		_chGrap_Emis.Series.Add(series7);
		_chGrap_Emis.Series.Add(series8);
		_chGrap_Emis.Size = new Size(686, 240);
		_chGrap_Emis.TabIndex = 7;
		_chGrap_Emis.Text = "chart1";
		title.Font = new Font("Microsoft Sans Serif", 12f, FontStyle.Regular, GraphicsUnit.Point, (byte)0);
		title.Name = "Title1";
		title.Text = "Surface Fuel Emissions";
		_chGrap_Emis.Titles.Add(title);
		_chGrap_Emis.MouseClick += _chGrap_Emis_MouseClick;
		_cbGE_Intensity.AutoSize = true;
		_cbGE_Intensity.Location = new Point(722, 293);
		_cbGE_Intensity.Margin = new Padding(2);
		_cbGE_Intensity.Name = "_cbGE_Intensity";
		_cbGE_Intensity.Size = new Size(15, 14);
		_cbGE_Intensity.TabIndex = 9;
		_cbGE_Intensity.UseVisualStyleBackColor = true;
		_cbGE_Intensity.Visible = false;
		_cbGE_Intensity.CheckedChanged += _cbGE_Intensity_CheckedChanged;
		_udRotation.Increment = new decimal(new int[] { 5, 0, 0, 0 });
		_udRotation.Location = new Point(560, 311);
		_udRotation.Margin = new Padding(2);
		_udRotation.Maximum = new decimal(new int[] { 185, 0, 0, 0 });
		_udRotation.Minimum = new decimal(new int[] { 185, 0, 0, int.MinValue });
		_udRotation.Name = "_udRotation";
		_udRotation.Size = new Size(49, 20);
		_udRotation.TabIndex = 13;
		_udRotation.TextAlign = HorizontalAlignment.Center;
		_udRotation.ValueChanged += numericUpDown1_ValueChanged;
		_upInclination.Increment = new decimal(new int[] { 5, 0, 0, 0 });
		_upInclination.Location = new Point(633, 310);
		_upInclination.Margin = new Padding(2);
		_upInclination.Maximum = new decimal(new int[] { 95, 0, 0, 0 });
		_upInclination.Minimum = new decimal(new int[] { 95, 0, 0, int.MinValue });
		_upInclination.Name = "_upInclination";
		_upInclination.Size = new Size(49, 20);
		_upInclination.TabIndex = 14;
		_upInclination.TextAlign = HorizontalAlignment.Center;
		_upInclination.ValueChanged += _upInclination_ValueChanged;
		_txGEflPM25.BackColor = SystemColors.InactiveBorder;
		_txGEflPM25.Location = new Point(60, 277);
		_txGEflPM25.Margin = new Padding(2);
		_txGEflPM25.Name = "_txGEflPM25";
		_txGEflPM25.ReadOnly = true;
		_txGEflPM25.Size = new Size(53, 20);
		_txGEflPM25.TabIndex = 15;
		_txGEflPM25.TextAlign = HorizontalAlignment.Center;
		_txGEflPM25.TextChanged += textBox1_TextChanged;
		_txGEflCO2.BackColor = SystemColors.InactiveBorder;
		_txGEflCO2.Location = new Point(240, 277);
		_txGEflCO2.Margin = new Padding(2);
		_txGEflCO2.Name = "_txGEflCO2";
		_txGEflCO2.ReadOnly = true;
		_txGEflCO2.Size = new Size(53, 20);
		_txGEflCO2.TabIndex = 16;
		_txGEflCO2.TextAlign = HorizontalAlignment.Center;
		_txGEflCO.BackColor = SystemColors.InactiveBorder;
		_txGEflCO.Location = new Point(300, 277);
		_txGEflCO.Margin = new Padding(2);
		_txGEflCO.Name = "_txGEflCO";
		_txGEflCO.ReadOnly = true;
		_txGEflCO.Size = new Size(53, 20);
		_txGEflCO.TabIndex = 17;
		_txGEflCO.TextAlign = HorizontalAlignment.Center;
		_txGEflCO.TextChanged += textBox3_TextChanged;
		_txGEflNOX.BackColor = SystemColors.InactiveBorder;
		_txGEflNOX.Location = new Point(360, 277);
		_txGEflNOX.Margin = new Padding(2);
		_txGEflNOX.Name = "_txGEflNOX";
		_txGEflNOX.ReadOnly = true;
		_txGEflNOX.Size = new Size(53, 20);
		_txGEflNOX.TabIndex = 18;
		_txGEflNOX.TextAlign = HorizontalAlignment.Center;
		_txGEflSO2.BackColor = SystemColors.InactiveBorder;
		_txGEflSO2.Location = new Point(420, 277);
		_txGEflSO2.Margin = new Padding(2);
		_txGEflSO2.Name = "_txGEflSO2";
		_txGEflSO2.ReadOnly = true;
		_txGEflSO2.Size = new Size(53, 20);
		_txGEflSO2.TabIndex = 19;
		_txGEflSO2.TextAlign = HorizontalAlignment.Center;
		_txGEflCH4.BackColor = SystemColors.InactiveBorder;
		_txGEflCH4.Location = new Point(180, 277);
		_txGEflCH4.Margin = new Padding(2);
		_txGEflCH4.Name = "_txGEflCH4";
		_txGEflCH4.ReadOnly = true;
		_txGEflCH4.Size = new Size(53, 20);
		_txGEflCH4.TabIndex = 20;
		_txGEflCH4.TextAlign = HorizontalAlignment.Center;
		_txGEflPM10.BackColor = SystemColors.InactiveBorder;
		_txGEflPM10.Location = new Point(120, 277);
		_txGEflPM10.Margin = new Padding(2);
		_txGEflPM10.Name = "_txGEflPM10";
		_txGEflPM10.ReadOnly = true;
		_txGEflPM10.Size = new Size(53, 20);
		_txGEflPM10.TabIndex = 21;
		_txGEflPM10.TextAlign = HorizontalAlignment.Center;
		_txGEsmPM25.BackColor = SystemColors.InactiveBorder;
		_txGEsmPM25.Location = new Point(60, 307);
		_txGEsmPM25.Margin = new Padding(2);
		_txGEsmPM25.Name = "_txGEsmPM25";
		_txGEsmPM25.ReadOnly = true;
		_txGEsmPM25.Size = new Size(53, 20);
		_txGEsmPM25.TabIndex = 22;
		_txGEsmPM25.TextAlign = HorizontalAlignment.Center;
		_txGEsmPM10.BackColor = SystemColors.InactiveBorder;
		_txGEsmPM10.Location = new Point(120, 307);
		_txGEsmPM10.Margin = new Padding(2);
		_txGEsmPM10.Name = "_txGEsmPM10";
		_txGEsmPM10.ReadOnly = true;
		_txGEsmPM10.Size = new Size(53, 20);
		_txGEsmPM10.TabIndex = 23;
		_txGEsmPM10.TextAlign = HorizontalAlignment.Center;
		_txGEsmCH4.BackColor = SystemColors.InactiveBorder;
		_txGEsmCH4.Location = new Point(180, 307);
		_txGEsmCH4.Margin = new Padding(2);
		_txGEsmCH4.Name = "_txGEsmCH4";
		_txGEsmCH4.ReadOnly = true;
		_txGEsmCH4.Size = new Size(53, 20);
		_txGEsmCH4.TabIndex = 24;
		_txGEsmCH4.TextAlign = HorizontalAlignment.Center;
		_txGEsmCO2.BackColor = SystemColors.InactiveBorder;
		_txGEsmCO2.Location = new Point(240, 307);
		_txGEsmCO2.Margin = new Padding(2);
		_txGEsmCO2.Name = "_txGEsmCO2";
		_txGEsmCO2.ReadOnly = true;
		_txGEsmCO2.Size = new Size(53, 20);
		_txGEsmCO2.TabIndex = 25;
		_txGEsmCO2.TextAlign = HorizontalAlignment.Center;
		_txGEsmCO.BackColor = SystemColors.InactiveBorder;
		_txGEsmCO.Location = new Point(300, 307);
		_txGEsmCO.Margin = new Padding(2);
		_txGEsmCO.Name = "_txGEsmCO";
		_txGEsmCO.ReadOnly = true;
		_txGEsmCO.Size = new Size(53, 20);
		_txGEsmCO.TabIndex = 26;
		_txGEsmCO.TextAlign = HorizontalAlignment.Center;
		_txGEsmNOX.BackColor = SystemColors.InactiveBorder;
		_txGEsmNOX.Location = new Point(360, 307);
		_txGEsmNOX.Margin = new Padding(2);
		_txGEsmNOX.Name = "_txGEsmNOX";
		_txGEsmNOX.ReadOnly = true;
		_txGEsmNOX.Size = new Size(53, 20);
		_txGEsmNOX.TabIndex = 27;
		_txGEsmNOX.TextAlign = HorizontalAlignment.Center;
		_txGEsmSO2.BackColor = SystemColors.InactiveBorder;
		_txGEsmSO2.Location = new Point(420, 307);
		_txGEsmSO2.Margin = new Padding(2);
		_txGEsmSO2.Name = "_txGEsmSO2";
		_txGEsmSO2.ReadOnly = true;
		_txGEsmSO2.Size = new Size(53, 20);
		_txGEsmSO2.TabIndex = 28;
		_txGEsmSO2.TextAlign = HorizontalAlignment.Center;
		label1.AutoSize = true;
		label1.Location = new Point(8, 281);
		label1.Margin = new Padding(2, 0, 2, 0);
		label1.Name = "label1";
		label1.Size = new Size(43, 13);
		label1.TabIndex = 29;
		label1.Text = "Flaming";
		label2.AutoSize = true;
		label2.Location = new Point(6, 310);
		label2.Margin = new Padding(2, 0, 2, 0);
		label2.Name = "label2";
		label2.Size = new Size(45, 13);
		label2.TabIndex = 30;
		label2.Text = "Smolder";
		label3.AutoSize = true;
		label3.Location = new Point(66, 261);
		label3.Margin = new Padding(2, 0, 2, 0);
		label3.Name = "label3";
		label3.Size = new Size(41, 13);
		label3.TabIndex = 31;
		label3.Text = "PM 2.5";
		label4.AutoSize = true;
		label4.Location = new Point(128, 261);
		label4.Margin = new Padding(2, 0, 2, 0);
		label4.Name = "label4";
		label4.Size = new Size(38, 13);
		label4.TabIndex = 32;
		label4.Text = "PM 10";
		label5.AutoSize = true;
		label5.Location = new Point(192, 261);
		label5.Margin = new Padding(2, 0, 2, 0);
		label5.Name = "label5";
		label5.Size = new Size(31, 13);
		label5.TabIndex = 33;
		label5.Text = "CH 4";
		label6.AutoSize = true;
		label6.Location = new Point(254, 261);
		label6.Margin = new Padding(2, 0, 2, 0);
		label6.Name = "label6";
		label6.Size = new Size(28, 13);
		label6.TabIndex = 34;
		label6.Text = "CO2";
		label7.AutoSize = true;
		label7.Location = new Point(314, 261);
		label7.Margin = new Padding(2, 0, 2, 0);
		label7.Name = "label7";
		label7.Size = new Size(22, 13);
		label7.TabIndex = 35;
		label7.Text = "CO";
		label8.AutoSize = true;
		label8.Location = new Point(370, 261);
		label8.Margin = new Padding(2, 0, 2, 0);
		label8.Name = "label8";
		label8.Size = new Size(30, 13);
		label8.TabIndex = 36;
		label8.Text = "NOX";
		label9.AutoSize = true;
		label9.Location = new Point(430, 261);
		label9.Margin = new Padding(2, 0, 2, 0);
		label9.Name = "label9";
		label9.Size = new Size(28, 13);
		label9.TabIndex = 37;
		label9.Text = "SO2";
		_txXAxis.Location = new Point(576, 279);
		_txXAxis.Margin = new Padding(2);
		_txXAxis.Name = "_txXAxis";
		_txXAxis.Size = new Size(32, 20);
		_txXAxis.TabIndex = 38;
		_txXAxis.TextAlign = HorizontalAlignment.Center;
		_txXAxis.KeyDown += _txXAxis_KeyDown;
		_txYAxis.Location = new Point(649, 278);
		_txYAxis.Margin = new Padding(2);
		_txYAxis.Name = "_txYAxis";
		_txYAxis.Size = new Size(32, 20);
		_txYAxis.TabIndex = 39;
		_txYAxis.TextAlign = HorizontalAlignment.Center;
		_txYAxis.KeyDown += _txYAxis_KeyDown;
		label10.AutoSize = true;
		label10.Font = new Font("Microsoft Sans Serif", 9f, FontStyle.Regular, GraphicsUnit.Point, (byte)0);
		label10.Location = new Point(662, 261);
		label10.Margin = new Padding(2, 0, 2, 0);
		label10.Name = "label10";
		label10.Size = new Size(17, 15);
		label10.TabIndex = 40;
		label10.Text = "Y ";
		label11.AutoSize = true;
		label11.Font = new Font("Microsoft Sans Serif", 9f, FontStyle.Regular, GraphicsUnit.Point, (byte)0);
		label11.Location = new Point(584, 261);
		label11.Margin = new Padding(2, 0, 2, 0);
		label11.Name = "label11";
		label11.Size = new Size(15, 15);
		label11.TabIndex = 41;
		label11.Text = "X";
		_cbFixedAxis.AutoSize = true;
		_cbFixedAxis.Location = new Point(690, 353);
		_cbFixedAxis.Margin = new Padding(2);
		_cbFixedAxis.Name = "_cbFixedAxis";
		_cbFixedAxis.Size = new Size(73, 17);
		_cbFixedAxis.TabIndex = 42;
		_cbFixedAxis.Text = "Fixed Axis";
		_cbFixedAxis.UseVisualStyleBackColor = true;
		_cbFixedAxis.Visible = false;
		_cbFixedAxis.CheckedChanged += _cbFixedAxis_CheckedChanged;
		_btGE_Draw.Location = new Point(710, 330);
		_btGE_Draw.Margin = new Padding(2);
		_btGE_Draw.Name = "_btGE_Draw";
		_btGE_Draw.Size = new Size(53, 19);
		_btGE_Draw.TabIndex = 12;
		_btGE_Draw.Text = "Refresh";
		_btGE_Draw.UseVisualStyleBackColor = true;
		_btGE_Draw.Visible = false;
		_btGE_Draw.Click += _btGE_Draw_Click;
		label12.AutoSize = true;
		label12.Location = new Point(495, 317);
		label12.Margin = new Padding(2, 0, 2, 0);
		label12.Name = "label12";
		label12.Size = new Size(61, 13);
		label12.TabIndex = 43;
		label12.Text = "Rotate Axis";
		_txGEtotPM25.BackColor = SystemColors.InactiveBorder;
		_txGEtotPM25.Location = new Point(60, 337);
		_txGEtotPM25.Margin = new Padding(2);
		_txGEtotPM25.Name = "_txGEtotPM25";
		_txGEtotPM25.ReadOnly = true;
		_txGEtotPM25.Size = new Size(53, 20);
		_txGEtotPM25.TabIndex = 44;
		_txGEtotPM25.TextAlign = HorizontalAlignment.Center;
		_txGEtotSO2.BackColor = SystemColors.InactiveBorder;
		_txGEtotSO2.Location = new Point(420, 337);
		_txGEtotSO2.Margin = new Padding(2);
		_txGEtotSO2.Name = "_txGEtotSO2";
		_txGEtotSO2.ReadOnly = true;
		_txGEtotSO2.Size = new Size(53, 20);
		_txGEtotSO2.TabIndex = 45;
		_txGEtotSO2.TextAlign = HorizontalAlignment.Center;
		_txGEtotNOX.BackColor = SystemColors.InactiveBorder;
		_txGEtotNOX.Location = new Point(360, 337);
		_txGEtotNOX.Margin = new Padding(2);
		_txGEtotNOX.Name = "_txGEtotNOX";
		_txGEtotNOX.ReadOnly = true;
		_txGEtotNOX.Size = new Size(53, 20);
		_txGEtotNOX.TabIndex = 46;
		_txGEtotNOX.TextAlign = HorizontalAlignment.Center;
		_txGEtotCO.BackColor = SystemColors.InactiveBorder;
		_txGEtotCO.Location = new Point(300, 337);
		_txGEtotCO.Margin = new Padding(2);
		_txGEtotCO.Name = "_txGEtotCO";
		_txGEtotCO.ReadOnly = true;
		_txGEtotCO.Size = new Size(53, 20);
		_txGEtotCO.TabIndex = 47;
		_txGEtotCO.TextAlign = HorizontalAlignment.Center;
		_txGEtotCO2.BackColor = SystemColors.InactiveBorder;
		_txGEtotCO2.Location = new Point(240, 337);
		_txGEtotCO2.Margin = new Padding(2);
		_txGEtotCO2.Name = "_txGEtotCO2";
		_txGEtotCO2.ReadOnly = true;
		_txGEtotCO2.Size = new Size(53, 20);
		_txGEtotCO2.TabIndex = 48;
		_txGEtotCO2.TextAlign = HorizontalAlignment.Center;
		_txGEtotCH4.BackColor = SystemColors.InactiveBorder;
		_txGEtotCH4.Location = new Point(180, 337);
		_txGEtotCH4.Margin = new Padding(2);
		_txGEtotCH4.Name = "_txGEtotCH4";
		_txGEtotCH4.ReadOnly = true;
		_txGEtotCH4.Size = new Size(53, 20);
		_txGEtotCH4.TabIndex = 49;
		_txGEtotCH4.TextAlign = HorizontalAlignment.Center;
		_txGEtotPM10.BackColor = SystemColors.InactiveBorder;
		_txGEtotPM10.Location = new Point(120, 337);
		_txGEtotPM10.Margin = new Padding(2);
		_txGEtotPM10.Name = "_txGEtotPM10";
		_txGEtotPM10.ReadOnly = true;
		_txGEtotPM10.Size = new Size(53, 20);
		_txGEtotPM10.TabIndex = 50;
		_txGEtotPM10.TextAlign = HorizontalAlignment.Center;
		label13.AutoSize = true;
		label13.Location = new Point(7, 338);
		label13.Margin = new Padding(2, 0, 2, 0);
		label13.Name = "label13";
		label13.Size = new Size(31, 13);
		label13.TabIndex = 51;
		label13.Text = "Total";
		label14.AutoSize = true;
		label14.Font = new Font("Microsoft Sans Serif", 9f, FontStyle.Regular, GraphicsUnit.Point, (byte)0);
		label14.Location = new Point(707, 276);
		label14.Margin = new Padding(0);
		label14.Name = "label14";
		label14.Size = new Size(51, 15);
		label14.TabIndex = 52;
		label14.Text = "Intensity";
		label14.Visible = false;
		label15.AutoSize = true;
		label15.Font = new Font("Microsoft Sans Serif", 9f, FontStyle.Regular, GraphicsUnit.Point, (byte)0);
		label15.Location = new Point(696, 261);
		label15.Margin = new Padding(2, 0, 2, 0);
		label15.Name = "label15";
		label15.Size = new Size(28, 15);
		label15.TabIndex = 53;
		label15.Text = "Fire";
		label15.Visible = false;
		label16.AutoSize = true;
		label16.Location = new Point(223, 365);
		label16.Name = "label16";
		label16.Size = new Size(87, 13);
		label16.TabIndex = 54;
		label16.Text = "Pounds Per Acre";
		label17.AutoSize = true;
		label17.Location = new Point(495, 286);
		label17.Margin = new Padding(2, 0, 2, 0);
		label17.Name = "label17";
		label17.Size = new Size(69, 13);
		label17.TabIndex = 55;
		label17.Text = "Set Axis Limit";
		toolTip1.SetToolTip(label17, "Enter an X or Y Axis limit\r\nand hit the Return key");
		_cmenuEmisGraph.Items.AddRange(new ToolStripItem[] { printToolStripMenuItem, printPreviewToolStripMenuItem, printPageSetupToolStripMenuItem, saveToFileToolStripMenuItem, saveToClipboardToolStripMenuItem });
		_cmenuEmisGraph.Name = "_cmenuEmisGraph";
		_cmenuEmisGraph.Size = new Size(162, 114);
		_cmenuEmisGraph.MouseClick += _cmenuEmisGraph_MouseClick;
		printToolStripMenuItem.Name = "printToolStripMenuItem";
		printToolStripMenuItem.Size = new Size(161, 22);
		printToolStripMenuItem.Text = "Print";
		printToolStripMenuItem.Click += printToolStripMenuItem_Click;
		printPreviewToolStripMenuItem.Name = "printPreviewToolStripMenuItem";
		printPreviewToolStripMenuItem.Size = new Size(161, 22);
		printPreviewToolStripMenuItem.Text = "Print Preview";
		printPreviewToolStripMenuItem.Click += printToolStripMenuItem_Click;
		printPageSetupToolStripMenuItem.Name = "printPageSetupToolStripMenuItem";
		printPageSetupToolStripMenuItem.Size = new Size(161, 22);
		printPageSetupToolStripMenuItem.Text = "Print Page Setup";
		printPageSetupToolStripMenuItem.Click += printToolStripMenuItem_Click;
		saveToFileToolStripMenuItem.Name = "saveToFileToolStripMenuItem";
		saveToFileToolStripMenuItem.Size = new Size(161, 22);
		saveToFileToolStripMenuItem.Text = "Save To File";
		saveToFileToolStripMenuItem.Click += printToolStripMenuItem_Click;
		saveToClipboardToolStripMenuItem.Name = "saveToClipboardToolStripMenuItem";
		saveToClipboardToolStripMenuItem.Size = new Size(161, 22);
		saveToClipboardToolStripMenuItem.Text = "Save To Clipboard";
		saveToClipboardToolStripMenuItem.Click += printToolStripMenuItem_Click;
		_lbEmiPilMes.AutoSize = true;
		_lbEmiPilMes.Font = new Font("Microsoft Sans Serif", 9f, FontStyle.Regular, GraphicsUnit.Point, (byte)0);
		_lbEmiPilMes.Location = new Point(62, 380);
		_lbEmiPilMes.Name = "_lbEmiPilMes";
		_lbEmiPilMes.Size = new Size(313, 15);
		_lbEmiPilMes.TabIndex = 56;
		_lbEmiPilMes.Text = "* Emissions from pile and crown fuels are not estimated.";
		AutoScaleDimensions = new SizeF(6f, 13f);
		AutoScaleMode = AutoScaleMode.Font;
		BackColor = SystemColors.Control;
		ClientSize = new Size(756, 411);
		Controls.Add(_lbEmiPilMes);
		Controls.Add(label17);
		Controls.Add(label16);
		Controls.Add(label13);
		Controls.Add(label15);
		Controls.Add(_txGEtotPM10);
		Controls.Add(label14);
		Controls.Add(_txGEtotCH4);
		Controls.Add(_txGEtotCO2);
		Controls.Add(_txGEtotCO);
		Controls.Add(_txGEtotNOX);
		Controls.Add(_txGEtotSO2);
		Controls.Add(_txGEtotPM25);
		Controls.Add(label12);
		Controls.Add(_cbFixedAxis);
		Controls.Add(label11);
		Controls.Add(label10);
		Controls.Add(_txYAxis);
		Controls.Add(_txXAxis);
		Controls.Add(label9);
		Controls.Add(label8);
		Controls.Add(label7);
		Controls.Add(label6);
		Controls.Add(label5);
		Controls.Add(label4);
		Controls.Add(label3);
		Controls.Add(label2);
		Controls.Add(label1);
		Controls.Add(_txGEsmSO2);
		Controls.Add(_txGEsmNOX);
		Controls.Add(_txGEsmCO);
		Controls.Add(_txGEsmCO2);
		Controls.Add(_txGEsmCH4);
		Controls.Add(_txGEsmPM10);
		Controls.Add(_txGEsmPM25);
		Controls.Add(_txGEflPM10);
		Controls.Add(_txGEflCH4);
		Controls.Add(_txGEflSO2);
		Controls.Add(_txGEflNOX);
		Controls.Add(_txGEflCO);
		Controls.Add(_txGEflCO2);
		Controls.Add(_txGEflPM25);
		Controls.Add(_upInclination);
		Controls.Add(_udRotation);
		Controls.Add(_btGE_Draw);
		Controls.Add(_chGrap_Emis);
		Controls.Add(_cbGE_Intensity);
		Controls.Add(_cbGE_CH4);
		Controls.Add(_cbGE_PM25);
		Controls.Add(_cbGE_CO);
		Controls.Add(_cbGE_SO2);
		Controls.Add(_cbGE_NOX);
		Controls.Add(_cbGE_PM10);
		Controls.Add(_cbGE_CO2);
		Margin = new Padding(2);
		MaximumSize = new Size(800, 438);
		Name = "Grap_Emis";
		RightToLeft = RightToLeft.No;
		Text = "FuelCalc - Broadcast Burn - Surface Fuel Emissions";
		Load += Grap_Emis_Load;
		FormClosing += Grap_Emis_FormClosing;
		((ISupportInitialize)_chGrap_Emis).EndInit();
		((ISupportInitialize)_udRotation).EndInit();
		((ISupportInitialize)_upInclination).EndInit();
		_cmenuEmisGraph.ResumeLayout(false);
		ResumeLayout(false);
		PerformLayout();
	}

	/// <summary>
	/// Each pollutant checkbox just reruns SeriesOnOff, which also reapplies the axes through
	/// Axis_Mngr.
	/// </summary>
	public void _cbGE_PM10_CheckedChanged(object sender, EventArgs e)
	{
		SeriesOnOff();
	}

	public void _cbGE_PM25_CheckedChanged(object sender, EventArgs e)
	{
		SeriesOnOff();
	}

	public void _cbGE_CH4_CheckedChanged(object sender, EventArgs e)
	{
		SeriesOnOff();
	}

	public void _cbGE_CO_CheckedChanged(object sender, EventArgs e)
	{
		SeriesOnOff();
	}

	public void _cbGE_CO2_CheckedChanged(object sender, EventArgs e)
	{
		SeriesOnOff();
	}

	public void _cbGE_NOX_CheckedChanged(object sender, EventArgs e)
	{
		SeriesOnOff();
	}

	public void _cbGE_SO2_CheckedChanged(object sender, EventArgs e)
	{
		SeriesOnOff();
	}

	public void _cbGE_Intensity_CheckedChanged(object sender, EventArgs e)
	{
		SeriesOnOff();
	}

	public void _btGE_Draw_Click(object sender, EventArgs e)
	{
	}

	public void numericUpDown1_ValueChanged(object sender, EventArgs e)
	{
		int i_Rot = (int)_udRotation.Value;
		// The up-down steps 5 past ±180, so ±185 wraps to the opposite side. Setting Value again
		// raises this handler once more with an in-range value, which changes nothing.
		if (i_Rot == -185)
		{
			i_Rot = 180;
		}
		if (i_Rot == 185)
		{
			i_Rot = -180;
		}
		// The chart takes the wrapped angle before Value is written back. For example, stepping up
		// from 180 reads 185, and both the chart and the up-down become -180.
		_chGrap_Emis.ChartAreas["ChartArea1"].Area3DStyle.Rotation = i_Rot;
		_udRotation.Value = i_Rot;
	}

	public void _upInclination_ValueChanged(object sender, EventArgs e)
	{
		int i_Incl = (int)_upInclination.Value;
		// The same wrap for inclination: ±95 becomes ∓90.
		if (i_Incl == -95)
		{
			i_Incl = 90;
		}
		if (i_Incl == 95)
		{
			i_Incl = -90;
		}
		// Stepping up from 90 reads 95, and both the chart and the up-down become -90.
		_chGrap_Emis.ChartAreas["ChartArea1"].Area3DStyle.Inclination = i_Incl;
		_upInclination.Value = i_Incl;
	}

	public void textBox1_TextChanged(object sender, EventArgs e)
	{
	}

	public void textBox3_TextChanged(object sender, EventArgs e)
	{
	}

	public void Grap_Emis_Load(object sender, EventArgs e)
	{
	}

	public void _cbFixedAxis_CheckedChanged(object sender, EventArgs e)
	{
	}

	/// <summary>
	/// Closing only hides the form, so it and its buffers stay alive for the next Update.
	/// </summary>
	public void Grap_Emis_FormClosing(object sender, FormClosingEventArgs e)
	{
		Hide();
		// The form is hidden for every close reason, but only a user close is cancelled; other
		// reasons let the close proceed.
		e.Cancel = e.CloseReason == CloseReason.UserClosing;
	}

	public void _txXAxis_KeyDown(object sender, KeyEventArgs e)
	{
		// Typed limits apply only on Return, not on each keystroke.
		if (e.KeyCode == Keys.Return)
		{
			Axis_Mngr();
		}
	}

	public void _txYAxis_KeyDown(object sender, KeyEventArgs e)
	{
		if (e.KeyCode == Keys.Return)
		{
			Axis_Mngr();
		}
	}

	public void _cmenuEmisGraph_MouseClick(object sender, MouseEventArgs e)
	{
	}

	public void _chGrap_Emis_MouseClick(object sender, MouseEventArgs e)
	{
		// Any button other than left opens the print/save menu at the chart's centre.
		if (e.Button == MouseButtons.Left)
		{
			return;
		}
		// The menu position is the chart size halved with integer division, relative to the chart.
		// At the built size of 686 x 240 it opens at (343, 120).
		int x = _chGrap_Emis.Size.Width;
		int y = _chGrap_Emis.Size.Height;
		x /= 2;
		y /= 2;
		_cmenuEmisGraph.Show(_chGrap_Emis, x, y);
	}

	/// <summary>
	/// When disposing is true, the native buffers are freed through ReleaseResources, and
	/// base.Dispose(true) still runs if that throws. When disposing is false, the buffers are left
	/// alone.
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
