using System;
using System.Drawing;
using System.IO;
using System.Windows.Forms;
using System.Windows.Forms.DataVisualization.Charting;

/// <summary>
/// The burn's emissions: totals per pollutant (Module1.iE_*) and their series over burn time.
/// </summary>
public unsafe partial struct FuelCalc
{
    public fixed float fr_EmiFla[Module1.N_EMIS];    // flaming, lb/acre
    public fixed float fr_EmiSmo[Module1.N_EMIS];    // smoldering, lb/acre
    // Series, one sample per 0.25 min: pollutant j at [j * 1000 + i] (lb/acre), fire intensity
    // at [7 * 1000 + i] (Btu/ft2/min); a negative PM2.5 ends the data.
    public int iN_Emis;
    public fixed float fr_EmiSer[8000];
}

public unsafe partial class Grap_Emis
{
    /// <summary>
    /// Copies the run's series, count and totals into the window's buffers.
    /// </summary>
    public int Set_FuelCalc(FuelCalc* FC)
    {
        float*[] fr = { fr_PM25, fr_PM10, fr_CH4, fr_CO2, fr_CO, fr_NOX, fr_SO2, fr_Int };
        for (int j = 0; j < 8; j++)
            for (int i = 0; i < Module1.N_EMISER; i++)
                fr[j][i] = FC->fr_EmiSer[j * Module1.N_EMISER + i];
        i_Cnt = FC->iN_Emis;
        f_fPM25 = FC->fr_EmiFla[Module1.iE_PM25]; f_sPM25 = FC->fr_EmiSmo[Module1.iE_PM25];
        f_fPM10 = FC->fr_EmiFla[Module1.iE_PM10]; f_sPM10 = FC->fr_EmiSmo[Module1.iE_PM10];
        f_fCH4 = FC->fr_EmiFla[Module1.iE_CH4]; f_sCH4 = FC->fr_EmiSmo[Module1.iE_CH4];
        f_fCO2 = FC->fr_EmiFla[Module1.iE_CO2]; f_sCO2 = FC->fr_EmiSmo[Module1.iE_CO2];
        f_fCO = FC->fr_EmiFla[Module1.iE_CO]; f_sCO = FC->fr_EmiSmo[Module1.iE_CO];
        f_fNOX = FC->fr_EmiFla[Module1.iE_NOX]; f_sNOX = FC->fr_EmiSmo[Module1.iE_NOX];
        f_fSO2 = FC->fr_EmiFla[Module1.iE_SO2]; f_sSO2 = FC->fr_EmiSmo[Module1.iE_SO2];
        return 1;
    }

    /// <summary>
    /// The flaming [0], smoldering [1] and total [2] boxes, each in Module1.iE_* order.
    /// </summary>
    public TextBox[][] Emi_Boxes()
    {
        return new TextBox[][] {
            new TextBox[] { _txGEflPM25, _txGEflPM10, _txGEflCH4, _txGEflCO2, _txGEflCO, _txGEflNOX, _txGEflSO2 },
            new TextBox[] { _txGEsmPM25, _txGEsmPM10, _txGEsmCH4, _txGEsmCO2, _txGEsmCO, _txGEsmNOX, _txGEsmSO2 },
            new TextBox[] { _txGEtotPM25, _txGEtotPM10, _txGEtotCH4, _txGEtotCO2, _txGEtotCO, _txGEtotNOX, _txGEtotSO2 } };
    }

    /// <summary>
    /// Flaming, smoldering and total boxes, lb/acre.
    /// </summary>
    public int SetEmiTot(FuelCalc* FC)
    {
        TextBox[][] tx = Emi_Boxes();
        TextBox[] tx_Fl = tx[0], tx_Sm = tx[1], tx_To = tx[2];
        for (int j = 0; j < Module1.N_EMIS; j++)
        {
            tx_Fl[j].Text = FC->fr_EmiFla[j].ToString("0.0");
            tx_Sm[j].Text = FC->fr_EmiSmo[j].ToString("0.0");
            tx_To[j].Text = (FC->fr_EmiFla[j] + FC->fr_EmiSmo[j]).ToString("0.0");
        }
        return 1;
    }

    /// <summary>
    /// Axis limits: a positive number typed in _txXAxis / _txYAxis, else the burn time and the
    /// largest checked series rounded up to its interval.
    /// </summary>
    public int Axis_Mngr()
    {
        float f_X, f_Y;
        if (!float.TryParse(_txXAxis.Text, out f_X) || f_X < 1)
            f_X = Math.Max(i_Minutes, 1);
        if (!float.TryParse(_txYAxis.Text, out f_Y) || f_Y < 1)
        {
            float f_Max = Max_Emis();
            float f_Iv = Module1._AxisY_Interal(f_Max);
            f_Y = Math.Max((float)Math.Ceiling(f_Max / f_Iv) * f_Iv, 1);
        }
        Axis_Set((int)f_X, (int)Math.Ceiling(f_Y));
        return 1;
    }

    /// <summary>
    /// The chart menu: print, print preview, page setup, save as PNG beside the plot file,
    /// copy to the clipboard.
    /// </summary>
    public void printToolStripMenuItem_Click(object sender, System.EventArgs e)
    {
        int i_Cmd = Array.IndexOf(new object[] { printToolStripMenuItem, printPreviewToolStripMenuItem, printPageSetupToolStripMenuItem, saveToFileToolStripMenuItem, saveToClipboardToolStripMenuItem }, sender);
        Module1.Chart_Print(_chGrap_Emis, i_Cmd, Path.Combine(s_PltPth ?? "", "FuelCalc-Emissions.png"));
    }
}

public static unsafe partial class Module1
{
    public const int iE_PM25 = 0, iE_PM10 = 1, iE_CH4 = 2, iE_CO2 = 3, iE_CO = 4, iE_NOX = 5, iE_SO2 = 6,
        N_EMIS = 7, N_EMISER = 1000;

    /// <summary>
    /// A round axis interval (1, 2 or 5 times a power of ten) giving 5 to 10 steps up to f_Max.
    /// For 437 it is 50.
    /// </summary>
    public static float _AxisY_Interal(float f_Max)
    {
        if (f_Max <= 0)
            return 1f;
        double p = Math.Pow(10, Math.Floor(Math.Log10(f_Max)));
        double r = f_Max / p;
        return (float)(r <= 2 ? p * 0.2 : r <= 5 ? p * 0.5 : p);
    }

    /// <summary>
    /// Fills FC's emission series from its totals. Sample i covers minutes 0.25 i to 0.25 (i + 1):
    /// flaming goes out evenly over the first 2 minutes, smoldering from the start decaying
    /// exponentially with a 20-minute time constant up to 2 hours (a plain shape, no published
    /// source), scaled so the samples add up to the totals; a -1 PM2.5 ends the data. Intensity
    /// is heat released (8000 Btu/lb) per ft2 and minute.
    /// </summary>
    public static int Emis_Series(FuelCalc* FC, float f_CFla, float f_CSmo)
    {
        float* s = FC->fr_EmiSer;
        for (int i = 0; i < 8 * N_EMISER; i++)
            s[i] = 0;
        FC->iN_Emis = 0;
        if (f_CFla + f_CSmo <= 0)
            return 1;
        int n = 480;
        double d_Norm = 1 - Math.Exp(-0.25 * n / 20.0);
        for (int i = 0; i < n; i++)
        {
            double d_Fla = i < 8 ? 1.0 / 8 : 0;
            double d_Smo = (Math.Exp(-0.25 * i / 20.0) - Math.Exp(-0.25 * (i + 1) / 20.0)) / d_Norm;
            for (int j = 0; j < N_EMIS; j++)
                s[j * N_EMISER + i] = (float)(FC->fr_EmiFla[j] * d_Fla + FC->fr_EmiSmo[j] * d_Smo);
            s[N_EMIS * N_EMISER + i] = (float)((f_CFla * d_Fla + f_CSmo * d_Smo) * 2000 * 8000 / 43560 / 0.25);
        }
        s[n] = -1;
        FC->iN_Emis = n + 1;
        return 1;
    }
}
