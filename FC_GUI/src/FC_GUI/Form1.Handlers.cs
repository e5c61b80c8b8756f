/*
 * Handles the main form's events. Most mouse-hover and mouse-leave pairs write a short help string
 * into _txHelpWnd and then clear it. Other handlers show secondary windows held in fields,
 * sometimes after passing them the project path or the OS string. Both the Run button and the
 * retention-priority combo call RetPri_ApplyToTreeGrid first and only go on to Run_FC if it
 * returns nonzero. Shared state touched here includes the _txHelpWnd text, the iS_Init flag, and
 * the stored CBD chart size that a double-click swaps with the current size.
 */
using System;
using System.Drawing;
using System.Windows.Forms;
using System.Windows.Forms.DataVisualization.Charting;

namespace FC_GUI
{
    public partial class Form1 : Form
    {
        public void Form1_Load( object sender, EventArgs e ) {
           
        }

        public void PreLitter_TextChanged( object sender, EventArgs e ) {

        }


        public void label2_Click( object sender, EventArgs e ) {

        }

        public void dataGridView1_CellContentClick( object sender, DataGridViewCellEventArgs e ) {
        
       
        }

     
 

        /// <summary>
        /// Applies retention priorities to the tree grid before running. A return of 0 stops here
        /// without calling Run_FC, and any other value lets the run go ahead.
        /// </summary>
        public void _btRun_Click( object sender, EventArgs e ) {

            int iret;
            iret = RetPri_ApplyToTreeGrid();
            if( iret == 0 ) {
                return;
            }
            Run_FC();
        }

        public void textBox2_TextChanged( object sender, EventArgs e ) {

        }

        public void _lbPile_Click( object sender, EventArgs e ) {

        }

    
        /// <summary>
        /// Passes the thinning selection change to Thinning_Changed.
        /// </summary>
        public void _cbThinning_SelectedIndexChanged( object sender, EventArgs e ) {
            Thinning_Changed();
        }

        public void textBox1_TextChanged( object sender, EventArgs e ) {

        }

        public void textBox3_TextChanged( object sender, EventArgs e ) {

        }

        public void _nupSlashPercision_ValueChanged( object sender, EventArgs e ) {
        }

        public void _txPostBasal_TextChanged( object sender, EventArgs e ) {

        }

        public void textBox3_TextChanged_1( object sender, EventArgs e ) {

        }

        /// <summary>
        /// Each mouse-leave handler sets the help box to an empty string, so the text for one
        /// control does not stay up while the mouse is over another.
        /// </summary>
        public void _txExcSteDenInput_MouseLeave( object sender, EventArgs e ) {
            _txHelpWnd.Text = "";
        }

        public void _txExcSteDenInput_MouseHover( object sender, EventArgs e ) {
            _txHelpWnd.Text = " Exceeding Stem Density";
        }

        public void Pre_Pile_MouseHover( object sender, EventArgs e ) {
            _txHelpWnd.Text = " Pretreatment Existing Pile ";
        }

        public void Pre_Pile_MouseLeave( object sender, EventArgs e ) {
            _txHelpWnd.Text = "";
        }

        public void _txPiledSlash_TextChanged( object sender, EventArgs e ) {

        }

        public void _txPiledSlash_MouseHover( object sender, EventArgs e ) {
            _txHelpWnd.Text = " Pre-treatment ground fuels put onto existing pile";
        }

        public void _txPiledSlash_MouseLeave( object sender, EventArgs e ) {
            _txHelpWnd.Text = "";
        }

        public void label3_Click( object sender, EventArgs e ) {

        }

        public void _txPileGround_MouseHover( object sender, EventArgs e ) {
            _txHelpWnd.Text = " Percent of pretreatment fine and coarse woody fuels to be added to pile";
        }

        public void _txPileGround_MouseLeave( object sender, EventArgs e ) {
            _txHelpWnd.Text = "";
        }

        public void _txPileSlash_MouseHover( object sender, EventArgs e ) {
            _txHelpWnd.Text = " Percent of thinning and pruning slash to be added to pile";
        }

        public void _txPileSlash_MouseLeave( object sender, EventArgs e ) {
            _txHelpWnd.Text = "";
        }

        public void _txPileBurn_MouseHover( object sender, EventArgs e ) {
            _txHelpWnd.Text = " Percent of pile to be consumed (independent of Broadcast Burn)";
        }

        public void _txPileBurn_MouseLeave( object sender, EventArgs e ) {
            _txHelpWnd.Text = "";
        }

        public void _txThinCutEff_MouseHover( object sender, EventArgs e ) {
            _txHelpWnd.Text = " Cutting Efficency - expressed as an integer percent ( 1 --> 100 ) 100 = remove all trees if necessary ";
        }

        public void _txThinCutEff_MouseLeave( object sender, EventArgs e ) {
            _txHelpWnd.Text = "";
        }

        public void _txThinYardLoss_MouseHover( object sender, EventArgs e ) {
            _txHelpWnd.Text = " Yard Loss percent ( 1 --> 100 ) - percent of slash left on site for trees taken to the landing";
        }

        public void _txThinYardLoss_MouseLeave( object sender, EventArgs e ) {
            _txHelpWnd.Text = "";
        }

        public void _txPruneMRCR_MouseHover( object sender, EventArgs e ) {
            _txHelpWnd.Text = "Minimal Residual Crown Ratio ( 0 --> 100 ) pruning will always leave at least this much crown on tree";
        }

        public void _txPruneMRCR_MouseLeave( object sender, EventArgs e ) {
            _txHelpWnd.Text = "";
        }

        /// <summary>
        /// Fills the 10-hour, 1000-hour and duff moisture boxes with preset values for the chosen
        /// moisture class. For example, "Dry" writes 10, 15 and 40. The comparisons are exact and
        /// case-sensitive, so text that matches none of the four names leaves all three boxes as
        /// they were. Only one branch can match because the names are distinct.
        /// </summary>
        public void _cmBroadBurnMoisture_SelectedIndexChanged( object sender, EventArgs e ) {
            string s = _cmBroadBurnMoisture.Text;
            if( s == "VeryDry" ) {
                _txBroBurMoi10hr.Text = "6";
                _txBroBurMoi1kHr.Text = "10";
                _txBroBurDufMoi.Text = "20";
            }
            if( s == "Dry" ) {
                _txBroBurMoi10hr.Text = "10";
                _txBroBurMoi1kHr.Text = "15";
                _txBroBurDufMoi.Text = "40";
            }
            if( s == "Moderate" ) {
                _txBroBurMoi10hr.Text = "16";
                _txBroBurMoi1kHr.Text = "30";
                _txBroBurDufMoi.Text = "75";
            }
            if( s == "Wet" ) {
                _txBroBurMoi10hr.Text = "22";
                _txBroBurMoi1kHr.Text = "40";
                _txBroBurDufMoi.Text = "130";
            }

        }

        public void Form1_MouseHover( object sender, EventArgs e ) {

        }

        public void _chCBD_MouseMove( object sender, MouseEventArgs e ) {

        }

        public void _chCBD_MouseLeave( object sender, EventArgs e ) {
            _txHelpWnd.Text = "";
        }

        public void _chCBD_MouseHover( object sender, EventArgs e ) {
            _txHelpWnd.Text = "Canopy Bulk Density Profile Graph - showing pre & post treatment";
        }

        /// <summary>
        /// Raises and shows the settings form held in opttt, the same one the Settings menu item
        /// opens.
        /// </summary>
        public void _btGetPlots_Click( object sender, EventArgs e ) {
            opttt.BringToFront();
            opttt.Show();
        }

        public void dataGridView1_MouseHover( object sender, EventArgs e ) {
            _txHelpWnd.Text = "Tree Input Grid - position mouse over individual column for info.";
        }

        public void dataGridView1_MouseLeave( object sender, EventArgs e ) {
            _txHelpWnd.Text = "";
        }
        /// <summary>
        /// Chooses the help text by the index of the column under the mouse. Each test is a
        /// separate equality check, so the order of the tests does not matter, and column 7 being
        /// tested last changes nothing. An index outside 0 to 11, such as a header cell's -1,
        /// leaves the help box unchanged.
        /// </summary>
        public void dataGridView1_CellMouseEnter( object sender, DataGridViewCellEventArgs e ) {
            if( e.ColumnIndex == 0 ) {
                _txHelpWnd.Text = "Ordering in which tree records were read in";
            }
            if( e.ColumnIndex == 1 ) {
                _txHelpWnd.Text = "Species Code";
            }
            if( e.ColumnIndex == 2 ) {
                _txHelpWnd.Text = "Diameter Breast Height";
            }
            if( e.ColumnIndex == 3 ) {
                _txHelpWnd.Text = "Height to top of tree";
            }
            if( e.ColumnIndex == 4 ) {
                _txHelpWnd.Text = "Height to base of tree crown";
            }
            if( e.ColumnIndex == 5 ) {
                _txHelpWnd.Text = "Crown Class - D dominant, C codominant, I intermidiate, S Supressed, O open grown, E emergent, N none/unknown";
            }
            if( e.ColumnIndex == 6 ) {
                _txHelpWnd.Text = "Status - H healty, else other";
            }
            if( e.ColumnIndex == 8 ) {
                _txHelpWnd.Text = "Trees per acre (Denisty)";
            }
            if( e.ColumnIndex == 9 ) {
                _txHelpWnd.Text = "Retention Priority, 0 -> 1.0, remove trees with lower numbers first, 0 = always remove until 'Thinning Effiecency' is reached";
            }
            if( e.ColumnIndex == 10 ) {
                _txHelpWnd.Text = "Calculated number of trees removed during a thinning simulation";
            }
            if( e.ColumnIndex == 11 ) {
                _txHelpWnd.Text = "Calculated number of trees killed durning a broadcast burn simulation";
            }
            if( e.ColumnIndex == 7 ) {
                _txHelpWnd.Text = "Snag Code";
            }
        }

        public void dataGridView1_CellMouseLeave( object sender, DataGridViewCellEventArgs e ) {
            _txHelpWnd.Text = "";
        }

    
   
        /// <summary>
        /// Returns at once while iS_Init is 0, so selections made before that flag is set neither
        /// apply priorities nor start a run. After that it behaves like the Run button: apply
        /// priorities, then run only on a nonzero return.
        /// </summary>
        public void _cbRetPri_SelectedIndexChanged( object sender, EventArgs e ) {
            if( iS_Init == 0 ) {
                return;
            }
            int iret;
            iret = RetPri_ApplyToTreeGrid();
            if( iret == 0 ) {
                return;
            }

            Run_FC();
        }

        public void _btRetPriRefresh_MouseHover( object sender, EventArgs e ) {
            _txHelpWnd.Text = "Refresh the items in the Retention Priority ComboBox after editing the Retention Priority Grid";
        }

        public void _btRetPriRefresh_MouseLeave( object sender, EventArgs e ) {
            _txHelpWnd.Text = "";
        }
 
        /// <summary>
        /// Shows the plot-data window held in pltdata.
        /// </summary>
        public void plotDataToolStripMenuItem_Click( object sender, EventArgs e ) {
            pltdata.Show();
        }

        /// <summary>
        /// Shows the equation table, loads its grid, then copies this form's s_UserFolder into it.
        /// All three steps happen on every click.
        /// </summary>
        public void equationTableToolStripMenuItem_Click( object sender, EventArgs e ) {
            eqtbl.Show();
            eqtbl.LoadGrid();
            eqtbl.s_UserFolder = this.s_UserFolder;
        }

        public void fuelToolStripMenuItem_Click( object sender, EventArgs e ) {
            graphForm.Show();
            graphForm.BringToFront();
        }

        public void emissionToolStripMenuItem1_Click( object sender, EventArgs e ) {
            
            grap_emis.Show();
            grap_emis.BringToFront();
            
        }

        public void settingsToolStripMenuItem_Click( object sender, EventArgs e ) {
            opttt.Show();
            opttt.BringToFront();
        }

        /// <summary>
        /// Saving and restoring treatments are delegated to TreatmentSave and TreatmentRestore. A
        /// restore happens whenever the treatment combo's selection changes.
        /// </summary>
        public void _btSaveTreatment_Click( object sender, EventArgs e ) {
            TreatmentSave();
        }

        public void _ckPrune_CheckedChanged( object sender, EventArgs e ) {

        }

        public void _cbTreatment_SelectedIndexChanged( object sender, EventArgs e ) {
            TreatmentRestore();
        }

        /// <summary>
        /// This menu item, both plot-summary items and no others call Rep_Stream. The _1 variant
        /// also shows the strata form afterwards.
        /// </summary>
        public void emissionToolStripMenuItem_Click( object sender, EventArgs e ) {
            Rep_Stream();
        }


        public void strataFormToolStripMenuItem_Click( object sender, EventArgs e ) {
            strata.Show();
        }

        public void Form1_Enter( object sender, EventArgs e ) {

        }

        public void plotSummaryToolStripMenuItem_Click( object sender, EventArgs e ) {
            Rep_Stream();
        }

        public void Pre_Shrub_TextChanged( object sender, EventArgs e ) {

        }

        public void Pre_Rot3_TextChanged( object sender, EventArgs e ) {

        }

        public void _cbFMSClimate_SelectedIndexChanged( object sender, EventArgs e ) {

        }
        
         
        public void projectToolStripMenuItem_Click( object sender, EventArgs e ) {

        }

        /// <summary>
        /// Both help entries are delegated: this one to LoadHelp_File, and the quick-reference item
        /// to LoadHelpForm.
        /// </summary>
        public void helpToolStripMenuItem1_Click( object sender, EventArgs e ) {
            LoadHelp_File();

        }

        public void colorSettingsToolStripMenuItem_Click( object sender, EventArgs e ) {
            cf.Show();
        }

        /// <summary>
        /// Saves through SaveIniPrj on every close. The event arguments are not inspected, so this
        /// handler never cancels closing.
        /// </summary>
        public void Form1_FormClosing( object sender, FormClosingEventArgs e ) {
            SaveIniPrj();
        }

        /// <summary>
        /// Swaps the chart's current size with the size stored in i_CBDChartHeight and
        /// i_CBDChartWidth, then raises the chart above overlapping controls. For example, if the
        /// stored size is 600 by 400 and the chart is 300 by 200, the chart becomes 600 by 400 and
        /// 300 by 200 is stored. A second double-click restores the first size.
        /// </summary>
        public void _chCBD_MouseDoubleClick( object sender, MouseEventArgs e ) {
            int ih;
            int iw;
            ih = i_CBDChartHeight;
            iw = i_CBDChartWidth;

            i_CBDChartHeight = _chCBD.Height;
            i_CBDChartWidth = _chCBD.Width;
 

            _chCBD.Height = ih;
            _chCBD.Width = iw;
           
            _chCBD.BringToFront();
            
        }

        public void plotSummaryToolStripMenuItem_Click_1( object sender, EventArgs e ) {
            Rep_Stream();
            strata.Show();
        }


        public void summaryToolStripMenuItem_Click( object sender, EventArgs e ) {
            strata.Show();
        }


        /// <summary>
        /// Clicking the slash precision control reruns Run_FC directly, without first applying
        /// retention priorities as the Run button does.
        /// </summary>
        public void _nupSlashPercision_Click( object sender, EventArgs e ) {
            Run_FC();
        }

        public void optionsToolStripMenuItem_Click( object sender, EventArgs e ) {

        }

        public void _txPilePostTotal_TextChanged( object sender, EventArgs e ) {

        }

        public void _txAGFSC3snd_TextChanged( object sender, EventArgs e ) {

        }

        public void _txHarvestBoardFeet_TextChanged( object sender, EventArgs e ) {

        }

        public void _txPreCBD_MouseDoubleClick( object sender, MouseEventArgs e ) {
        }

        /// <summary>
        /// A double-click on the pre-treatment CBH box calls ShowThreshold.
        /// </summary>
        public void _txPreCBH_MouseDoubleClick( object sender, MouseEventArgs e ) {
            ShowThreshold();
        }

        /// <summary>
        /// Gives the FireMon export form the current project path from Prj_GetPath before showing
        /// it, so it sees the project as it is at the moment of the click.
        /// </summary>
        public void _btFirMon_Click( object sender, EventArgs e ) {
            fm.s_PrjPath = Prj_GetPath();
            fm.Show();
        }

        /////////////////////////////////////////// 
        ///////////// SHOW CONTEXT MENU FOR CBD /////
        ///////////////////////////////////////////
         
        public void _chCBD_MouseClick( object sender, MouseEventArgs e ) {

            // Only the right mouse button opens the graph context menu; any other button returns
            // without action.
            if( e.Button != MouseButtons.Right ) {
                return;
            }
            int iPntx;
            int iPnty;

            // Halves the chart's width and height to get its centre. Show treats that point as
            // relative to _chCBD, so the menu opens in the middle of the chart. For example, a 400
            // by 300 chart opens the menu at 200, 150.
            iPntx = this._chCBD.Size.Width / 2;
            iPnty = this._chCBD.Size.Height / 2;
            //Graph

            this._cmenuGraph.Show( this._chCBD, iPntx, iPnty );
        }
        public void fireMonExportToolStripMenuItem_Click( object sender, EventArgs e ) {
            fm.s_PrjPath = Prj_GetPath();
            fm.Show();
        }

        public void plotCSVFileToolStripMenuItem_Click( object sender, EventArgs e ) {

        }

        public void treeCSVFileToolStripMenuItem_Click( object sender, EventArgs e ) {

        }

        //////Help Frm
        ///
        public void MainMenu_Help_QuickRef_Click(object sender, EventArgs e) {
            LoadHelpForm();
        }

        /// <summary>
        /// Like the other FireMon export handlers, but also passes this form's s_OS value to fm
        /// before showing it.
        /// </summary>
        public void fireMonExportToolStripMenuItem_Click_1( object sender, EventArgs e ) {
            fm.s_PrjPath = Prj_GetPath();
            fm.s_OS = this.s_OS;
            fm.Show();
        }

        public void prToolStripMenuItem_Click( object sender, EventArgs e ) {
            clb_wnd.Show();
        }

        /// <summary>
        /// Creates a new About_Frm on every click, so repeated clicks open separate About windows.
        /// </summary>
        public void aboutToolStripMenuItem_Click( object sender, EventArgs e ) {
            About_Frm frm = new About_Frm();
            frm.Show();
            frm.BringToFront();
        }

        /// <summary>
        /// A double-click on this box shows the form held in nex_frm.
        /// </summary>
        public void _txNx_PreTI_MouseDoubleClick( object sender, MouseEventArgs e ) {
            nex_frm.Show();

        }

        /// <summary>
        /// Clears four of srf's status boxes, then calls SumRep_Init. If it returns 0, neither the
        /// batch form nor the update button is shown. Otherwise the update button is made visible,
        /// srf.iS_Running is reset to 0, and srf is shown.
        /// </summary>
        public void batchToolStripMenuItem_Click( object sender, EventArgs e ) {
            srf._tx_GoodPltCnt.Text = "";
            srf._tx_TotalPlots.Text = "";
            srf._txPlot.Text = "";
            srf._txErrorCount.Text = "";
            int iret = SumRep_Init();
            if( iret == 0 ) {
                return;
            }
            _bt_SumRepUpdate.Visible = true;
            srf.iS_Running = 0;
            srf.Show();
        }

        /// <summary>
        /// Calls SumRep_Init again to refresh the batch summary. Its return value is ignored here.
        /// </summary>
        public void _bt_SumRepUpdate_Click( object sender, EventArgs e ) {
            SumRep_Init();
        }

        public void _gbFuelModel_Enter( object sender, EventArgs e ) {

        }

        /// <summary>
        /// When the default-emissions radio button is checked, the _gbEmis group box is hidden;
        /// otherwise it is shown.
        /// </summary>
        public void _rbEmisDef_CheckedChanged( object sender, EventArgs e ) {
            if( _rbEmisDef.Checked ) {
                _gbEmis.Hide();
            } else {
                _gbEmis.Show();
            }
        }

        public void emissionReportToolStripMenuItem_Click( object sender, EventArgs e ) {
            Rep_Emissions();
        }

        /// <summary>
        /// Writes the emissions CSV with the default routine or the other one, chosen by the same
        /// _rbEmisDef radio button that hides or shows _gbEmis.
        /// </summary>
        public void emissionSummarycsvToolStripMenuItem_Click( object sender, EventArgs e ) {
            if( _rbEmisDef.Checked ) {
                Rep_EmissionsCSV_Def();
            } else {
                Rep_EmissionsCSV_Exp();
            }
        }
    }


    

    }
