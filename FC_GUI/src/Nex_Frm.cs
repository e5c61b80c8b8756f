/*
 * Lets the user edit a crown fire scenario held in an unmanaged d_FcNES block, and shows the pre
 * and post treatment results stored in the same block. The form keeps only a pointer to the block.
 * Nex_Show copies every field into the boxes, and each scenario box writes its parsed value
 * straight back, so the block stays current without a save step. Result boxes are read-only, so
 * new results appear only when Nex_Show is called again. A close by the user hides the form rather
 * than freeing it.
 */
using System;
using System.Drawing;
using System.Windows.Forms;

/// <summary>
/// The crown fire scenario (moisture %, open wind mph, wind reduction factor, slope %,
/// temperature F) and the Nexus results of the last run, [0] pre and [1] post treatment.
/// </summary>
public unsafe struct d_FcNES
{
    public float f_Moi1Hr, f_Moi10Hr, f_Moi100Hr, f_MoiLiveHerb, f_MoiLiveWoody, f_MoiFoliar;
    public float f_WindSpeed, f_WindRedFac, f_Slope, f_Temp;
    public fixed float fr_ROS[2];      // ch/h
    public fixed float fr_FlameLen[2]; // ft
    public fixed int ir_FireType[2];   // 1 surface, 2 passive, 3 conditional, 4 active crown
    public fixed float fr_TI[2];       // torching index, mph
    public fixed float fr_CI[2];       // crowning index, mph
    public fixed int ir_ErrNum[2];     // Nexus error number, 0 none
}

/// <summary>
/// Shows the scenario (edited here, read by the next run) and the pre and post results.
/// </summary>
public unsafe partial class Nex_Frm : Form
{
    /// <summary>
    /// The caller owns this block, and the form reads and writes it in place. It must stay
    /// allocated and unmoved for as long as the form exists.
    /// </summary>
    public d_FcNES* a_FcNES;

    public Nex_Frm(d_FcNES* a)
    {
        a_FcNES = a;
        InitializeComponent();
        // Must follow InitializeComponent, which creates the boxes and wires their TextChanged
        // handlers. Because of that, each scenario value set here is also parsed and written back
        // into the block.
        Nex_Show();
    }

    /// <summary>
    /// Puts the block's scenario and results into the boxes.
    /// </summary>
    public int Nex_Show()
    {
        // Index 0 is blank; indexes 1 to 4 match the ir_FireType codes.
        String[] s_Type = { "", "Surface", "Passive", "Conditional", "Active" };
        _txMoi1Hr.Text = a_FcNES->f_Moi1Hr.ToString();
        _txMoi10Hr.Text = a_FcNES->f_Moi10Hr.ToString();
        _txMoi100Hr.Text = a_FcNES->f_Moi100Hr.ToString();
        _txMoiLHerb.Text = a_FcNES->f_MoiLiveHerb.ToString();
        _txMoiLWoody.Text = a_FcNES->f_MoiLiveWoody.ToString();
        _txMoiFoliar.Text = a_FcNES->f_MoiFoliar.ToString();
        _txWind.Text = a_FcNES->f_WindSpeed.ToString();
        _txWRF.Text = a_FcNES->f_WindRedFac.ToString();
        _txSlope.Text = a_FcNES->f_Slope.ToString();
        _txTemp.Text = a_FcNES->f_Temp.ToString();
        // Pre boxes take slots 0 to 5 and post boxes slots 6 to 11, in field order, so tx[k * 6 +
        // j] is field j of side k. For example, k = 1 and j = 2 give _txPosType.
        TextBox[] tx = { _txPreROS, _txPreFL, _txPreType, _txPreTI, _txPreCI, _txPreErr,
                         _txPosROS, _txPosFL, _txPosType, _txPosTI, _txPosCI, _txPosErr };
        for (int k = 0; k < 2; k++)
        {
            tx[k * 6].Text = a_FcNES->fr_ROS[k].ToString("0.0");
            tx[k * 6 + 1].Text = a_FcNES->fr_FlameLen[k].ToString("0.0");
            // Clamped to 0..4 before indexing, so a code of 7 shows Active and -1 shows blank
            // instead of throwing.
            tx[k * 6 + 2].Text = s_Type[Math.Max(0, Math.Min(4, a_FcNES->ir_FireType[k]))];
            tx[k * 6 + 3].Text = a_FcNES->fr_TI[k].ToString("0.0");
            tx[k * 6 + 4].Text = a_FcNES->fr_CI[k].ToString("0.0");
            tx[k * 6 + 5].Text = a_FcNES->ir_ErrNum[k].ToString();
        }
        return 1;
    }

    /// <summary>
    /// An edited scenario box goes straight into the block; text that is not a number is passed
    /// over and the block keeps its value.
    /// </summary>
    public void _txScenario_TextChanged(object sender, EventArgs e)
    {
        float f;
        // Parsed with the current culture; an empty box or part-typed text such as "-" fails here.
        if (!float.TryParse(((TextBox)sender).Text, out f))
            return;
        if (sender == _txMoi1Hr) a_FcNES->f_Moi1Hr = f;
        if (sender == _txMoi10Hr) a_FcNES->f_Moi10Hr = f;
        if (sender == _txMoi100Hr) a_FcNES->f_Moi100Hr = f;
        if (sender == _txMoiLHerb) a_FcNES->f_MoiLiveHerb = f;
        if (sender == _txMoiLWoody) a_FcNES->f_MoiLiveWoody = f;
        if (sender == _txMoiFoliar) a_FcNES->f_MoiFoliar = f;
        if (sender == _txWind) a_FcNES->f_WindSpeed = f;
        if (sender == _txWRF) a_FcNES->f_WindRedFac = f;
        if (sender == _txSlope) a_FcNES->f_Slope = f;
        if (sender == _txTemp) a_FcNES->f_Temp = f;
    }

    public void Nex_Frm_FormClosing(object sender, FormClosingEventArgs e)
    {
        Hide();
        // A user close is cancelled after the hide, which keeps the form and its pointer for
        // reuse. Closes for other reasons go ahead.
        e.Cancel = e.CloseReason == CloseReason.UserClosing;
    }

    protected override void Dispose(bool disposing)
    {
        if (disposing && components != null)
            components.Dispose();
        base.Dispose(disposing);
    }

    public Label _lbMoi1Hr;
    public TextBox _txMoi1Hr;
    public Label _lbMoi10Hr;
    public TextBox _txMoi10Hr;
    public Label _lbMoi100Hr;
    public TextBox _txMoi100Hr;
    public Label _lbMoiLHerb;
    public TextBox _txMoiLHerb;
    public Label _lbMoiLWoody;
    public TextBox _txMoiLWoody;
    public Label _lbMoiFoliar;
    public TextBox _txMoiFoliar;
    public Label _lbWind;
    public TextBox _txWind;
    public Label _lbWRF;
    public TextBox _txWRF;
    public Label _lbSlope;
    public TextBox _txSlope;
    public Label _lbTemp;
    public TextBox _txTemp;
    public Label _lbPre;
    public Label _lbPost;
    public Label _lbRROS;
    public TextBox _txPreROS;
    public TextBox _txPosROS;
    public Label _lbRFL;
    public TextBox _txPreFL;
    public TextBox _txPosFL;
    public Label _lbRType;
    public TextBox _txPreType;
    public TextBox _txPosType;
    public Label _lbRTI;
    public TextBox _txPreTI;
    public TextBox _txPosTI;
    public Label _lbRCI;
    public TextBox _txPreCI;
    public TextBox _txPosCI;
    public Label _lbRErr;
    public TextBox _txPreErr;
    public TextBox _txPosErr;
    public GroupBox _gbScenario;
    public GroupBox _gbResults;
    public System.ComponentModel.IContainer components;

    /// <summary>
    /// Only the ten scenario boxes get TextChanged handlers, and all twelve result boxes are
    /// read-only. Tab order runs 0 to 9 through the scenario, then 10 to 21 through the results.
    /// </summary>
    public void InitializeComponent()
    {
        this._gbScenario = new GroupBox();
        this._gbResults = new GroupBox();
        this._lbMoi1Hr = new Label();
        this._txMoi1Hr = new TextBox();
        this._lbMoi10Hr = new Label();
        this._txMoi10Hr = new TextBox();
        this._lbMoi100Hr = new Label();
        this._txMoi100Hr = new TextBox();
        this._lbMoiLHerb = new Label();
        this._txMoiLHerb = new TextBox();
        this._lbMoiLWoody = new Label();
        this._txMoiLWoody = new TextBox();
        this._lbMoiFoliar = new Label();
        this._txMoiFoliar = new TextBox();
        this._lbWind = new Label();
        this._txWind = new TextBox();
        this._lbWRF = new Label();
        this._txWRF = new TextBox();
        this._lbSlope = new Label();
        this._txSlope = new TextBox();
        this._lbTemp = new Label();
        this._txTemp = new TextBox();
        this._lbPre = new Label();
        this._lbPost = new Label();
        this._lbRROS = new Label();
        this._txPreROS = new TextBox();
        this._txPosROS = new TextBox();
        this._lbRFL = new Label();
        this._txPreFL = new TextBox();
        this._txPosFL = new TextBox();
        this._lbRType = new Label();
        this._txPreType = new TextBox();
        this._txPosType = new TextBox();
        this._lbRTI = new Label();
        this._txPreTI = new TextBox();
        this._txPosTI = new TextBox();
        this._lbRCI = new Label();
        this._txPreCI = new TextBox();
        this._txPosCI = new TextBox();
        this._lbRErr = new Label();
        this._txPreErr = new TextBox();
        this._txPosErr = new TextBox();
        this._gbScenario.SuspendLayout();
        this._gbResults.SuspendLayout();
        this.SuspendLayout();
        this._lbMoi1Hr.Location = new Point(10, 25);
        this._lbMoi1Hr.Name = "_lbMoi1Hr";
        this._lbMoi1Hr.Size = new Size(140, 20);
        this._lbMoi1Hr.Text = "1-hr moisture (%)";
        this._txMoi1Hr.Location = new Point(155, 22);
        this._txMoi1Hr.Name = "_txMoi1Hr";
        this._txMoi1Hr.Size = new Size(70, 20);
        this._txMoi1Hr.TabIndex = 0;
        this._txMoi1Hr.TextAlign = HorizontalAlignment.Center;
        this._txMoi1Hr.TextChanged += new System.EventHandler(this._txScenario_TextChanged);
        this._lbMoi10Hr.Location = new Point(10, 51);
        this._lbMoi10Hr.Name = "_lbMoi10Hr";
        this._lbMoi10Hr.Size = new Size(140, 20);
        this._lbMoi10Hr.Text = "10-hr moisture (%)";
        this._txMoi10Hr.Location = new Point(155, 48);
        this._txMoi10Hr.Name = "_txMoi10Hr";
        this._txMoi10Hr.Size = new Size(70, 20);
        this._txMoi10Hr.TabIndex = 1;
        this._txMoi10Hr.TextAlign = HorizontalAlignment.Center;
        this._txMoi10Hr.TextChanged += new System.EventHandler(this._txScenario_TextChanged);
        this._lbMoi100Hr.Location = new Point(10, 77);
        this._lbMoi100Hr.Name = "_lbMoi100Hr";
        this._lbMoi100Hr.Size = new Size(140, 20);
        this._lbMoi100Hr.Text = "100-hr moisture (%)";
        this._txMoi100Hr.Location = new Point(155, 74);
        this._txMoi100Hr.Name = "_txMoi100Hr";
        this._txMoi100Hr.Size = new Size(70, 20);
        this._txMoi100Hr.TabIndex = 2;
        this._txMoi100Hr.TextAlign = HorizontalAlignment.Center;
        this._txMoi100Hr.TextChanged += new System.EventHandler(this._txScenario_TextChanged);
        this._lbMoiLHerb.Location = new Point(10, 103);
        this._lbMoiLHerb.Name = "_lbMoiLHerb";
        this._lbMoiLHerb.Size = new Size(140, 20);
        this._lbMoiLHerb.Text = "Live herb moisture (%)";
        this._txMoiLHerb.Location = new Point(155, 100);
        this._txMoiLHerb.Name = "_txMoiLHerb";
        this._txMoiLHerb.Size = new Size(70, 20);
        this._txMoiLHerb.TabIndex = 3;
        this._txMoiLHerb.TextAlign = HorizontalAlignment.Center;
        this._txMoiLHerb.TextChanged += new System.EventHandler(this._txScenario_TextChanged);
        this._lbMoiLWoody.Location = new Point(10, 129);
        this._lbMoiLWoody.Name = "_lbMoiLWoody";
        this._lbMoiLWoody.Size = new Size(140, 20);
        this._lbMoiLWoody.Text = "Live woody moisture (%)";
        this._txMoiLWoody.Location = new Point(155, 126);
        this._txMoiLWoody.Name = "_txMoiLWoody";
        this._txMoiLWoody.Size = new Size(70, 20);
        this._txMoiLWoody.TabIndex = 4;
        this._txMoiLWoody.TextAlign = HorizontalAlignment.Center;
        this._txMoiLWoody.TextChanged += new System.EventHandler(this._txScenario_TextChanged);
        this._lbMoiFoliar.Location = new Point(10, 155);
        this._lbMoiFoliar.Name = "_lbMoiFoliar";
        this._lbMoiFoliar.Size = new Size(140, 20);
        this._lbMoiFoliar.Text = "Foliar moisture (%)";
        this._txMoiFoliar.Location = new Point(155, 152);
        this._txMoiFoliar.Name = "_txMoiFoliar";
        this._txMoiFoliar.Size = new Size(70, 20);
        this._txMoiFoliar.TabIndex = 5;
        this._txMoiFoliar.TextAlign = HorizontalAlignment.Center;
        this._txMoiFoliar.TextChanged += new System.EventHandler(this._txScenario_TextChanged);
        this._lbWind.Location = new Point(10, 181);
        this._lbWind.Name = "_lbWind";
        this._lbWind.Size = new Size(140, 20);
        this._lbWind.Text = "Open wind speed (mph)";
        this._txWind.Location = new Point(155, 178);
        this._txWind.Name = "_txWind";
        this._txWind.Size = new Size(70, 20);
        this._txWind.TabIndex = 6;
        this._txWind.TextAlign = HorizontalAlignment.Center;
        this._txWind.TextChanged += new System.EventHandler(this._txScenario_TextChanged);
        this._lbWRF.Location = new Point(10, 207);
        this._lbWRF.Name = "_lbWRF";
        this._lbWRF.Size = new Size(140, 20);
        this._lbWRF.Text = "Wind reduction factor";
        this._txWRF.Location = new Point(155, 204);
        this._txWRF.Name = "_txWRF";
        this._txWRF.Size = new Size(70, 20);
        this._txWRF.TabIndex = 7;
        this._txWRF.TextAlign = HorizontalAlignment.Center;
        this._txWRF.TextChanged += new System.EventHandler(this._txScenario_TextChanged);
        this._lbSlope.Location = new Point(10, 233);
        this._lbSlope.Name = "_lbSlope";
        this._lbSlope.Size = new Size(140, 20);
        this._lbSlope.Text = "Slope (%)";
        this._txSlope.Location = new Point(155, 230);
        this._txSlope.Name = "_txSlope";
        this._txSlope.Size = new Size(70, 20);
        this._txSlope.TabIndex = 8;
        this._txSlope.TextAlign = HorizontalAlignment.Center;
        this._txSlope.TextChanged += new System.EventHandler(this._txScenario_TextChanged);
        this._lbTemp.Location = new Point(10, 259);
        this._lbTemp.Name = "_lbTemp";
        this._lbTemp.Size = new Size(140, 20);
        this._lbTemp.Text = "Temperature (F)";
        this._txTemp.Location = new Point(155, 256);
        this._txTemp.Name = "_txTemp";
        this._txTemp.Size = new Size(70, 20);
        this._txTemp.TabIndex = 9;
        this._txTemp.TextAlign = HorizontalAlignment.Center;
        this._txTemp.TextChanged += new System.EventHandler(this._txScenario_TextChanged);
        this._lbPre.Location = new Point(150, 18);
        this._lbPre.Name = "_lbPre";
        this._lbPre.Size = new Size(70, 20);
        this._lbPre.Text = "Pre";
        this._lbPost.Location = new Point(230, 18);
        this._lbPost.Name = "_lbPost";
        this._lbPost.Size = new Size(70, 20);
        this._lbPost.Text = "Post";
        this._lbRROS.Location = new Point(10, 47);
        this._lbRROS.Name = "_lbRROS";
        this._lbRROS.Size = new Size(135, 20);
        this._lbRROS.Text = "Rate of spread (ch/h)";
        this._txPreROS.Location = new Point(150, 44);
        this._txPreROS.Name = "_txPreROS";
        this._txPreROS.Size = new Size(70, 20);
        this._txPreROS.TabIndex = 10;
        this._txPreROS.TextAlign = HorizontalAlignment.Center;
        this._txPreROS.ReadOnly = true;
        this._txPosROS.Location = new Point(230, 44);
        this._txPosROS.Name = "_txPosROS";
        this._txPosROS.Size = new Size(70, 20);
        this._txPosROS.TabIndex = 11;
        this._txPosROS.TextAlign = HorizontalAlignment.Center;
        this._txPosROS.ReadOnly = true;
        this._lbRFL.Location = new Point(10, 73);
        this._lbRFL.Name = "_lbRFL";
        this._lbRFL.Size = new Size(135, 20);
        this._lbRFL.Text = "Flame length (ft)";
        this._txPreFL.Location = new Point(150, 70);
        this._txPreFL.Name = "_txPreFL";
        this._txPreFL.Size = new Size(70, 20);
        this._txPreFL.TabIndex = 12;
        this._txPreFL.TextAlign = HorizontalAlignment.Center;
        this._txPreFL.ReadOnly = true;
        this._txPosFL.Location = new Point(230, 70);
        this._txPosFL.Name = "_txPosFL";
        this._txPosFL.Size = new Size(70, 20);
        this._txPosFL.TabIndex = 13;
        this._txPosFL.TextAlign = HorizontalAlignment.Center;
        this._txPosFL.ReadOnly = true;
        this._lbRType.Location = new Point(10, 99);
        this._lbRType.Name = "_lbRType";
        this._lbRType.Size = new Size(135, 20);
        this._lbRType.Text = "Fire type";
        this._txPreType.Location = new Point(150, 96);
        this._txPreType.Name = "_txPreType";
        this._txPreType.Size = new Size(70, 20);
        this._txPreType.TabIndex = 14;
        this._txPreType.TextAlign = HorizontalAlignment.Center;
        this._txPreType.ReadOnly = true;
        this._txPosType.Location = new Point(230, 96);
        this._txPosType.Name = "_txPosType";
        this._txPosType.Size = new Size(70, 20);
        this._txPosType.TabIndex = 15;
        this._txPosType.TextAlign = HorizontalAlignment.Center;
        this._txPosType.ReadOnly = true;
        this._lbRTI.Location = new Point(10, 125);
        this._lbRTI.Name = "_lbRTI";
        this._lbRTI.Size = new Size(135, 20);
        this._lbRTI.Text = "Torching index (mph)";
        this._txPreTI.Location = new Point(150, 122);
        this._txPreTI.Name = "_txPreTI";
        this._txPreTI.Size = new Size(70, 20);
        this._txPreTI.TabIndex = 16;
        this._txPreTI.TextAlign = HorizontalAlignment.Center;
        this._txPreTI.ReadOnly = true;
        this._txPosTI.Location = new Point(230, 122);
        this._txPosTI.Name = "_txPosTI";
        this._txPosTI.Size = new Size(70, 20);
        this._txPosTI.TabIndex = 17;
        this._txPosTI.TextAlign = HorizontalAlignment.Center;
        this._txPosTI.ReadOnly = true;
        this._lbRCI.Location = new Point(10, 151);
        this._lbRCI.Name = "_lbRCI";
        this._lbRCI.Size = new Size(135, 20);
        this._lbRCI.Text = "Crowning index (mph)";
        this._txPreCI.Location = new Point(150, 148);
        this._txPreCI.Name = "_txPreCI";
        this._txPreCI.Size = new Size(70, 20);
        this._txPreCI.TabIndex = 18;
        this._txPreCI.TextAlign = HorizontalAlignment.Center;
        this._txPreCI.ReadOnly = true;
        this._txPosCI.Location = new Point(230, 148);
        this._txPosCI.Name = "_txPosCI";
        this._txPosCI.Size = new Size(70, 20);
        this._txPosCI.TabIndex = 19;
        this._txPosCI.TextAlign = HorizontalAlignment.Center;
        this._txPosCI.ReadOnly = true;
        this._lbRErr.Location = new Point(10, 177);
        this._lbRErr.Name = "_lbRErr";
        this._lbRErr.Size = new Size(135, 20);
        this._lbRErr.Text = "Error number";
        this._txPreErr.Location = new Point(150, 174);
        this._txPreErr.Name = "_txPreErr";
        this._txPreErr.Size = new Size(70, 20);
        this._txPreErr.TabIndex = 20;
        this._txPreErr.TextAlign = HorizontalAlignment.Center;
        this._txPreErr.ReadOnly = true;
        this._txPosErr.Location = new Point(230, 174);
        this._txPosErr.Name = "_txPosErr";
        this._txPosErr.Size = new Size(70, 20);
        this._txPosErr.TabIndex = 21;
        this._txPosErr.TextAlign = HorizontalAlignment.Center;
        this._txPosErr.ReadOnly = true;
        // 
        // _gbScenario
        // 
        this._gbScenario.Controls.Add(this._lbMoi1Hr);
        this._gbScenario.Controls.Add(this._txMoi1Hr);
        this._gbScenario.Controls.Add(this._lbMoi10Hr);
        this._gbScenario.Controls.Add(this._txMoi10Hr);
        this._gbScenario.Controls.Add(this._lbMoi100Hr);
        this._gbScenario.Controls.Add(this._txMoi100Hr);
        this._gbScenario.Controls.Add(this._lbMoiLHerb);
        this._gbScenario.Controls.Add(this._txMoiLHerb);
        this._gbScenario.Controls.Add(this._lbMoiLWoody);
        this._gbScenario.Controls.Add(this._txMoiLWoody);
        this._gbScenario.Controls.Add(this._lbMoiFoliar);
        this._gbScenario.Controls.Add(this._txMoiFoliar);
        this._gbScenario.Controls.Add(this._lbWind);
        this._gbScenario.Controls.Add(this._txWind);
        this._gbScenario.Controls.Add(this._lbWRF);
        this._gbScenario.Controls.Add(this._txWRF);
        this._gbScenario.Controls.Add(this._lbSlope);
        this._gbScenario.Controls.Add(this._txSlope);
        this._gbScenario.Controls.Add(this._lbTemp);
        this._gbScenario.Controls.Add(this._txTemp);
        this._gbScenario.Location = new Point(10, 8);
        this._gbScenario.Name = "_gbScenario";
        this._gbScenario.Size = new Size(240, 290);
        this._gbScenario.Text = "Scenario (used by the next Run)";
        // 
        // _gbResults
        // 
        this._gbResults.Controls.Add(this._lbPre);
        this._gbResults.Controls.Add(this._lbPost);
        this._gbResults.Controls.Add(this._lbRROS);
        this._gbResults.Controls.Add(this._txPreROS);
        this._gbResults.Controls.Add(this._txPosROS);
        this._gbResults.Controls.Add(this._lbRFL);
        this._gbResults.Controls.Add(this._txPreFL);
        this._gbResults.Controls.Add(this._txPosFL);
        this._gbResults.Controls.Add(this._lbRType);
        this._gbResults.Controls.Add(this._txPreType);
        this._gbResults.Controls.Add(this._txPosType);
        this._gbResults.Controls.Add(this._lbRTI);
        this._gbResults.Controls.Add(this._txPreTI);
        this._gbResults.Controls.Add(this._txPosTI);
        this._gbResults.Controls.Add(this._lbRCI);
        this._gbResults.Controls.Add(this._txPreCI);
        this._gbResults.Controls.Add(this._txPosCI);
        this._gbResults.Controls.Add(this._lbRErr);
        this._gbResults.Controls.Add(this._txPreErr);
        this._gbResults.Controls.Add(this._txPosErr);
        this._gbResults.Location = new Point(260, 8);
        this._gbResults.Name = "_gbResults";
        this._gbResults.Size = new Size(315, 210);
        this._gbResults.Text = "Crown fire (Nexus)";
        // 
        // Nex_Frm
        // 
        this.AutoScaleDimensions = new SizeF(6F, 13F);
        this.AutoScaleMode = AutoScaleMode.Font;
        this.ClientSize = new Size(585, 308);
        this.Controls.Add(this._gbResults);
        this.Controls.Add(this._gbScenario);
        this.FormBorderStyle = FormBorderStyle.FixedToolWindow;
        this.Name = "Nex_Frm";
        this.Text = "FuelCalc - Crown Fire Indexes (Nexus)";
        this.FormClosing += new FormClosingEventHandler(this.Nex_Frm_FormClosing);
        this._gbScenario.ResumeLayout(false);
        this._gbResults.ResumeLayout(false);
        this.ResumeLayout(false);
    }
}
