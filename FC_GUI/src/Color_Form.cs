/*
 * Lets the user choose one of two preset colour pairs or a custom colour, and applies a main
 * colour (R,G,B) and an accent colour (r,g,b) to this form, to several other forms and to chosen
 * controls on them. Every choice goes through Set_FormColors, which clamps both colours to 0..255,
 * records them in the six int fields and then assigns BackColor across all referenced forms and
 * controls. Before any colour is applied, the caller must assign every form reference and control
 * field, because Set_FormColors dereferences each one. A user close only hides the form, so the
 * same instance can be shown again.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using System.Runtime.InteropServices;


public partial class Color_Form :Form
{
	/// <summary>
	/// Hold the last applied pair, uppercase for the main colour and lowercase for the accent; Init
	/// sets them to -1, outside the 0..255 range Set_FormColors stores.
	/// </summary>
	public int iR = 0; 
	public int iG = 0;
	public int iB = 0;
	public int ir = 0;
	public int ig = 0;
	public int ib = 0;

    /// <summary>
    /// Set from outside this class; a null here makes Set_FormColors throw NullReferenceException
    /// partway through, leaving earlier forms already recoloured.
    /// </summary>
    public Form form1;
    public GraphForm graphForm;
    public Grap_Emis grap_emis;
    public OptTT opttt;
    public Strata strata;
    public FM_Form fm;
    public EqTbl eqtbl;
    public RPS_Wnd rps;

    public System.Windows.Forms.DataVisualization.Charting.Chart _chCBD;
    public Button _btRun;
    public Button _btSaveTreatment;
    public Button _btRetPriShow;
    public Button _btSumRepUpd;
    public GroupBox _gb_TimberVolume;

    /// <summary>
    /// Custom colour slots handed to the ColorDialog and copied back after OK, so colours the user
    /// adds survive to the next time the dialog opens.
    /// </summary>
    public int[] ia_BCC = null;
    public GroupBox groupBox1;
    public RadioButton rb_Third;
    public RadioButton rb_Second;
    public RadioButton rb_Primary;
    public Button bt_BackgroundColor;
    public System.ComponentModel.Container components;

    public int Init()
    {
	    int i, arraySize;

        // Sixteen slots, each 0x00FFFFFF, which ColorDialog shows as white.
        ia_BCC = new int[16];
        arraySize = ia_BCC.Length;
        for(i=0;i<arraySize; i++)
        {
            ia_BCC[i] = 0x00FFFFFF;
        }
	    iB = -1;
	    iG = -1;
	    iR = -1;

	    ib = -1;
	    ig = -1;
	    ir = -1;

	    return 1;
    }
    /// <summary>
    /// Writes the primary preset pair through six pointers, the same numbers Set_PrimaryColor
    /// applies; callers need an unsafe context.
    /// </summary>
    public unsafe void Get_1stColor(int* R,int* G, int* B, int* r, int* g, int* b)
    {
	    *R = 212;
	    *G = 208;
	    *B = 200;
	    *r = 243;
        *g = 242;
        *b = 241;
    }
    public void Set_FormColors(int R, int G, int B,
							   int r, int g, int b)
    {

	    // Clamping, for example R=300 becomes 255 and b=-5 becomes 0, keeps Color.FromArgb from
	    // throwing on out-of-range input.
	    if ( R > 255 )	R = 255;
	    if ( G > 255 )	G = 255;
	    if ( B > 255 )	B = 255;
	    if ( R < 0 )	R = 0;
	    if ( G < 0 )	G = 0;
	    if ( B < 0 )	B = 0;

	    if ( r > 255 )	r = 255;
	    if ( g > 255 )	g = 255;
	    if ( b > 255 )	b = 255;
	    if ( r < 0 )	r = 0;
	    if ( g < 0 )	g = 0;
	    if ( b < 0 )	b = 0;

	    iR = R;
	    iG = G;
	    iB = B;

	    ir = r;
	    ig = g;
	    ib = b;

	    // The main colour goes on form backgrounds; the accent goes on the chart, buttons and
	    // group box below.
	    this.BackColor = System.Drawing.Color.FromArgb(R, G, B);  
	    this.form1.BackColor = System.Drawing.Color.FromArgb(R, G, B);  
			    
	    _chCBD.BackColor = System.Drawing.Color.FromArgb(r, g, b);   // chart
		            	 
  	  
	    _btRun.BackColor				= System.Drawing.Color.FromArgb(r, g, b);   
	    _btSaveTreatment.BackColor		= System.Drawing.Color.FromArgb(r, g, b);   
	    _btRetPriShow.BackColor			= System.Drawing.Color.FromArgb(r, g, b);   
	    _gb_TimberVolume.BackColor		= System.Drawing.Color.FromArgb(r, g, b);	
	    _btSumRepUpd.BackColor			= System.Drawing.Color.FromArgb(r, g, b);


	    //---------
	    //new frm

	    graphForm.BackColor = Color.FromArgb(R, G, B);

	    // The first two charts find their area by the name "ChartArea1", the rest by index; a
	    // missing name or index throws, and chart2 needs at least three areas.
	    graphForm._chCBD.BackColor =Color.FromArgb(R, G, B);
	    graphForm._chCBD.ChartAreas["ChartArea1"].BackColor = Color.FromArgb(R, G, B);
	    graphForm._chDensity.BackColor = Color.FromArgb(R, G, B);
	    graphForm._chDensity.ChartAreas["ChartArea1"].BackColor = Color.FromArgb(R, G, B);
	    graphForm._chAvailFuel.BackColor = Color.FromArgb(R, G, B);
		graphForm._chAvailFuel.ChartAreas[0].BackColor = Color.FromArgb(R, G, B);
	    graphForm._chExcdStemDen.BackColor = Color.FromArgb(R, G, B); 
		graphForm._chExcdStemDen.ChartAreas[0].BackColor = Color.FromArgb(R, G, B); 
	    graphForm._chBasal.BackColor = Color.FromArgb(R, G, B);
		graphForm._chBasal.ChartAreas[0].BackColor = Color.FromArgb(R, G, B);
	    graphForm._chCover.BackColor =Color.FromArgb(R, G, B);
		graphForm._chCover.ChartAreas[0].BackColor = Color.FromArgb(R, G, B);
	    graphForm.chart2.BackColor =Color.FromArgb(R, G, B);
	    graphForm.chart2.ChartAreas[0].BackColor = Color.FromArgb(R, G, B);
		graphForm.chart2.ChartAreas[1].BackColor = Color.FromArgb(R, G, B);
	    graphForm.chart2.ChartAreas[2].BackColor = Color.FromArgb(R, G, B);
	    // The stand-watch chart takes the main colour only for the page around its border skin and
	    // the accent for the border itself.
	    graphForm._chStandWatch.BorderSkin.PageColor = Color.FromArgb(R, G, B); 
		graphForm._chStandWatch.BorderColor = 		   Color.FromArgb(r, g, b);
		graphForm._chStandWatch.BorderSkin.BackColor = Color.FromArgb(r, g, b); 
		graphForm._btStandWatchReset.BackColor    =    Color.FromArgb(r, g, b);

		//---------
		//new frm
		grap_emis.BackColor =						   Color.FromArgb(R, G, B);
		grap_emis._btGE_Draw.BackColor =			   Color.FromArgb(r, g, b);
	    grap_emis._chGrap_Emis.BackColor =			   Color.FromArgb(r, g, b);

		//---------
		//new frm
		opttt.BackColor =							   Color.FromArgb(R, G, B);
		opttt._btRetPri_Verify.BackColor =		       Color.FromArgb(r, g, b);
	    opttt._btTreatVerify.BackColor =			   Color.FromArgb(r, g, b);
	    opttt._btTreat_LoadDef.BackColor =			   Color.FromArgb(r, g, b);
	    opttt._btRetPri_LoadDefaults.BackColor =	   Color.FromArgb(r, g, b);
	    opttt._btHelp.BackColor =					   Color.FromArgb(r, g, b);
	    opttt._btRPS.BackColor =					   Color.FromArgb(r, g, b);
	    opttt._btReport.BackColor =					   Color.FromArgb(r, g, b);

		
		//---------
		//new frm
	    strata.BackColor =							   Color.FromArgb(R, G, B);

		
		
		
		//---------
		//new frm
		
	    fm.BackColor =								   Color.FromArgb(R, G, B);

		//---------
		//new frm
	    eqtbl.BackColor = 						     Color.FromArgb(R, G, B);

		//---------
		//new frm
	    rps.BackColor =							     Color.FromArgb(R, G, B);
    
    
    }
    /// <summary>
    /// Unlike rb_Primary_Click, this also checks the radio button, so code can select the preset
    /// and keep the buttons in step.
    /// </summary>
    public void Set_PrimaryColor()
    {
        Set_FormColors(212,208,200,	243,242,241);
        rb_Primary.Checked = true;
        bt_BackgroundColor.Hide();
    }
    public void Set_SecondaryColor()
    {
        Set_FormColors(210,220,190,	238,232,170);
        rb_Second.Checked = true;
        bt_BackgroundColor.Hide();
    }
    /// <summary>
    /// Builds the controls only; Init and the form and control references are left to the caller.
    /// </summary>
    public Color_Form()
    {
        //
            // Required for Windows Form Designer support
            //
        InitializeComponent();
    }
    
    void  DisposeComponents()
    {
            if (components != null)
            {
                components.Dispose();
            }
 
    }

    //Component Designer generated code
    public void InitializeComponent()
    {
            this.groupBox1 = new System.Windows.Forms.GroupBox();
            this.bt_BackgroundColor = new System.Windows.Forms.Button();
            this.rb_Third = new System.Windows.Forms.RadioButton();
            this.rb_Second = new System.Windows.Forms.RadioButton();
            this.rb_Primary = new System.Windows.Forms.RadioButton();
            this.groupBox1.SuspendLayout();
            this.SuspendLayout();
            // 
            // groupBox1
            // 
            this.groupBox1.Controls.Add(this.bt_BackgroundColor);
            this.groupBox1.Controls.Add(this.rb_Third);
            this.groupBox1.Controls.Add(this.rb_Second);
            this.groupBox1.Controls.Add(this.rb_Primary);
            this.groupBox1.Location = new System.Drawing.Point(21, 27);
            this.groupBox1.Name = "groupBox1";
            this.groupBox1.Size = new System.Drawing.Size(135, 158);
            this.groupBox1.TabIndex = 0;
            this.groupBox1.TabStop = false;
            // 
            // bt_BackgroundColor
            // 
            this.bt_BackgroundColor.Location = new System.Drawing.Point(17, 118);
            this.bt_BackgroundColor.Name = "bt_BackgroundColor";
            this.bt_BackgroundColor.Size = new System.Drawing.Size(70, 20);
            this.bt_BackgroundColor.TabIndex = 1;
            this.bt_BackgroundColor.Text = "Back Color";
            this.bt_BackgroundColor.UseVisualStyleBackColor = true;
            this.bt_BackgroundColor.Click += new System.EventHandler(this.bt_BackgroundColor_Click);
            // 
            // rb_Third
            // 
            this.rb_Third.AutoSize = true;
            this.rb_Third.Location = new System.Drawing.Point(23, 95);
            this.rb_Third.Name = "rb_Third";
            this.rb_Third.Size = new System.Drawing.Size(63, 17);
            this.rb_Third.TabIndex = 2;
            this.rb_Third.TabStop = true;
            this.rb_Third.Text = "Custom ";
            this.rb_Third.UseVisualStyleBackColor = true;
            this.rb_Third.Click += new System.EventHandler(this.rb_Third_Click);
            // 
            // rb_Second
            // 
            this.rb_Second.AutoSize = true;
            this.rb_Second.Location = new System.Drawing.Point(23, 60);
            this.rb_Second.Name = "rb_Second";
            this.rb_Second.Size = new System.Drawing.Size(76, 17);
            this.rb_Second.TabIndex = 1;
            this.rb_Second.TabStop = true;
            this.rb_Second.Text = "Secondary";
            this.rb_Second.UseVisualStyleBackColor = true;
            this.rb_Second.Click += new System.EventHandler(this.rb_Second_Click);
            // 
            // rb_Primary
            // 
            this.rb_Primary.AutoSize = true;
            this.rb_Primary.Location = new System.Drawing.Point(23, 26);
            this.rb_Primary.Name = "rb_Primary";
            this.rb_Primary.Size = new System.Drawing.Size(59, 17);
            this.rb_Primary.TabIndex = 0;
            this.rb_Primary.TabStop = true;
            this.rb_Primary.Text = "Primary";
            this.rb_Primary.UseVisualStyleBackColor = true;
            this.rb_Primary.Click += new System.EventHandler(this.rb_Primary_Click);
            // 
            // Color_Form
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(171, 214);
            this.Controls.Add(this.groupBox1);
            this.Name = "Color_Form";
            this.Text = "Color Setting";
            this.Click += new System.EventHandler(this.Color_Form_Click);
			this.FormClosing += new System.Windows.Forms.FormClosingEventHandler(this.Color_Form_FormClosing);
            this.groupBox1.ResumeLayout(false);
            this.groupBox1.PerformLayout();
            this.ResumeLayout(false);

	    }
    public void Color_Form_FormClosing(
		System.Object sender, 
		System.Windows.Forms.FormClosingEventArgs e)
    {
        // Cancelling a user's close keeps this instance alive, so later calls through its fields and
        // Show still work.
        this.Hide();
        // Other close reasons, such as application exit, are not cancelled, so the program can
        // still shut down.
        e.Cancel = e.CloseReason == CloseReason.UserClosing;
    }

    public void rb_Primary_Click(System.Object sender, System.EventArgs e)
    {
        Set_FormColors(212,208,200,	243,242,241);
        bt_BackgroundColor.Hide();
    }


    public void rb_Second_Click(System.Object sender, System.EventArgs e)
    {
        Set_FormColors(210,220,190,	238,232,170);
        bt_BackgroundColor.Hide();
    }


    /// <summary>
    /// Choosing Custom only reveals the button; colours stay as they are until a colour is
    /// confirmed in the dialog.
    /// </summary>
    public void rb_Third_Click(System.Object sender, System.EventArgs e)
    {
        bt_BackgroundColor.Show();
    }

    public void bt_BackgroundColor_Click(System.Object sender, System.EventArgs e)
    {
        int r,g,b,R,G,B;
        ColorDialog myDialog = new ColorDialog();
        using (myDialog)
        {
            myDialog.FullOpen = true;
            myDialog.CustomColors = ia_BCC;

            if(myDialog.ShowDialog() == DialogResult.OK)
            {
                using (myDialog)
                {
                    R = myDialog.Color.R;
                    G = myDialog.Color.G;
                    B = myDialog.Color.B;

                    // The accent is the picked colour raised by 50 per channel and capped, for
                    // example (220,100,240) gives (255,150,255).
                    r = (R + 50);
                    g = (G + 50);
                    b = (B + 50);
                    if(r > 255) r = 255;
                    if(g > 255) g = 255;
                    if(b > 255) b = 255;
                

                    Set_FormColors(R,G,B, 
						    r,g,b);
                    // Stores the dialog's custom colours so the next dialog starts with them.
                    ia_BCC = (int[])myDialog.CustomColors.Clone();	// back up color val
                }
            }
        }

    }

    public void Color_Form_Click(System.Object sender, System.EventArgs e)
    {
	
    }
    /// <summary>
    /// With disposing true, owned components are released first, and the finally block makes sure
    /// base disposal still runs if that throws.
    /// </summary>
    protected  override void Dispose(bool disposing)
    {
            if (disposing)
            {
                try
                {
                    DisposeComponents();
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
