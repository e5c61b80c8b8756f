using System;
using System.Collections.Generic;
using System.IO;

// The treatment engine: stand and canopy, thinning, pruning, piling and broadcast burn on one
// FuelCalc block. Species equations come from EqTable.csv and EqCoef.csv of the user folder.
public static unsafe partial class Module1
{
    public const double LB_PER_FT3 = 28.0;      // bole wood, specific gravity about 0.45 (USDA Wood Handbook)
    public const double BF_PER_CUFT = 5.0;      // board feet per merchantable cubic foot, a common rule of thumb
    public const double LBACFT_KGM3 = 0.45359237 / (4046.856 * 0.3048); // lb/acre per 1-ft layer to kg/m3

    // Species rows (EqTable.csv columns) and equation coefficients A, B (EqCoef.csv) last read.
    public static List<string[]> l_EqRows = new List<string[]>();
    public static Dictionary<int, double[]> d_EqCoef = new Dictionary<int, double[]>();

    /// <summary>
    /// Reads the equation table and coefficients from the folder; returns the species row count.
    /// </summary>
    public static int FC_LoadEq(string s_Folder)
    {
        l_EqRows.Clear();
        d_EqCoef.Clear();
        string s_FN = Path.Combine(s_Folder, EqTbl.s_EqTable);
        if (File.Exists(s_FN))
            foreach (string s in File.ReadAllLines(s_FN))
            {
                string[] r = s.Split(',');
                if (r.Length >= 14 && r[0] != "Num") l_EqRows.Add(r);
            }
        s_FN = Path.Combine(s_Folder, EqTbl.s_EqCoef);
        if (File.Exists(s_FN))
            foreach (string s in File.ReadAllLines(s_FN))
            {
                string[] r = s.Split(new char[] { ',' }, 5);
                int i;
                if (r.Length >= 4 && int.TryParse(r[0], out i))
                    d_EqCoef[i] = new double[] { FC_Num(r[2]), FC_Num(r[3]) };
            }
        return l_EqRows.Count;
    }

    static double FC_Num(string s)
    {
        double d;
        return double.TryParse(s, System.Globalization.NumberStyles.Float, System.Globalization.CultureInfo.InvariantCulture, out d) ? d : 0.0;
    }

    // Equation i_Eq (A*DBH^B) at the diameter; 0 for an unknown equation.
    static double FC_Eq(string s_Eq, double f_DBH)
    {
        double[] c;
        if (!d_EqCoef.TryGetValue((int)FC_Num(s_Eq), out c) || f_DBH <= 0) return 0.0;
        return c[0] * Math.Pow(f_DBH, c[1]);
    }

    static string[] FC_Row(FcTree* t)
    {
        return t->i_EqRow >= 0 && t->i_EqRow < l_EqRows.Count ? l_EqRows[t->i_EqRow] : null;
    }

    /// <summary>
    /// Crown biomass of one tree, lb: [0] foliage, [1] 0-1/4, [2] 1/4-1, [3] 1-3, [4] 3+ in.
    /// Dead trees carry no foliage.
    /// </summary>
    public static void FC_Crown(FcTree* t, double[] w)
    {
        string[] r = FC_Row(t);
        double f_Red = 1.0;
        // Crown class reduction, after the crown class ratios of Brown (1978); approximations.
        if (r != null && r[11].Trim() == "Y")
            switch ((char)t->c_CrownClass)
            {
                case 'C': f_Red = 0.9; break;
                case 'I': f_Red = 0.75; break;
                case 'S': f_Red = 0.6; break;
            }
        for (int k = 0; k < 5; k++)
            w[k] = r == null ? 0.0 : f_Red * FC_Eq(r[5 + k], t->f_DBH);
        if (t->c_Status != (sbyte)'H') w[0] = 0.0;
    }

    // Sound (or rotten, i_First iL_Rot1) class of a piece of the diameter: 3-6, 6-9, 9-12, 12-20, 20+ in.
    static int FC_Class(double d, int i_First)
    {
        if (d < 1.0) return iL_10Hr;
        if (d < 3.0) return iL_100Hr;
        return i_First + (d < 6 ? 0 : d < 9 ? 1 : d < 12 ? 2 : d < 20 ? 3 : 4);
    }

    /// <summary>
    /// Running mean (13 ft, centered) of the layer densities, kg/m3; CBD its maximum, CBH the
    /// lowest layer whose mean reaches the threshold (the stand height when none does).
    /// </summary>
    public static void FC_Profile(double[] dr_Layer, int iN, float* fr_Mean, float f_Thr, float* f_CBD, float* f_CBH)
    {
        *f_CBD = 0f;
        *f_CBH = -1f;
        for (int i = 0; i < iN; i++)
        {
            double s = 0.0;
            for (int j = i - 6; j <= i + 6; j++)
                if (j >= 0 && j < iN) s += dr_Layer[j];
            fr_Mean[i] = (float)(s / 13.0);
            if (fr_Mean[i] > *f_CBD) *f_CBD = fr_Mean[i];
            if (*f_CBH < 0f && fr_Mean[i] >= f_Thr) *f_CBH = i;
        }
        if (*f_CBH < 0f) *f_CBH = iN;
    }

    /// <summary>
    /// Stand measures and canopy profile, k 0 pre (all TPA) or 1 post (less thinned and killed,
    /// crowns raised by pruning).
    /// </summary>
    public static void FC_Stand(FuelCalc* FC, int k)
    {
        double[] dr_Lay = new double[300], w = new double[5];
        double f_BA = 0, f_N = 0, f_SDI = 0, f_Can = 0, f_CA = 0, f_Exc = 0;
        List<double[]> l_D = new List<double[]>();
        int iN = 0;
        for (int i = 0; i < FC->iN_Tree; i++)
        {
            FcTree* t = FC->a_Tree + i;
            bool b_Live = t->c_Status == (sbyte)'H';
            double n = t->f_TPA, d = t->f_DBH, h = t->f_Height, cb = t->f_CrownBase;
            if (k == 1) { n -= t->f_NumThinned + t->f_Killed; cb = t->f_CrownBasePost; }
            if (n <= 0 || (!b_Live && FC->iS_IncludeDead == 0)) continue;
            f_BA += n * 0.005454 * d * d;
            f_N += n;
            f_SDI += n * Math.Pow(d / 10.0, 1.605);   // Reineke (1933) by summation (Shaw 2000)
            l_D.Add(new double[] { d, n });
            if (b_Live && d >= FC->f_ThinMaxDia) f_Exc += n;
            string[] r = FC_Row(t);
            if (r == null) continue;
            double f_CW = FC_Eq(r[12], d);
            f_CA += n * Math.PI * f_CW * f_CW / 4.0;
            FC_Crown(t, w);
            // Available canopy fuel: foliage and half the 0-1/4 in wood (Scott & Reinhardt 2001).
            double f_Av = (w[0] + 0.5 * w[1]) * n;
            if (h > t->f_CrownBase) f_Av *= (h - cb) / (h - t->f_CrownBase);
            f_Can += f_Av;
            int i0 = Math.Max(0, (int)cb), i1 = Math.Min(300, (int)Math.Ceiling(h));
            if (r[4].Trim() == "N" || i1 <= i0) continue;
            for (int j = i0; j < i1; j++) dr_Lay[j] += f_Av / (i1 - i0) * LBACFT_KGM3;
            if (i1 > iN) iN = i1;
        }
        float* fr_Prof = k == 0 ? FC->fr_ProfPre : FC->fr_ProfPost;
        for (int j = 0; j < 300; j++) fr_Prof[j] = 0f;
        float f_CBD, f_CBH;
        FC_Profile(dr_Lay, iN, fr_Prof, FC->f_CBHThreshold, &f_CBD, &f_CBH);
        l_D.Sort((a, b) => a[0].CompareTo(b[0]));
        double f_Q75 = 0, f_Cum = 0;
        foreach (double[] a in l_D)
        {
            f_Cum += a[1];
            f_Q75 = a[0];
            if (f_Cum >= 0.75 * f_N) break;
        }
        FC->fr_BA[k] = (float)f_BA;
        FC->fr_Density[k] = (float)f_N;
        FC->fr_QMD[k] = f_N > 0 ? (float)Math.Sqrt(f_BA / (0.005454 * f_N)) : 0f;
        FC->fr_Q75[k] = (float)f_Q75;
        FC->fr_SDI[k] = (float)f_SDI;
        FC->fr_CBD[k] = f_CBD;
        FC->fr_CBH[k] = f_CBH;
        FC->fr_StdHgt[k] = iN;
        FC->fr_CanFuel[k] = (float)(f_Can / 2000.0);
        FC->fr_Cover[k] = (float)(100.0 * (1.0 - Math.Exp(-f_CA / 43560.0)));
        FC->fr_ExcStemDen[k] = (float)f_Exc;
        if (iN > FC->iN_Prof) FC->iN_Prof = iN;
    }

    // The thinning criterion's measure of the post stand.
    static float FC_ThinMeasure(FuelCalc* FC)
    {
        FC_Stand(FC, 1);
        switch (FC->i_ThinMethod)
        {
            case 0: return FC->fr_CBD[1];
            case 1: return FC->fr_Density[1];
            case 3: return FC->fr_Cover[1];
            default: return FC->fr_BA[1];
        }
    }

    /// <summary>
    /// Thinning: retention 0 trees go first, retention 1 (or 99) never; then lower retention and
    /// smaller trees first, each record at most the cutting efficiency share, until the measure
    /// is at or below the criterion. Then slash and timber.
    /// </summary>
    public static void FC_Thin(FuelCalc* FC)
    {
        double f_Eff = FC->f_ThinCutEff / 100.0;
        List<int> l = new List<int>();
        for (int i = 0; i < FC->iN_Tree; i++)
        {
            FcTree* t = FC->a_Tree + i;
            if (t->c_Status != (sbyte)'H' || t->f_DBH < FC->f_ThinMinDia || t->f_DBH >= FC->f_ThinMaxDia || t->f_Retention >= 1f)
                continue;
            if (t->f_Retention <= 0f) t->f_NumThinned = (float)(f_Eff * t->f_TPA);
            else l.Add(i);
        }
        l.Sort((a, b) => FC->a_Tree[a].f_Retention != FC->a_Tree[b].f_Retention
            ? FC->a_Tree[a].f_Retention.CompareTo(FC->a_Tree[b].f_Retention)
            : FC->a_Tree[a].f_DBH.CompareTo(FC->a_Tree[b].f_DBH));
        foreach (int i in l)
        {
            if (FC_ThinMeasure(FC) <= FC->f_ThinCriVal) break;
            FcTree* t = FC->a_Tree + i;
            float f_Max = (float)(f_Eff * t->f_TPA), f_Lo = 0f, f_Hi = f_Max;
            t->f_NumThinned = f_Max;
            if (FC_ThinMeasure(FC) > FC->f_ThinCriVal) continue;
            // The last record: the least removal that meets the criterion.
            for (int j = 0; j < 30; j++)
            {
                t->f_NumThinned = (f_Lo + f_Hi) / 2f;
                if (FC_ThinMeasure(FC) <= FC->f_ThinCriVal) f_Hi = t->f_NumThinned;
                else f_Lo = t->f_NumThinned;
            }
            t->f_NumThinned = f_Hi;
            break;
        }
    }

    /// <summary>
    /// Thinning slash and timber volumes: standing [0] (live trees left) and harvested [1].
    /// </summary>
    public static void FC_Slash_Timber(FuelCalc* FC)
    {
        double[] w = new double[5];
        double[] dr_Slash = new double[N_LOAD];
        for (int i = 0; i < FC->iN_Tree; i++)
        {
            FcTree* t = FC->a_Tree + i;
            if (t->c_Status != (sbyte)'H') continue;
            double d = t->f_DBH, r = t->f_NumThinned, n = t->f_TPA - r;
            double f_Cu = 0.002454 * d * d * t->f_Height;   // cubic feet, basal area times height times 0.45
            bool b_Merch = d >= FC->f_ThinSubMerch;
            double f_Merch = b_Merch ? f_Cu * Math.Max(0.0, 1.0 - Math.Pow(FC->f_ThinLogTop / d, 3)) : 0.0;
            FC->fr_CubicFt[0] += (float)(n * f_Cu);
            FC->fr_Merch[0] += (float)(n * f_Merch);
            FC->fr_BoardFt[0] += (float)(n * f_Merch * BF_PER_CUFT);
            if (r <= 0) continue;
            FC_Crown(t, w);
            double f_Left = b_Merch ? FC->f_ThinYardLoss / 100.0 : 1.0;
            dr_Slash[iL_Litter] += f_Left * w[0] * r;
            dr_Slash[iL_1Hr] += f_Left * w[1] * r;
            dr_Slash[iL_10Hr] += f_Left * w[2] * r;
            dr_Slash[iL_100Hr] += f_Left * w[3] * r;
            dr_Slash[iL_Snd1] += f_Left * w[4] * r;
            if (!b_Merch)
            {
                dr_Slash[FC_Class(d, iL_Snd1)] += f_Cu * LB_PER_FT3 * r;
                continue;
            }
            FC->fr_CubicFt[1] += (float)(r * f_Cu);
            FC->fr_Merch[1] += (float)(r * f_Merch);
            FC->fr_BoardFt[1] += (float)(r * f_Merch * BF_PER_CUFT);
        }
        for (int c = 0; c < N_LOAD; c++) FC->fr_ThinSlash[c] = (float)(dr_Slash[c] / 2000.0);
    }

    /// <summary>
    /// Pruning: crown bases rise to the prune height but keep the minimum residual crown ratio;
    /// the removed share of foliage and branch wood becomes slash (litter..100-hr).
    /// </summary>
    public static void FC_Prune(FuelCalc* FC)
    {
        double[] w = new double[5];
        for (int i = 0; i < FC->iN_Tree; i++)
        {
            FcTree* t = FC->a_Tree + i;
            double h = t->f_Height, cb = t->f_CrownBase, n = t->f_TPA - t->f_NumThinned;
            if (t->c_Status != (sbyte)'H' || h <= cb || n <= 0) continue;
            double f_New = Math.Max(cb, Math.Min(FC->f_PruneHgt, h * (1.0 - FC->f_PruneMRCR / 100.0)));
            t->f_CrownBasePost = (float)f_New;
            double f_Share = (f_New - cb) / (h - cb);
            FC_Crown(t, w);
            for (int c = 0; c < 4; c++) FC->fr_PrunSlash[c] += (float)(f_Share * w[c] * n / 2000.0);
        }
    }

    /// <summary>
    /// Consumed share of each load under the broadcast burn's moisture, region and season.
    /// </summary>
    public static void FC_BurnShare(FuelCalc* FC, double[] dr_Share)
    {
        double m10 = FC->f_Moi10Hr, m1k = FC->f_Moi1kHr;
        // Fine dead fuels burn fully; woody classes less as moisture rises and diameter grows
        // (the trend of Consume and FOFEM; these linear forms are approximations).
        dr_Share[iL_Litter] = 1.0;
        dr_Share[iL_1Hr] = 1.0;
        dr_Share[iL_10Hr] = FC_Clamp(1.0 - 0.02 * (m10 - 6.0));
        dr_Share[iL_100Hr] = FC_Clamp(1.05 - 0.025 * (m10 + m1k) / 2.0);
        for (int k = 0; k < 5; k++)
        {
            dr_Share[iL_Snd1 + k] = FC_Clamp(0.95 - 0.015 * m1k - 0.07 * k);
            dr_Share[iL_Rot1 + k] = FC_Clamp(1.10 - 0.015 * m1k - 0.07 * k);
        }
        // Duff: percent reduction 83.7 - 0.426 x duff moisture (Brown et al. 1985), none without depth.
        dr_Share[iL_Duff] = FC->f_DuffDepth > 0f ? FC_Clamp((83.7 - 0.426 * FC->f_MoiDuff) / 100.0) : 0.0;
        // Herbs and shrubs by season, shrubs fixed in the Southeast (FOFEM defaults, approximated).
        dr_Share[iL_Grass] = FC->i_Season == 0 ? 0.9 : 1.0;
        dr_Share[iL_Shrub] = FC->i_Region == 3 ? 0.8 : FC->i_Season == 0 ? 0.5 : FC->i_Season == 3 ? 0.6 : 0.8;
        dr_Share[iL_Lichen] = dr_Share[iL_Moss] = FC_Clamp(FC->f_MosLicPct / 100.0);
    }

    static double FC_Clamp(double f) { return f < 0.0 ? 0.0 : f > 1.0 ? 1.0 : f; }

    /// <summary>
    /// Probability of mortality (Ryan & Reinhardt 1988): bark thickness BT cm, CK percent of
    /// crown volume scorched (Peterson 1985, CK = 100 CLS(2CL-CLS)/CL^2).
    /// </summary>
    public static double FC_Mortality(double f_BTin, double f_Hgt, double f_CB, double f_Scorch)
    {
        double f_CL = f_Hgt - f_CB, f_CK;
        if (f_CL <= 0) f_CK = f_Scorch >= f_Hgt ? 100.0 : 0.0;
        else
        {
            double f_LS = Math.Max(0.0, Math.Min(f_CL, f_Scorch - f_CB));
            f_CK = 100.0 * f_LS * (2.0 * f_CL - f_LS) / (f_CL * f_CL);
        }
        double f_BT = 2.54 * f_BTin;
        return 1.0 / (1.0 + Math.Exp(-1.941 + 6.316 * (1.0 - Math.Exp(-f_BT)) - 0.000535 * f_CK * f_CK));
    }

    /// <summary>
    /// The run: stand pre, thinning, pruning, piling, broadcast burn, post loads and stand.
    /// Inputs and trees are in FC; equations come from the folder. Returns 1.
    /// </summary>
    public static int FC_Run(FuelCalc* FC, string s_Folder)
    {
        FC_LoadEq(s_Folder);
        for (int i = 0; i < FC->iN_Tree; i++)
        {
            FcTree* t = FC->a_Tree + i;
            string s_Sp = _CharToStr(t->cr_Species).Trim();
            // A species missing from the table takes the table's first row.
            t->i_EqRow = l_EqRows.Count > 0 ? 0 : -1;
            for (int j = 0; j < l_EqRows.Count; j++)
                if (string.Equals(l_EqRows[j][1].Trim(), s_Sp, StringComparison.OrdinalIgnoreCase)) t->i_EqRow = j;
            t->f_NumThinned = t->f_Killed = 0f;
            t->f_CrownBasePost = t->f_CrownBase;
        }
        FC_Stand(FC, 0);
        if (FC->iS_Thin != 0) FC_Thin(FC);
        FC_Slash_Timber(FC);
        if (FC->iS_Prune != 0) FC_Prune(FC);

        double[] dr_Share = new double[N_LOAD];
        if (FC->iS_Burn != 0) FC_BurnShare(FC, dr_Share);
        FC->f_PileTotal = FC->f_PrePile;
        for (int c = 0; c < N_LOAD; c++)
        {
            if (FC->iS_Pile != 0 && c < iL_Duff)
                FC->fr_ToPile[c] = FC->f_PileGround / 100f * FC->fr_Pre[c] + FC->f_PileSlash / 100f * (FC->fr_ThinSlash[c] + FC->fr_PrunSlash[c]);
            FC->f_PileTotal += FC->fr_ToPile[c];
            float f_Left = FC->fr_Pre[c] + FC->fr_ThinSlash[c] + FC->fr_PrunSlash[c] - FC->fr_ToPile[c];
            FC->fr_Consumed[c] = (float)(dr_Share[c] * f_Left);
            FC->fr_Post[c] = f_Left - FC->fr_Consumed[c];
        }
        for (int k = 0; k < 2 && FC->f_FuelBedDepth > 0f; k++)
        {
            float* fr = k == 0 ? FC->fr_Pre : FC->fr_Post;
            FC->fr_FuelBedBD[k] = (fr[iL_Litter] + fr[iL_1Hr] + fr[iL_10Hr] + fr[iL_100Hr]) * 0.22417f / (FC->f_FuelBedDepth * 0.3048f); // tons/acre to kg/m2, ft to m
        }
        FC->f_PileBurned = FC->iS_Pile != 0 ? FC->f_PileBurn / 100f * FC->f_PileTotal : 0f;
        FC->f_PilePostTotal = FC->f_PileTotal - FC->f_PileBurned;

        if (FC->iS_Burn != 0)
            for (int i = 0; i < FC->iN_Tree; i++)
            {
                FcTree* t = FC->a_Tree + i;
                string[] r = FC_Row(t);
                double n = t->f_TPA - t->f_NumThinned;
                if (t->c_Status != (sbyte)'H' || n <= 0) continue;
                double f_BT = r != null ? FC_Eq(r[13], t->f_DBH) : 0.0;
                t->f_Killed = (float)(n * FC_Mortality(f_BT, t->f_Height, t->f_CrownBasePost, FC->f_ScorchHgt));
            }
        FC_Stand(FC, 1);
        return 1;
    }
}
