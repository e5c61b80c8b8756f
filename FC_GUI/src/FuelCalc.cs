// The FuelCalc block: one run's inputs and results, made by FuelCalc_New, freed by
// Module1.FuelCalc_Delete(FC, 1u). The treatment engine (FC_Engine.cs) fills it; its emission
// part lies in Grap_Emis.Series.cs.

/// <summary>
/// One tree record of the run (a row of the tree grid).
/// </summary>
public unsafe struct FcTree
{
    /// <summary>
    /// The species code is held inline as a fixed buffer rather than a string, so FcTree stays an
    /// unmanaged type that a_Tree can point to; a code longer than 12 bytes cannot fit.
    /// </summary>
    public fixed sbyte cr_Species[12];
    public float f_DBH;          // in
    public float f_Height;       // ft
    public float f_CrownBase;    // ft (crown height)
    public sbyte c_CrownClass;   // D C I S O E N
    public sbyte c_Status;       // H live, else dead
    public sbyte c_Snag;
    /// <summary>
    /// This is the trees per acre the record stands for; f_NumThinned and f_Killed below are parts
    /// of it in the same unit.
    /// </summary>
    public float f_TPA;
    public float f_Retention;    // 0-1
    public float f_NumThinned;   // TPA removed by the thinning
    public float f_Killed;       // TPA killed by the broadcast burn
    public int i_EqRow;          // row in the equation table, -1 none
    public float f_CrownBasePost; // ft, after pruning
}

/// <summary>
/// Run inputs and results. Loads are tons/acre, indexed by the Module1.iL_ constants.
/// </summary>
public unsafe partial struct FuelCalc
{
    // --- loads, per component (Module1.iL_*) ---
    public fixed float fr_Pre[Module1.N_LOAD];
    /// <summary>
    /// Every load array holds N_LOAD floats, one per Module1.iL_ component, so one index means the
    /// same fuel class in the pre, slash, piled, consumed and post loads.
    /// </summary>
    public fixed float fr_ThinSlash[Module1.N_LOAD];
    public fixed float fr_PrunSlash[Module1.N_LOAD];
    public fixed float fr_ToPile[Module1.N_LOAD];
    public fixed float fr_Consumed[Module1.N_LOAD];
    public fixed float fr_Post[Module1.N_LOAD];
    public float f_PrePile, f_PileTotal, f_PileBurned, f_PilePostTotal;

    // --- trees ---
    public FcTree* a_Tree;
    /// <summary>
    /// This is the number of records a_Tree points to; FuelCalc_Release frees the array and zeroes
    /// this count together, so the two never disagree.
    /// </summary>
    public int iN_Tree;
    public int iS_IncludeDead;

    // --- thinning ---
    public int iS_Thin;
    public int i_ThinMethod;     // 0 CanopyBulkDensity, 1 Density, 2 BasalArea, 3 Cover
    public float f_ThinCriVal, f_ThinCutEff, f_ThinMinDia, f_ThinMaxDia, f_ThinSubMerch, f_ThinLogTop, f_ThinYardLoss;
    // --- pruning ---
    public int iS_Prune;
    public float f_PruneHgt, f_PruneMRCR;
    // --- piling ---
    public int iS_Pile;
    public float f_PileGround, f_PileSlash, f_PileBurn;
    // --- broadcast burn ---
    public int iS_Burn;
    public float f_Moi10Hr, f_Moi1kHr, f_MoiDuff, f_DuffDepth, f_MosLicPct, f_ScorchHgt;
    public int i_Region, i_Season;
    public float f_CBHThreshold; // kg/m3, 0.012
    public float f_FuelBedDepth; // ft, for the fuel bed bulk density

    // --- stand measures, [0] pre and [1] post ---
    public fixed float fr_BA[2];
    /// <summary>
    /// Each stand measure is a pair, with index 0 before treatment and 1 after, the order the _Pre
    /// and _Post accessors below rely on.
    /// </summary>
    public fixed float fr_Density[2];
    public fixed float fr_QMD[2];
    public fixed float fr_Q75[2];
    public fixed float fr_SDI[2];
    public fixed float fr_CBD[2];
    public fixed float fr_CBH[2];
    public fixed float fr_StdHgt[2];
    public fixed float fr_CanFuel[2];
    public fixed float fr_Cover[2];
    public fixed float fr_ExcStemDen[2];
    public fixed float fr_FuelBedBD[2]; // kg/m3, litter to 100-hr over the fuel bed depth
    // --- timber, [0] standing and [1] harvested ---
    public fixed float fr_CubicFt[2];
    /// <summary>
    /// For the timber pairs, index 0 is standing and 1 harvested, as read by the _Standing and
    /// _Harvested accessors.
    /// </summary>
    public fixed float fr_BoardFt[2];
    public fixed float fr_Merch[2];
    // --- CBD profile, kg/m3 per 1-ft layer from the ground, running mean ---
    public int iN_Prof;
    /// <summary>
    /// The pre and post profiles share iN_Prof and the layer order, so layer k of each describes
    /// the same height, k to k + 1 ft.
    /// </summary>
    public fixed float fr_ProfPre[300];
    public fixed float fr_ProfPost[300];
}

public static unsafe partial class Module1
{
    /// <summary>
    /// The sound classes take indices 4 to 8 and the rotten ones 9 to 13, five each, between
    /// iL_Snd1, iL_Rot1 and iL_Duff. The accessors below hard-code these numbers, so moving a
    /// component means changing them too. N_LOAD sizes every load array and, with it, the struct.
    /// </summary>
    public const int iL_Litter = 0, iL_1Hr = 1, iL_10Hr = 2, iL_100Hr = 3, iL_Snd1 = 4, iL_Rot1 = 9,
        iL_Duff = 14, iL_Grass = 15, iL_Shrub = 16, iL_Lichen = 17, iL_Moss = 18, N_LOAD = 19;

    /// <summary>
    /// A new zero-filled block with the CBH threshold set; freed by FuelCalc_Delete(FC, 1u).
    /// </summary>
    public static FuelCalc* FuelCalc_New()
    {
        // sizeof(FuelCalc) counts every fixed buffer inline, so this one allocation holds the
        // whole block except the tree array.
        FuelCalc* FC = (FuelCalc*)@new((uint)sizeof(FuelCalc));
        // The CBH threshold is the only field this function sets itself.
        FC->f_CBHThreshold = 0.012f;
        return FC;
    }

    /// <summary>
    /// Frees only the tree array and resets the count, leaving the block allocated so it can take a
    /// new tree list; a null block is ignored.
    /// </summary>
    public static void FuelCalc_Release(FuelCalc* FC)
    {
        if (FC == null) return;
        delete(FC->a_Tree);
        FC->a_Tree = null;
        FC->iN_Tree = 0;
    }
    /// <summary>
    /// These are one-line readers for callers that hold only the FuelCalc pointer; each reads a
    /// single slot and computes nothing.
    /// </summary>
    public static float CBD_Pre(FuelCalc* FC) { return FC->fr_CBD[0]; }
    public static float CanFuel_Pre(FuelCalc* FC) { return FC->fr_CanFuel[0]; }
    public static float Density_Pre(FuelCalc* FC) { return FC->fr_Density[0]; }
    public static float BA_Pre(FuelCalc* FC) { return FC->fr_BA[0]; }
    public static float Cover_Pre(FuelCalc* FC) { return FC->fr_Cover[0]; }
    public static float CBD_Post(FuelCalc* FC) { return FC->fr_CBD[1]; }
    public static float CanFuel_Post(FuelCalc* FC) { return FC->fr_CanFuel[1]; }
    public static float Density_Post(FuelCalc* FC) { return FC->fr_Density[1]; }
    public static float BA_Post(FuelCalc* FC) { return FC->fr_BA[1]; }
    public static float CubicFt_Standing(FuelCalc* FC) { return FC->fr_CubicFt[0]; }
    public static float BoardFt_Standing(FuelCalc* FC) { return FC->fr_BoardFt[0]; }
    public static float Merch_Standing(FuelCalc* FC) { return FC->fr_Merch[0]; }
    public static float Cover_Post(FuelCalc* FC) { return FC->fr_Cover[1]; }
    public static float CubicFt_Harvested(FuelCalc* FC) { return FC->fr_CubicFt[1]; }
    public static float BoardFt_Harvested(FuelCalc* FC) { return FC->fr_BoardFt[1]; }
    public static float Merch_Harvested(FuelCalc* FC) { return FC->fr_Merch[1]; }
    public static float ExcStemDen_Pre(FuelCalc* FC) { return FC->fr_ExcStemDen[0]; }
    public static float ExcStemDen_Post(FuelCalc* FC) { return FC->fr_ExcStemDen[1]; }
    /// <summary>
    /// Slots 0 to 3 are litter, 1-hr, 10-hr and 100-hr, the values of iL_Litter to iL_100Hr.
    /// </summary>
    public static float PrunSlash_Litter(FuelCalc* FC) { return FC->fr_PrunSlash[0]; }
    public static float PrunSlash_1Hr(FuelCalc* FC) { return FC->fr_PrunSlash[1]; }
    public static float PrunSlash_10Hr(FuelCalc* FC) { return FC->fr_PrunSlash[2]; }
    public static float PrunSlash_100Hr(FuelCalc* FC) { return FC->fr_PrunSlash[3]; }
    public static float ThinSlash_Litter(FuelCalc* FC) { return FC->fr_ThinSlash[0]; }
    public static float ThinSlash_1Hr(FuelCalc* FC) { return FC->fr_ThinSlash[1]; }
    public static float ThinSlash_10Hr(FuelCalc* FC) { return FC->fr_ThinSlash[2]; }
    public static float ThinSlash_100Hr(FuelCalc* FC) { return FC->fr_ThinSlash[3]; }
    /// <summary>
    /// Snd1 to Snd5 are slots 4 to 8, which is iL_Snd1 plus 0 to 4; ThinSlash has no rotten readers
    /// here.
    /// </summary>
    public static float ThinSlash_Snd1(FuelCalc* FC) { return FC->fr_ThinSlash[4]; }
    public static float ThinSlash_Snd2(FuelCalc* FC) { return FC->fr_ThinSlash[5]; }
    public static float ThinSlash_Snd3(FuelCalc* FC) { return FC->fr_ThinSlash[6]; }
    public static float ThinSlash_Snd4(FuelCalc* FC) { return FC->fr_ThinSlash[7]; }
    public static float ThinSlash_Snd5(FuelCalc* FC) { return FC->fr_ThinSlash[8]; }
    public static float ToPile_Litter(FuelCalc* FC) { return FC->fr_ToPile[0]; }
    public static float ToPile_1Hr(FuelCalc* FC) { return FC->fr_ToPile[1]; }
    public static float ToPile_10Hr(FuelCalc* FC) { return FC->fr_ToPile[2]; }
    public static float ToPile_100Hr(FuelCalc* FC) { return FC->fr_ToPile[3]; }
    public static float ToPile_Snd1(FuelCalc* FC) { return FC->fr_ToPile[4]; }
    public static float ToPile_Snd2(FuelCalc* FC) { return FC->fr_ToPile[5]; }
    public static float ToPile_Snd3(FuelCalc* FC) { return FC->fr_ToPile[6]; }
    public static float ToPile_Snd4(FuelCalc* FC) { return FC->fr_ToPile[7]; }
    public static float ToPile_Snd5(FuelCalc* FC) { return FC->fr_ToPile[8]; }
    /// <summary>
    /// Rot1 to Rot5 are slots 9 to 13, which is iL_Rot1 plus 0 to 4.
    /// </summary>
    public static float ToPile_Rot1(FuelCalc* FC) { return FC->fr_ToPile[9]; }
    public static float ToPile_Rot2(FuelCalc* FC) { return FC->fr_ToPile[10]; }
    public static float ToPile_Rot3(FuelCalc* FC) { return FC->fr_ToPile[11]; }
    public static float ToPile_Rot4(FuelCalc* FC) { return FC->fr_ToPile[12]; }
    public static float ToPile_Rot5(FuelCalc* FC) { return FC->fr_ToPile[13]; }
    public static float Post_1Hr(FuelCalc* FC) { return FC->fr_Post[1]; }
    public static float Post_10Hr(FuelCalc* FC) { return FC->fr_Post[2]; }
    public static float Post_100Hr(FuelCalc* FC) { return FC->fr_Post[3]; }
    public static float Post_Litter(FuelCalc* FC) { return FC->fr_Post[0]; }
    public static float Post_Snd1(FuelCalc* FC) { return FC->fr_Post[4]; }
    public static float Post_Snd2(FuelCalc* FC) { return FC->fr_Post[5]; }
    public static float Post_Snd3(FuelCalc* FC) { return FC->fr_Post[6]; }
    public static float Post_Snd4(FuelCalc* FC) { return FC->fr_Post[7]; }
    public static float Post_Snd5(FuelCalc* FC) { return FC->fr_Post[8]; }
    public static float Post_Rot1(FuelCalc* FC) { return FC->fr_Post[9]; }
    public static float Post_Rot2(FuelCalc* FC) { return FC->fr_Post[10]; }
    public static float Post_Rot3(FuelCalc* FC) { return FC->fr_Post[11]; }
    public static float Post_Rot4(FuelCalc* FC) { return FC->fr_Post[12]; }
    public static float Post_Rot5(FuelCalc* FC) { return FC->fr_Post[13]; }
    public static float Pre_Litter(FuelCalc* FC) { return FC->fr_Pre[0]; }
    public static float Pre_1Hr(FuelCalc* FC) { return FC->fr_Pre[1]; }
    public static float Pre_10Hr(FuelCalc* FC) { return FC->fr_Pre[2]; }
    public static float Pre_100Hr(FuelCalc* FC) { return FC->fr_Pre[3]; }
    public static float Pre_Snd1(FuelCalc* FC) { return FC->fr_Pre[4]; }
    public static float Pre_Snd2(FuelCalc* FC) { return FC->fr_Pre[5]; }
    public static float Pre_Snd3(FuelCalc* FC) { return FC->fr_Pre[6]; }
    public static float Pre_Snd4(FuelCalc* FC) { return FC->fr_Pre[7]; }
    public static float Pre_Snd5(FuelCalc* FC) { return FC->fr_Pre[8]; }
    public static float Pre_Rot1(FuelCalc* FC) { return FC->fr_Pre[9]; }
    public static float Pre_Rot2(FuelCalc* FC) { return FC->fr_Pre[10]; }
    public static float Pre_Rot3(FuelCalc* FC) { return FC->fr_Pre[11]; }
    public static float Pre_Rot4(FuelCalc* FC) { return FC->fr_Pre[12]; }
    public static float Pre_Rot5(FuelCalc* FC) { return FC->fr_Pre[13]; }
    /// <summary>
    /// Two pie points on the series, left and removed, and the removed percent in the box.
    /// </summary>
    public static void TimberGraphs(System.Windows.Forms.DataVisualization.Charting.Chart ch, System.Windows.Forms.TextBox tx, string s_Series, float f_Left, float f_Removed)
    {
        // The series is emptied first, so repeated calls replace the two points instead of adding
        // more; left is always the first point and removed the second.
        ch.Series[s_Series].Points.Clear();
        ch.Series[s_Series].Points.AddY(f_Left);
        ch.Series[s_Series].Points.AddY(f_Removed);
        float f_Tot = f_Left + f_Removed;
        // For example, 300 left and 100 removed give 400 in all and 25 in the box, while 1 of 3
        // removed shows 33 because F0 rounds. With nothing in either, the total is 0 and the box
        // shows 0 instead of dividing by zero.
        tx.Text = (f_Tot > 0f ? 100f * f_Removed / f_Tot : 0f).ToString("F0");
    }

    // Event flags set by the windows (2: the graph window closed); nothing waits on them.
    public static int[] ir_Event = new int[8];
    /// <summary>
    /// i must lie between 0 and 7, within the array's eight slots, or the index throws.
    /// </summary>
    public static void _SetEvent(int i) { ir_Event[i] = 1; }
}
