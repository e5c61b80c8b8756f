// The FuelCalc block: one run's inputs and results, made by FuelCalc_New, freed by
// Module1.cwn(FC, 1u). Issue 5 (treatment simulation) fills the engine and the accessors;
// issue 6 the fuel models, emissions and crown fire parts.

/// <summary>
/// One tree record of the run (a row of the tree grid).
/// </summary>
public unsafe struct FcTree
{
    public fixed sbyte cr_Species[12];
    public float f_DBH;          // in
    public float f_Height;       // ft
    public float f_CrownBase;    // ft (crown height)
    public sbyte c_CrownClass;   // D C I S O E N
    public sbyte c_Status;       // H live, else dead
    public sbyte c_Snag;
    public float f_TPA;
    public float f_Retention;    // 0-1
    public float f_NumThinned;   // TPA removed by the thinning
    public float f_Killed;       // TPA killed by the broadcast burn
    public int i_EqRow;          // row in the equation table, -1 none
}

/// <summary>
/// Run inputs and results. Loads are tons/acre, indexed by the Module1.iL_ constants.
/// </summary>
public unsafe partial struct FuelCalc
{
    // --- loads, per component (Module1.iL_*) ---
    public fixed float fr_Pre[19];
    public fixed float fr_ThinSlash[19];
    public fixed float fr_PrunSlash[19];
    public fixed float fr_ToPile[19];
    public fixed float fr_Consumed[19];
    public fixed float fr_Post[19];
    public float f_PrePile, f_PileTotal, f_PileBurned, f_PilePostTotal;

    // --- trees ---
    public FcTree* a_Tree;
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

    // --- stand measures, [0] pre and [1] post ---
    public fixed float fr_BA[2];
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
    public fixed float fr_FuelBedBD[2];
    // --- timber, [0] standing and [1] harvested ---
    public fixed float fr_CubicFt[2];
    public fixed float fr_BoardFt[2];
    public fixed float fr_Merch[2];
    // --- CBD profile, kg/m3 per 1-ft layer from the ground, running mean ---
    public int iN_Prof;
    public fixed float fr_ProfPre[300];
    public fixed float fr_ProfPost[300];
}

public static unsafe partial class Module1
{
    public const int iL_Litter = 0, iL_1Hr = 1, iL_10Hr = 2, iL_100Hr = 3, iL_Snd1 = 4, iL_Rot1 = 9,
        iL_Duff = 14, iL_Grass = 15, iL_Shrub = 16, iL_Lichen = 17, iL_Moss = 18, N_LOAD = 19;

    public static void FuelCalc_Release(FuelCalc* FC) { }
    public static float czj(FuelCalc* FC) { throw new System.NotImplementedException(); }
    public static float czm(FuelCalc* FC) { throw new System.NotImplementedException(); }
    public static float czn(FuelCalc* FC) { throw new System.NotImplementedException(); }
    public static float czo(FuelCalc* FC) { throw new System.NotImplementedException(); }
    public static float czs(FuelCalc* FC) { throw new System.NotImplementedException(); }
    public static float czt(FuelCalc* FC) { throw new System.NotImplementedException(); }
    public static float czw(FuelCalc* FC) { throw new System.NotImplementedException(); }
    public static float czx(FuelCalc* FC) { throw new System.NotImplementedException(); }
    public static float czy(FuelCalc* FC) { throw new System.NotImplementedException(); }
    public static float dac(FuelCalc* FC) { throw new System.NotImplementedException(); }
    public static float dad(FuelCalc* FC) { throw new System.NotImplementedException(); }
    public static float dae(FuelCalc* FC) { throw new System.NotImplementedException(); }
    public static float daf(FuelCalc* FC) { throw new System.NotImplementedException(); }
    public static float dag(FuelCalc* FC) { throw new System.NotImplementedException(); }
    public static float dah(FuelCalc* FC) { throw new System.NotImplementedException(); }
    public static float dai(FuelCalc* FC) { throw new System.NotImplementedException(); }
    public static float dan(FuelCalc* FC) { throw new System.NotImplementedException(); }
    public static float dao(FuelCalc* FC) { throw new System.NotImplementedException(); }
    public static float dap(FuelCalc* FC) { throw new System.NotImplementedException(); }
    public static float daq(FuelCalc* FC) { throw new System.NotImplementedException(); }
    public static float dar(FuelCalc* FC) { throw new System.NotImplementedException(); }
    public static float das(FuelCalc* FC) { throw new System.NotImplementedException(); }
    public static float dat(FuelCalc* FC) { throw new System.NotImplementedException(); }
    public static float dau(FuelCalc* FC) { throw new System.NotImplementedException(); }
    public static float dav(FuelCalc* FC) { throw new System.NotImplementedException(); }
    public static float daw(FuelCalc* FC) { throw new System.NotImplementedException(); }
    public static float dax(FuelCalc* FC) { throw new System.NotImplementedException(); }
    public static float day(FuelCalc* FC) { throw new System.NotImplementedException(); }
    public static float daz(FuelCalc* FC) { throw new System.NotImplementedException(); }
    public static float dba(FuelCalc* FC) { throw new System.NotImplementedException(); }
    public static float dbb(FuelCalc* FC) { throw new System.NotImplementedException(); }
    public static float dbc(FuelCalc* FC) { throw new System.NotImplementedException(); }
    public static float dbd(FuelCalc* FC) { throw new System.NotImplementedException(); }
    public static float dbe(FuelCalc* FC) { throw new System.NotImplementedException(); }
    public static float dbf(FuelCalc* FC) { throw new System.NotImplementedException(); }
    public static float dbg(FuelCalc* FC) { throw new System.NotImplementedException(); }
    public static float dbh(FuelCalc* FC) { throw new System.NotImplementedException(); }
    public static float dbi(FuelCalc* FC) { throw new System.NotImplementedException(); }
    public static float dbj(FuelCalc* FC) { throw new System.NotImplementedException(); }
    public static float dbk(FuelCalc* FC) { throw new System.NotImplementedException(); }
    public static float dbl(FuelCalc* FC) { throw new System.NotImplementedException(); }
    public static float dbm(FuelCalc* FC) { throw new System.NotImplementedException(); }
    public static float dbn(FuelCalc* FC) { throw new System.NotImplementedException(); }
    public static float dbo(FuelCalc* FC) { throw new System.NotImplementedException(); }
    public static float dbp(FuelCalc* FC) { throw new System.NotImplementedException(); }
    public static float dbq(FuelCalc* FC) { throw new System.NotImplementedException(); }
    public static float dbr(FuelCalc* FC) { throw new System.NotImplementedException(); }
    public static float dbs(FuelCalc* FC) { throw new System.NotImplementedException(); }
    public static float dbt(FuelCalc* FC) { throw new System.NotImplementedException(); }
    public static float dbu(FuelCalc* FC) { throw new System.NotImplementedException(); }
    public static float dbv(FuelCalc* FC) { throw new System.NotImplementedException(); }
    public static float dbw(FuelCalc* FC) { throw new System.NotImplementedException(); }
    public static float dbx(FuelCalc* FC) { throw new System.NotImplementedException(); }
    public static float dby(FuelCalc* FC) { throw new System.NotImplementedException(); }
    public static float dbz(FuelCalc* FC) { throw new System.NotImplementedException(); }
    public static float dca(FuelCalc* FC) { throw new System.NotImplementedException(); }
    public static float dcb(FuelCalc* FC) { throw new System.NotImplementedException(); }
    public static float dcc(FuelCalc* FC) { throw new System.NotImplementedException(); }
    public static float dcd(FuelCalc* FC) { throw new System.NotImplementedException(); }
    public static float dce(FuelCalc* FC) { throw new System.NotImplementedException(); }
    public static float dcf(FuelCalc* FC) { throw new System.NotImplementedException(); }
    public static float dcg(FuelCalc* FC) { throw new System.NotImplementedException(); }
    public static float dch(FuelCalc* FC) { throw new System.NotImplementedException(); }
    public static float dci(FuelCalc* FC) { throw new System.NotImplementedException(); }
    public static float dcj(FuelCalc* FC) { throw new System.NotImplementedException(); }
    public static float dck(FuelCalc* FC) { throw new System.NotImplementedException(); }
    public static float dcl(FuelCalc* FC) { throw new System.NotImplementedException(); }
    public static float dcm(FuelCalc* FC) { throw new System.NotImplementedException(); }
    public static float dcn(FuelCalc* FC) { throw new System.NotImplementedException(); }
    public static float dco(FuelCalc* FC) { throw new System.NotImplementedException(); }
    public static float dcp(FuelCalc* FC) { throw new System.NotImplementedException(); }
    public static float dcq(FuelCalc* FC) { throw new System.NotImplementedException(); }
    public static float dcr(FuelCalc* FC) { throw new System.NotImplementedException(); }
    public static void TimberGraphs(System.Windows.Forms.DataVisualization.Charting.Chart ch, System.Windows.Forms.TextBox tx, string s_Series, float f_Left, float f_Removed) { throw new System.NotImplementedException(); }
    public static void _SetEvent(int i) { throw new System.NotImplementedException(); }
}
