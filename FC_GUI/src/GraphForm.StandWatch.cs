using System;
using System.Drawing;
using System.Windows.Forms;
using System.Windows.Forms.DataVisualization.Charting;

public partial class GraphForm
{
    /// <summary>
    /// Keeps the pre values (index 0) and each run's post values of basal area, density, canopy
    /// fuel load and CBD, up to the 52 floats of each buffer (the oldest run drops out), and
    /// redraws the stand watch chart.
    /// </summary>
    public unsafe int StandWatch_PrePost(FuelCalc* FC)
    {
        int iN = iN_StandWatch + 1;
        float*[] fr = { fr_Basal, fr_Density, fr_AvailFuel, fr_CBD };
        float[] f_Pre = { Module1.BA_Pre(FC), Module1.Density_Pre(FC), Module1.CanFuel_Pre(FC), Module1.CBD_Pre(FC) };
        float[] f_Post = { Module1.BA_Post(FC), Module1.Density_Post(FC), Module1.CanFuel_Post(FC), Module1.CBD_Post(FC) };
        for (int k = 0; k < 4; k++)
        {
            if (iN > 51)
                for (int i = 1; i < 51; i++) fr[k][i] = fr[k][i + 1];
            fr[k][0] = f_Pre[k];
            fr[k][iN > 51 ? 51 : iN] = f_Post[k];
        }
        iN_StandWatch = iN > 51 ? 51 : iN;
        StandWatch_CBC();
        return 1;
    }

    /// <summary>
    /// The context menu's items on the clicked chart: print, preview, page setup, save to a PNG
    /// file, copy to the clipboard.
    /// </summary>
    public void Print_Click(object sender, System.EventArgs e)
    {
        Chart ch = _cmenuGraph.SourceControl as Chart;
        if (s_PrintGraph == "FineFuel") ch = _chFuels;
        else if (s_PrintGraph == "CoarseFuel") ch = _chFuels1kHr;
        else if (s_PrintGraph == "StandWatch") ch = _chStandWatch;
        if (ch == null) return;
        int i_Cmd = System.Array.IndexOf(new object[] { Print, PrintPreview, PrintPageSetup, saveToolStripMenuItem, saveToClipboardToolStripMenuItem }, sender);
        Module1.Chart_Print(ch, i_Cmd, null);
    }
}

public static unsafe partial class Module1
{
    /// <summary>
    /// A chart menu command: 0 print, 1 preview, 2 page setup, 3 save as PNG to s_FN (null: a
    /// save dialog asks), 4 copy to the clipboard.
    /// </summary>
    public static int Chart_Print(Chart ch, int i_Cmd, String s_FN)
    {
        if (i_Cmd == 3 && s_FN == null)
        {
            SaveFileDialog sfd = new SaveFileDialog();
            sfd.Filter = "PNG image (*.png)|*.png";
            sfd.FileName = ch.Name + ".png";
            if (sfd.ShowDialog() != DialogResult.OK) return 0;
            s_FN = sfd.FileName;
        }
        if (i_Cmd == 0) ch.Printing.Print(true);
        else if (i_Cmd == 1) ch.Printing.PrintPreview();
        else if (i_Cmd == 2) ch.Printing.PageSetup();
        else if (i_Cmd == 3) ch.SaveImage(s_FN, ChartImageFormat.Png);
        else if (i_Cmd == 4)
        {
            Bitmap bm = new Bitmap(ch.Width, ch.Height);
            ch.DrawToBitmap(bm, new Rectangle(0, 0, bm.Width, bm.Height));
            Clipboard.SetImage(bm);
        }
        return 1;
    }
}
