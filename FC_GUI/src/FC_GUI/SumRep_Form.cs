/*
 * A batch-summary window that shows the plot being processed, plot counts and the input, output
 * and error file names, and writes per-plot emission lines. Its Run, Pause and Abort buttons only
 * set the integer flags iS_Pause and iS_Abort. ButtonState_Running and ButtonState_Ready switch
 * which buttons are enabled. InitAvg resets the paired pre/pos float fields. Put_OutputEmi reads
 * settings through the native fbc block to pick a header and a layout. Dispose(true) frees that
 * block and the a_Moist buffer, so neither pointer may be used after disposal.
 */
using System.Windows.Forms;
using System;
using System.IO;
using System.Runtime.InteropServices;

using System.Windows.Forms.DataVisualization.Charting;
using System.Data.SqlClient;
using static Module1;

using System.Xml.Linq;

namespace FC_GUI
{
    public partial class SumRep_Form : System.Windows.Forms.Form
    {
        /// <summary>
        /// Set to a fixed folder string when the form is built and kept as is unless reassigned;
        /// nothing in this class reads it.
        /// </summary>
        public string s_UserFolder= "X:/UserA/FC_Fuel_Calculator/Current_Version/MMP/FC_GUI";
        public DataGridView _dgStrata;
        public Strata strata;

        //====================================================
        public Nex_Frm nex_frm;

        public float f_GraSAV;
        public float f_ShrSAV;
        public float f_1HrSAV;
        /// <summary>
        /// A raw native pointer that ReleaseResources hands to delete during Dispose(true), so the
        /// form owns it and it is invalid after disposal.
        /// </summary>
        public unsafe sbyte* a_Moist;

        /// <summary>
        /// Assigned nowhere in this class, yet _bt_Close_Click sets its Visible, so it must hold a
        /// button before Close is clicked or that handler throws.
        /// </summary>
        public Button _btRefresh;

        //====================================================
        public int iX;         // Line counter.
        //====================================================

        public int iS_Abort = 0;
        /// <summary>
        /// Starts at 0; _bt_Pause_Click sets it to 1, and no method in this class sets it back to
        /// 0.
        /// </summary>
        public int iS_Pause = 0;
        /// <summary>
        /// Starts at 0 and is never changed by any method in this class.
        /// </summary>
        public int iS_Running = 0;

        /// <summary>
        /// Plot counters that start at 0; no method in this class changes them or copies them into
        /// _tx_GoodPltCnt or _txSkipPlotCnt.
        /// </summary>
        public int iN_PltsProcessed = 0;
        public int iN_PltsNOTProcessed = 0;

        /// <summary>
        /// fN and the fN_ and fA_ fields come in pre/pos pairs. InitAvg zeroes fN, every fN_ field,
        /// and only the CBH, StdHgt, SDI, TORI and CRNI fA_ fields. The other fA_ fields, such as
        /// fA_preBA or fA_posQMD, keep their earlier values across a reset.
        /// </summary>
        public float fN;

        public float fN_preBA;
        public float fN_posBA;

        public float fN_preCov;
        public float fN_posCov;

        public float fN_preDensity;
        public float fN_posDensity;

        public float fN_preAvail;
        public float fN_posAvail;

        public float fN_preCBD;
        public float fN_posCBD;

        public float fN_preQMD;
        public float fN_posQMD;

        public float fN_preQ75;
        public float fN_posQ75;

        public float fN_preCubicFt;
        public float fN_posCubicFt;

        public float fN_preMerch;
        public float fN_posMerch;

        public float fN_preBoardFt;
        public float fN_posBoardFt;

        public float fA_preQMD;
        public float fA_posQMD;

        public float fA_preQ75;
        public float fA_posQ75;

        public float fA_preCubicFt;
        public float fA_posCubicFt;

        public float fA_preMerch;
        public float fA_posMerch;

        public float fA_preBoardFt;
        public float fA_posBoardFt;

        public float fA_preBA;
        public float fA_posBA;

        public float fA_preCov;
        public float fA_posCov;

        public float fA_preDensity;
        public float fA_posDensity;

        public float fA_preAvail;
        public float fA_posAvail;

        public float fA_preCBD;
        public float fA_posCBD;

        public float   fN_preCBH;
        public float fA_preCBH;
        public float   fN_posCBH;
        public float fA_posCBH;

        public float   fN_preStdHgt;
        public float fA_preStdHgt;
        public float   fN_posStdHgt;
        public float fA_posStdHgt;

        public float   fN_preSDI;
        public float fA_preSDI;
        public float   fN_posSDI;
        public float fA_posSDI;

        public float   fN_preTORI;
        public float fA_preTORI;
        public float   fN_posTORI;
        public float fA_posTORI;

        public float   fN_preCRNI;
        public float fA_preCRNI;
        public float   fN_posCRNI;
        public float fA_posCRNI;

        public Label  label1;
        public TextBox _tx_InFN;
        public TextBox _txErrorCount;
        public Label  label2;
        public Button _bt_ErrFilOpen;
        public Label  label3;
        public Label  label4;
        public TextBox _txSkipPlotCnt;
        public Label  label5;
        public Label  label6;
        public TextBox _txErrFN;
        public TextBox _txOutFN;
        public Label  label7;
        public Label  label8;
        public TextBox _txInTreFN;
        public Label  label9;
        /// <summary>
        /// Native block read by Put_OutputEmi for i_EmiCalc and r_CANOPYPct, so it must point to a
        /// valid block before any output call; ReleaseResources frees it with FBC_Delete only when
        /// non-null.
        /// </summary>
        public unsafe c_FBC* fbc;

        public Button _bt_Abort;
        public Button _bt_Close;
        public Button _bt_Continue;
        public Button _bt_Pause;
        public TextBox _tx_GoodPltCnt;
        public TextBox _tx_TotalPlots;
        public Button _bt_Run;
        public TextBox _txPlot;

        /// <summary>
        /// Starts as null, and ReleaseResources disposes it only when something has assigned it.
        /// </summary>
        public System.ComponentModel.Container components= null;

        //===================================================
        //***** Put_OutputEmi *****
        //===================================================
        public unsafe int Put_OutputEmi(
           FuelCalc* fc,
           int    iX,
            sbyte* cr_Plot,
            bool b_EmiCod)
        {
            // Emissions output is skipped entirely when i_EmiCalc is 0, yet 1 is still returned,
            // so callers cannot tell a skipped plot from a written one.
            if (fbc->i_EmiCalc == 0)
            {
                return 1;
            }

            // The column header goes out only for the first line (iX of 0); callers must pass a
            // zero-based line count or the header is missing or repeated.
            if (iX == 0)
            {
                // b_EmiCod reaches only the header writer, so it changes the header line and not
                // the per-plot lines that follow.
                Put_EmiColHea(fc,
                  b_EmiCod);
            }

            // A positive canopy percent picks the Put_EmiExp layout; zero or a negative value
            // falls to Put_EmiDef. Both paths use the same fc and plot id.
            if (fbc->r_CANOPYPct > 0)
            {
                Put_EmiExp(
                  fc,
                  cr_Plot);
            }
            else
            {
                Put_EmiDef(
                  fc,
                  cr_Plot);
            }

            // Both layout paths end here, so for example r_CANOPYPct of 0.5 (Put_EmiExp) and of 0
            // (Put_EmiDef) both return 1.
            return 1;
        }

        //=======================================================
        public void ButtonState_Running()
        {
            // While running, only Abort and Pause are enabled; Continue stays off until
            // _bt_Pause_Click turns it on.
            _bt_Run.Enabled = false;
            _bt_Close.Enabled = false;
            _bt_Abort.Enabled = true;
            _bt_Pause.Enabled = true;
            _bt_Continue.Enabled = false;
            return;
        }

        //========================================================
        public void ButtonState_Ready()
        {
            // Close is enabled here, but InitializeComponent sets _bt_Close.Visible to false, so
            // enabling it does not show it unless it is made visible elsewhere.
            _bt_Run.Enabled = true;
            _bt_Close.Enabled = true;
            _bt_Abort.Enabled = false;
            _bt_Pause.Enabled = false;
            _bt_Continue.Enabled = false;
            return;
        }

        //===================================================
        //***** InitAvg *****
        //===================================================
        public void InitAvg()
        {
            // Must run before a new set of plots is accumulated, or values from the earlier run
            // carry into the reset fields.
            fN = 0.0f;

            fN_posBA = 0.0f;
            fN_preBA = 0.0f;

            fN_posCov = 0.0f;
            fN_preCov = 0.0f;

            fN_posDensity = 0.0f;
            fN_preDensity = 0.0f;

            fN_posAvail = 0.0f;
            fN_preAvail = 0.0f;

            fN_posCBD = 0.0f;
            fN_preCBD = 0.0f;

            fA_preCBH = 0.0f;
            fN_preCBH = 0.0f;

            fA_posCBH = 0.0f;
            fN_posCBH = 0.0f;

            fA_preStdHgt = 0.0f;
            fN_preStdHgt = 0.0f;
            fA_posStdHgt = 0.0f;
            fN_posStdHgt = 0.0f;
            fA_preSDI = 0.0f;
            fN_preSDI = 0.0f;
            fA_posSDI = 0.0f;
            fN_posSDI = 0.0f;
            fN_preQMD = 0.0f;
            fN_posQMD = 0.0f;
            fN_preQ75 = 0.0f;
            fN_posQ75 = 0.0f;

            fN_preCubicFt = 0.0f;
            fN_posCubicFt = 0.0f;
            fN_preMerch = 0.0f;
            fN_posMerch = 0.0f;
            fN_preBoardFt = 0.0f;
            fN_posBoardFt = 0.0f;

            fA_preTORI = 0.0f;
            fN_preTORI = 0.0f;
            fA_posTORI = 0.0f;
            fN_posTORI = 0.0f;

            fA_preCRNI = 0.0f;
            fN_preCRNI = 0.0f;
            fA_posCRNI = 0.0f;
            fN_posCRNI = 0.0f;
        }

        //=============================================================
        //***** CloseWnd *****
        //=============================================================
        public int CloseWnd()
        {
            // Does nothing besides returning 1; the form is neither hidden nor closed here.
            return 1;
        }

        //=============================================================
        public unsafe int MessageBoxYN(sbyte* cr)
        {
            int ret_val;

            // The native plot text becomes a managed string here; cr must point to text _CharToStr
            // can read.
            string s = _CharToStr(cr);

            // With YesNo buttons, Yes maps to 1 and any other result maps to 0.
            DialogResult m = MessageBox.Show(s, "FuelCalc", MessageBoxButtons.YesNo);
            if (m == DialogResult.Yes)
            {
                ret_val = 1;
            }
            else
            {
                ret_val = 0;
            }
            return ret_val;

        }

        //========================================================
        private void ReleaseResources()
        {
            {
                if (components != null)
                {
                    components.Dispose();
                }
            }

            {
                // The native block is passed to FBC_Delete only when non-null, but a_Moist is handed
                // to delete without a null check, so whatever delete does with a null pointer applies
                // here.
                unsafe
                {
                    if (fbc != null)
                    {
                        // fbc is not set to null after FBC_Delete, so a second ReleaseResources
                        // call would pass the same pointer again.
                        FBC_Delete(fbc, 1u);
                    }
                    delete(a_Moist);
                }
            }

        }

        //-------------------
        public void InitializeComponent()
        {
            _bt_Run = new System.Windows.Forms.Button();
            _txPlot = new System.Windows.Forms.TextBox();
            _bt_Abort = new System.Windows.Forms.Button();
            _bt_Close = new System.Windows.Forms.Button();
            _bt_Continue = new System.Windows.Forms.Button();
            _bt_Pause = new System.Windows.Forms.Button();
            _tx_GoodPltCnt = new System.Windows.Forms.TextBox();
            _tx_TotalPlots = new System.Windows.Forms.TextBox();
            label1 = new System.Windows.Forms.Label();
            _tx_InFN = new System.Windows.Forms.TextBox();
            _txErrorCount = new System.Windows.Forms.TextBox();
            label2 = new System.Windows.Forms.Label();
            _bt_ErrFilOpen = new System.Windows.Forms.Button();
            label3 = new System.Windows.Forms.Label();
            label4 = new System.Windows.Forms.Label();
            _txSkipPlotCnt = new System.Windows.Forms.TextBox();
            label5 = new System.Windows.Forms.Label();
            label6 = new System.Windows.Forms.Label();
            _txErrFN = new System.Windows.Forms.TextBox();
            _txOutFN = new System.Windows.Forms.TextBox();
            label7 = new System.Windows.Forms.Label();
            label8 = new System.Windows.Forms.Label();
            _txInTreFN = new System.Windows.Forms.TextBox();
            label9 = new System.Windows.Forms.Label();
            SuspendLayout();
            //
            // _bt_Run
            //
            _bt_Run.BackColor = System.Drawing.SystemColors.ButtonFace;
            _bt_Run.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            _bt_Run.Font = new System.Drawing.Font("Microsoft Sans Serif", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            _bt_Run.Location = new System.Drawing.Point(84, 28);
            _bt_Run.Name = "_bt_Run";
            _bt_Run.Size = new System.Drawing.Size(75, 25);
            _bt_Run.TabIndex = 0;
            _bt_Run.Text = "Run";
            _bt_Run.UseVisualStyleBackColor = false;
            _bt_Run.Click += new System.EventHandler(_bt_Run_Click);
            //
            // _txPlot
            //
            _txPlot.Location = new System.Drawing.Point(112, 100);
            _txPlot.Name = "_txPlot";
            _txPlot.ReadOnly = true;
            _txPlot.Size = new System.Drawing.Size(132, 20);
            _txPlot.TabIndex = 1;
            _txPlot.TextAlign = System.Windows.Forms.HorizontalAlignment.Center;
            //
            // _bt_Abort
            //
            _bt_Abort.BackColor = System.Drawing.SystemColors.ButtonFace;
            _bt_Abort.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            _bt_Abort.Font = new System.Drawing.Font("Microsoft Sans Serif", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            _bt_Abort.Location = new System.Drawing.Point(387, 28);
            _bt_Abort.Name = "_bt_Abort";
            _bt_Abort.Size = new System.Drawing.Size(75, 25);
            _bt_Abort.TabIndex = 2;
            _bt_Abort.Text = "Abort";
            _bt_Abort.UseVisualStyleBackColor = false;
            _bt_Abort.Click += new System.EventHandler(_bt_Abort_Click);
            //
            // _bt_Close
            //
            _bt_Close.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            _bt_Close.Location = new System.Drawing.Point(469, 347);
            _bt_Close.Name = "_bt_Close";
            _bt_Close.Size = new System.Drawing.Size(53, 22);
            _bt_Close.TabIndex = 3;
            _bt_Close.Text = "Close ";
            _bt_Close.UseVisualStyleBackColor = true;
            _bt_Close.Visible = false;
            _bt_Close.Click += new System.EventHandler(_bt_Close_Click);
            //
            // _bt_Continue
            //
            _bt_Continue.BackColor = System.Drawing.SystemColors.ButtonFace;
            _bt_Continue.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            _bt_Continue.Font = new System.Drawing.Font("Microsoft Sans Serif", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            _bt_Continue.Location = new System.Drawing.Point(288, 28);
            _bt_Continue.Name = "_bt_Continue";
            _bt_Continue.Size = new System.Drawing.Size(76, 25);
            _bt_Continue.TabIndex = 4;
            _bt_Continue.Text = "Continue";
            _bt_Continue.UseVisualStyleBackColor = false;
            _bt_Continue.Click += new System.EventHandler(_bt_Continue_Click);
            //
            // _bt_Pause
            //
            _bt_Pause.BackColor = System.Drawing.SystemColors.ButtonFace;
            _bt_Pause.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            _bt_Pause.Font = new System.Drawing.Font("Microsoft Sans Serif", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            _bt_Pause.Location = new System.Drawing.Point(184, 28);
            _bt_Pause.Name = "_bt_Pause";
            _bt_Pause.Size = new System.Drawing.Size(75, 25);
            _bt_Pause.TabIndex = 5;
            _bt_Pause.Text = "Pause ";
            _bt_Pause.UseVisualStyleBackColor = false;
            _bt_Pause.Click += new System.EventHandler(_bt_Pause_Click);
            //
            // _tx_GoodPltCnt
            //
            _tx_GoodPltCnt.Location = new System.Drawing.Point(138, 159);
            _tx_GoodPltCnt.Name = "_tx_GoodPltCnt";
            _tx_GoodPltCnt.ReadOnly = true;
            _tx_GoodPltCnt.Size = new System.Drawing.Size(78, 20);
            _tx_GoodPltCnt.TabIndex = 6;
            _tx_GoodPltCnt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center;
            //
            // _tx_TotalPlots
            //
            _tx_TotalPlots.Location = new System.Drawing.Point(303, 100);
            _tx_TotalPlots.Name = "_tx_TotalPlots";
            _tx_TotalPlots.ReadOnly = true;
            _tx_TotalPlots.Size = new System.Drawing.Size(78, 20);
            _tx_TotalPlots.TabIndex = 7;
            _tx_TotalPlots.TextAlign = System.Windows.Forms.HorizontalAlignment.Center;
            //
            // label1
            //
            label1.AutoSize = true;
            label1.Font = new System.Drawing.Font("Microsoft Sans Serif", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            label1.Location = new System.Drawing.Point(109, 81);
            label1.Name = "label1";
            label1.Size = new System.Drawing.Size(154, 16);
            label1.TabIndex = 8;
            label1.Text = "Plot Id Being Processing";
            //
            // _tx_InFN
            //
            _tx_InFN.Location = new System.Drawing.Point(127, 207);
            _tx_InFN.Name = "_tx_InFN";
            _tx_InFN.ReadOnly = true;
            _tx_InFN.Size = new System.Drawing.Size(324, 20);
            _tx_InFN.TabIndex = 9;
            //
            // _txErrorCount
            //
            _txErrorCount.Location = new System.Drawing.Point(127, 349);
            _txErrorCount.Name = "_txErrorCount";
            _txErrorCount.ReadOnly = true;
            _txErrorCount.Size = new System.Drawing.Size(78, 20);
            _txErrorCount.TabIndex = 10;
            _txErrorCount.TextAlign = System.Windows.Forms.HorizontalAlignment.Center;
            //
            // label2
            //
            label2.AutoSize = true;
            label2.Font = new System.Drawing.Font("Microsoft Sans Serif", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            label2.Location = new System.Drawing.Point(56, 349);
            label2.Name = "label2";
            label2.Size = new System.Drawing.Size(44, 16);
            label2.TabIndex = 11;
            label2.Text = "Errors";
            //
            // _bt_ErrFilOpen
            //
            _bt_ErrFilOpen.BackColor = System.Drawing.SystemColors.ButtonFace;
            _bt_ErrFilOpen.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            _bt_ErrFilOpen.Font = new System.Drawing.Font("Microsoft Sans Serif", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            _bt_ErrFilOpen.Location = new System.Drawing.Point(234, 346);
            _bt_ErrFilOpen.Name = "_bt_ErrFilOpen";
            _bt_ErrFilOpen.Size = new System.Drawing.Size(121, 25);
            _bt_ErrFilOpen.TabIndex = 12;
            _bt_ErrFilOpen.Text = "Open Error File";
            _bt_ErrFilOpen.UseVisualStyleBackColor = false;
            _bt_ErrFilOpen.Click += new System.EventHandler(_bt_ErrFilOpen_Click);
            //
            // label3
            //
            label3.AutoSize = true;
            label3.Font = new System.Drawing.Font("Microsoft Sans Serif", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            label3.Location = new System.Drawing.Point(22, 207);
            label3.Name = "label3";
            label3.Size = new System.Drawing.Size(87, 16);
            label3.TabIndex = 13;
            label3.Text = "Plot Input File";
            //
            // label4
            //
            label4.AutoSize = true;
            label4.Font = new System.Drawing.Font("Microsoft Sans Serif", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            label4.Location = new System.Drawing.Point(285, 81);
            label4.Name = "label4";
            label4.Size = new System.Drawing.Size(166, 16);
            label4.TabIndex = 14;
            label4.Text = "Number of plots in input file";
            //
            // _txSkipPlotCnt
            //
            _txSkipPlotCnt.Location = new System.Drawing.Point(303, 159);
            _txSkipPlotCnt.Name = "_txSkipPlotCnt";
            _txSkipPlotCnt.ReadOnly = true;
            _txSkipPlotCnt.Size = new System.Drawing.Size(78, 20);
            _txSkipPlotCnt.TabIndex = 15;
            _txSkipPlotCnt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center;
            //
            // label5
            //
            label5.AutoSize = true;
            label5.Font = new System.Drawing.Font("Microsoft Sans Serif", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            label5.Location = new System.Drawing.Point(129, 140);
            label5.Name = "label5";
            label5.Size = new System.Drawing.Size(107, 16);
            label5.TabIndex = 16;
            label5.Text = "Plots Processed";
            //
            // label6
            //
            label6.AutoSize = true;
            label6.Font = new System.Drawing.Font("Microsoft Sans Serif", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            label6.Location = new System.Drawing.Point(285, 140);
            label6.Name = "label6";
            label6.Size = new System.Drawing.Size(139, 16);
            label6.TabIndex = 17;
            label6.Text = "Plots NOT Processed";
            //
            // _txErrFN
            //
            _txErrFN.Location = new System.Drawing.Point(127, 314);
            _txErrFN.Name = "_txErrFN";
            _txErrFN.ReadOnly = true;
            _txErrFN.Size = new System.Drawing.Size(324, 20);
            _txErrFN.TabIndex = 18;
            //
            // _txOutFN
            //
            _txOutFN.Location = new System.Drawing.Point(127, 274);
            _txOutFN.Name = "_txOutFN";
            _txOutFN.ReadOnly = true;
            _txOutFN.Size = new System.Drawing.Size(324, 20);
            _txOutFN.TabIndex = 19;
            //
            // label7
            //
            label7.AutoSize = true;
            label7.Font = new System.Drawing.Font("Microsoft Sans Serif", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            label7.Location = new System.Drawing.Point(38, 278);
            label7.Name = "label7";
            label7.Size = new System.Drawing.Size(71, 16);
            label7.TabIndex = 20;
            label7.Text = "Output File";
            //
            // label8
            //
            label8.AutoSize = true;
            label8.Font = new System.Drawing.Font("Microsoft Sans Serif", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            label8.Location = new System.Drawing.Point(38, 318);
            label8.Name = "label8";
            label8.Size = new System.Drawing.Size(62, 16);
            label8.TabIndex = 21;
            label8.Text = "Error File";
            //
            // _txInTreFN
            //
            _txInTreFN.Location = new System.Drawing.Point(127, 240);
            _txInTreFN.Name = "_txInTreFN";
            _txInTreFN.ReadOnly = true;
            _txInTreFN.Size = new System.Drawing.Size(324, 20);
            _txInTreFN.TabIndex = 22;
            //
            // label9
            //
            label9.AutoSize = true;
            label9.Font = new System.Drawing.Font("Microsoft Sans Serif", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            label9.Location = new System.Drawing.Point(22, 240);
            label9.Name = "label9";
            label9.Size = new System.Drawing.Size(93, 16);
            label9.TabIndex = 23;
            label9.Text = "Tree Input File";
            //
            // SumRep_Form
            //
            AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            CancelButton = _bt_Abort;
            ClientSize = new System.Drawing.Size(547, 395);
            Controls.Add(label9);
            Controls.Add(_txInTreFN);
            Controls.Add(label8);
            Controls.Add(label7);
            Controls.Add(_txOutFN);
            Controls.Add(_txErrFN);
            Controls.Add(label6);
            Controls.Add(label5);
            Controls.Add(_txSkipPlotCnt);
            Controls.Add(label4);
            Controls.Add(label3);
            Controls.Add(_bt_ErrFilOpen);
            Controls.Add(label2);
            Controls.Add(_txErrorCount);
            Controls.Add(_tx_InFN);
            Controls.Add(label1);
            Controls.Add(_tx_TotalPlots);
            Controls.Add(_tx_GoodPltCnt);
            Controls.Add(_bt_Pause);
            Controls.Add(_bt_Continue);
            Controls.Add(_bt_Close);
            Controls.Add(_bt_Abort);
            Controls.Add(_txPlot);
            Controls.Add(_bt_Run);
            Name = "SumRep_Form";
            Text = "Batch Summary";
            FormClosing += new System.Windows.Forms.FormClosingEventHandler(SumRep_Form_FormClosing);
            ResumeLayout(false);
            PerformLayout();
        }

        public void _bt_Pause_Click(System.Object sender,
         System.EventArgs e)
        {
            //----------------
            // Pause pressed
            //----------------
            iS_Pause = 1;

            // While paused, Abort is disabled as well, so Continue is the only enabled button
            // among Run, Pause, Continue and Abort.
            _bt_Abort.Enabled = false;
            _bt_Continue.Enabled = true;
            _bt_Pause.Enabled = false;
        
        }

        public void _bt_Abort_Click(System.Object sender,
          System.EventArgs e)
        {
            // Abort only raises the flag; buttons are left as they are until the loop sees
            // iS_Abort and resets the window, for example through ButtonState_Ready.
            iS_Abort = 1;
        }

        public void _bt_Close_Click(System.Object sender,
         System.EventArgs e)
        {
            //Close form;
            Hide();
            // Hide keeps the form and its native pointers alive; they are freed only when the form
            // is disposed.
            _btRefresh.Visible = false;
        }


        /// <summary>
        /// With disposing true, component and native cleanup run in ReleaseResources and
        /// base.Dispose(true) still runs through finally if ReleaseResources throws; with disposing
        /// false only the base class is told to release, so the native block and moisture buffer are
        /// not freed on that path.
        /// </summary>
        protected override void Dispose(
          bool disposing)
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
}
