using System;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using Xunit;

// Issue 10: reports, equation table, help and about.
public class Issue10Tests
{
    static String TmpDir()
    {
        String s = Path.Combine(Path.GetTempPath(), "i10-" + Guid.NewGuid().ToString("N"));
        Directory.CreateDirectory(s);
        return s;
    }

    // a table of two species and the coefficient file of their equations
    static EqTbl EqTbl_Tmp()
    {
        String s_Dir = TmpDir();
        File.WriteAllLines(Path.Combine(s_Dir, "EqTable.csv"), new[] {
            "Num,Species,CommonName,HardCon,IncludeHardWood,Eq_Fol,Twig,Bra_1Inch,Bra_3Inch,Bra_3InchPlus,VertDist,CrnCls,CrownArea,MortEq",
            "1,PSME,Douglas-fir,C,Y,1,2,2,2,2,U,Y,,4",
            "2,PIPO,ponderosa pine,C,Y,3,4,4,4,,U,Y,,4" });
        File.WriteAllLines(Path.Combine(s_Dir, "EqCoef.csv"), new[] {
            "Num,Form,a,b,Reference",
            "1,lnW=a+b*lnD,-2.9,1.7,\"Brown, J.K. 1978. Weight and density of crowns.\"",
            "2,lnW=a+b*lnD,-3.1,1.9,Brown 1978 branchwood",
            "3,lnW=a+b*lnD,-2.7,1.6,Brown 1978 pine foliage",
            "4,lnW=a+b*lnD,-3.0,1.8,Brown 1978 pine branchwood" });
        EqTbl eq = new EqTbl();
        eq.s_UserFolder = s_Dir;
        return eq;
    }

    [Fact]
    public void EqTable_LoadsAndClickedCellShowsReference()
    {
        EqTbl eq = EqTbl_Tmp();
        Assert.Equal(2, eq.LoadGrid() - (eq._dgEqTbl.AllowUserToAddRows ? 1 : 0));
        Assert.Equal("ponderosa pine", eq._dgEqTbl.Rows[1].Cells["CommonName"].Value);

        eq._dgEqTbl_CellClick(null, new DataGridViewCellEventArgs(eq.Eq_Fol.Index, 0));
        Assert.Equal("Brown, J.K. 1978. Weight and density of crowns.", eq.Controls["_txReference"].Text);
        Assert.Contains("PSME", eq._lbSource.Text);

        eq.Reference(1, eq.MortEq.Index);
        Assert.Equal("Brown 1978 pine branchwood", eq.Controls["_txReference"].Text);

        // a header, the ordering number, a code and an empty cell hold no equation
        foreach (int[] rc in new[] { new[] { -1, 5 }, new[] { 0, 0 }, new[] { 0, 10 }, new[] { 1, 9 } })
        {
            eq._dgEqTbl_CellClick(null, new DataGridViewCellEventArgs(eq.Eq_Fol.Index, 1));
            Assert.NotEqual("", eq.Controls["_txReference"].Text);
            eq.Reference(rc[0], rc[1]);
            Assert.Equal("", eq.Controls["_txReference"].Text);
            Assert.Equal("", eq._lbSource.Text);
        }
    }

    [Fact]
    public void SampleSpeciesFile_OneTreeOfEachSpecies()
    {
        EqTbl eq = EqTbl_Tmp();
        String s_FN = Path.Combine(eq.s_UserFolder, EqTbl.s_SamSpe);
        Assert.Equal(2, eq.SamSpe_Write(s_FN));
        String[] sr = File.ReadAllLines(s_FN + "-Trees.csv");
        Assert.Equal("PlotId,TreeNum,Species,DBH,Height,CrownHeight,CrownClass,Status,Snag,TPA,Retention", sr[0]);
        Assert.Equal(new[] { "PSME", "PIPO" }, sr.Skip(1).Select(s => s.Split(',')[2]));
        Assert.All(sr.Skip(1), s => Assert.Equal(11, s.Split(',').Length));
    }

    [Fact]
    public void HelpFilesLoad_AboutShowsRevision()
    {
        foreach (String s in new[] { "FuelCalcHelp.rtf", "FuelQuickRef.rtf", "FireMon-Help.rtf" })
        {
            Help_Form h = new Help_Form();
            h.richTextBox1.LoadFile(Path.Combine(Application.StartupPath, s));
            Assert.Contains("tons/acre", h.richTextBox1.Text);
            Assert.DoesNotContain("\\par", h.richTextBox1.Text);
            h.Dispose();
        }
        Assert.StartsWith("%PDF", File.ReadAllText(Path.Combine(Application.StartupPath, "FuelCalc_User_Guide.pdf")));
        About_Frm a = new About_Frm();
        Assert.Equal(FC_GUI.Form1.Form_Main_Rev, a._lbRev.Text);
    }
}
