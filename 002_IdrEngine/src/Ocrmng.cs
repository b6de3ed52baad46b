/// <summary>
/// Declares the entry points of the native ocrmng library and the structures passed to them by
/// reference, so the managed engine classes can load and correct images, find layouts, read tables
/// and walk recognised candidates. Native objects come back as 64-bit handles held in UInt64
/// values. A table handle from IDRColorTableStructureRecogCS is passed on to IDRColorTableColCS and
/// IDRColorCellCharRecogCS and is released with IDRFreeTableInfCS. EngineFactory uses the mode
/// entries: it copies between IDR_MODE and ProcMode and pushes the language setting through
/// IDRSetLanguageCS.
/// </summary>
internal class Ocrmng
{
    /// <summary>
    /// Releases native candidate data, given the handle hTop.
    /// </summary>
    [System.Runtime.InteropServices.DllImport("ocrmng.DLL", EntryPoint = "IDRFreeCandInfCS")]
    public static extern void IDRFreeCandInfCS(System.UInt64 hTop);

    [System.Runtime.InteropServices.DllImport("ocrmng.DLL", EntryPoint = "IDRTerminateCS")]
    public static extern void IDRTerminateCS();

    [System.Runtime.InteropServices.DllImport("ocrmng.DLL", EntryPoint = "IDRInitJCharRecogCS")]
    public static extern int IDRInitJCharRecogCS(int nSize);

    [System.Runtime.InteropServices.DllImport("ocrmng.DLL", EntryPoint = "IDRTerminateJCharRecog")]
    public static extern int IDRTerminateJCharRecog();

    /// <summary>
    /// Fills rect with the image bounds; CSRect holds shorts, so each coordinate must fit in
    /// -32768..32767.
    /// </summary>
    [System.Runtime.InteropServices.DllImport("ocrmng.DLL", EntryPoint = "IDRGetImageRectCS")]
    public static extern int IDRGetImageRectCS(ref IdrEngine.CSRect rect);

    [System.Runtime.InteropServices.DllImport("ocrmng.DLL", EntryPoint = "IDRColorLayoutRecogCS")]
    public static extern int IDRColorLayoutRecogCS(ref IdrEngine.CSRect rect, int mode);

    /// <summary>
    /// Returns a rectangle, a category and a direction through its ref arguments; cat and dir come
    /// back as plain ints rather than as RegionType and CharDirection values.
    /// </summary>
    [System.Runtime.InteropServices.DllImport("ocrmng.DLL", EntryPoint = "IDRLayoutIteratorCS")]
    public static extern int IDRLayoutIteratorCS(ref IdrEngine.CSRect rect, ref int cat, ref int dir);

    [System.Runtime.InteropServices.DllImport("ocrmng.DLL", EntryPoint = "IDRColorPartCharRecogCS")]
    public static extern int IDRColorPartCharRecogCS(ref System.UInt64 hThis, ref IdrEngine.CSRect rect, int attr, int dir);

    /// <summary>
    /// Returns the row count and a table handle through its ref arguments; that handle is then
    /// passed to IDRColorTableColCS and IDRColorCellCharRecogCS and released with
    /// IDRFreeTableInfCS.
    /// </summary>
    [System.Runtime.InteropServices.DllImport("ocrmng.DLL", EntryPoint = "IDRColorTableStructureRecogCS")]
    public static extern int IDRColorTableStructureRecogCS(ref int numOfRow, ref System.UInt64 phTable, ref IdrEngine.CSRect rect);

    /// <summary>
    /// Takes a row index, so the column count is asked for once for each row.
    /// </summary>
    [System.Runtime.InteropServices.DllImport("ocrmng.DLL", EntryPoint = "IDRColorTableColCS")]
    public static extern int IDRColorTableColCS(ref int pCol, System.UInt64 hTable, int row);

    [System.Runtime.InteropServices.DllImport("ocrmng.DLL", EntryPoint = "IDRFreeTableInfCS")]
    public static extern void IDRFreeTableInfCS(System.UInt64 hTable);

    /// <summary>
    /// Recognises one cell at row and col of hTable and returns, through its ref arguments, a
    /// recognition handle, the cell rectangle, its direction and a CellInfo with its colour,
    /// alignments and four border lines.
    /// </summary>
    [System.Runtime.InteropServices.DllImport("ocrmng.DLL", EntryPoint = "IDRColorCellCharRecogCS")]
    public static extern int IDRColorCellCharRecogCS(ref System.UInt64 recog, ref IdrEngine.CSRect rect, ref int dir, System.UInt64 hTable, int row, int col, ref IdrEngine.CellInfo cell);
    [System.Runtime.InteropServices.DllImport("ocrmng.DLL", EntryPoint = "IDRCreateRecogCS")]
    public static extern int IDRCreateRecogCS(ref Ocrmng.CSCandInf cand, System.UInt64 hThis);
    [System.Runtime.InteropServices.DllImport("ocrmng.DLL", EntryPoint = "IDRCreateRecogNextCS")]
    public static extern int IDRCreateRecogNextCS(ref Ocrmng.CSCandInf cand, System.UInt64 hThis);

    /// <summary>
    /// Writes the n-th candidate code and its likelihood into a CharCand for the handle hThis.
    /// </summary>
    [System.Runtime.InteropServices.DllImport("ocrmng.DLL", EntryPoint = "IDRGetnThNominieeCS")]
    public static extern int IDRGetnThNominieeCS(ref IdrEngine.CharCand cand, System.UInt64 hThis, int n);
    [System.Runtime.InteropServices.DllImport("ocrmng.DLL", EntryPoint = "IDRCharUserCHANGE")]
    public static extern int IDRCharUserCHANGE(string strDic);

    [System.Runtime.InteropServices.DllImport("ocrmng.DLL", EntryPoint = "IDRPostProcUserCHANGE")]
    public static extern int IDRPostProcUserCHANGE(string strDic);

    [System.Runtime.InteropServices.DllImport("ocrmng.DLL", EntryPoint = "IDRSetImageCS")]
    public static extern int IDRSetImageCS(System.IntPtr ptr, int xres, int yres);

    [System.Runtime.InteropServices.DllImport("ocrmng.DLL", EntryPoint = "IDRLoadImageCS")]
    public static extern int IDRLoadImageCS(string filename, int nPage);
    [System.Runtime.InteropServices.DllImport("ocrmng.DLL", EntryPoint = "IDRSaveImageCS")]
    public static extern int IDRSaveImageCS(string filename, int nType);
    [System.Runtime.InteropServices.DllImport("ocrmng.DLL", EntryPoint = "IDRSlopeImageManualCS")]
    public static extern int IDRSlopeImageManualCS(double angle);
    [System.Runtime.InteropServices.DllImport("ocrmng.DLL", EntryPoint = "IDRSlopeImageAutoCS")]
    public static extern int IDRSlopeImageAutoCS(ref double angle);
    [System.Runtime.InteropServices.DllImport("ocrmng.DLL", EntryPoint = "IDRRotateImageManualCS")]
    public static extern int IDRRotateImageManualCS(int direct);
    [System.Runtime.InteropServices.DllImport("ocrmng.DLL", EntryPoint = "IDRRotateImageAutoCS")]
    public static extern int IDRRotateImageAutoCS(ref int direct);
    [System.Runtime.InteropServices.DllImport("ocrmng.DLL", EntryPoint = "IDRClearNoiseCS")]
    public static extern int IDRClearNoiseCS(ref IdrEngine.CSRect rect, int dotSize);
    [System.Runtime.InteropServices.DllImport("ocrmng.DLL", EntryPoint = "IDRSetCharClassCS")]
    public static extern void IDRSetCharClassCS(int cls);
    [System.Runtime.InteropServices.DllImport("ocrmng.DLL", EntryPoint = "IDRSetUserDefineCharCS")]
    public static extern void IDRSetUserDefineCharCS(string uc);

    /// <summary>
    /// Returns the default mode without changing the current one; DefaultProcMode copies its
    /// sizeImage, secondRecog and langProcMode into a new ProcMode.
    /// </summary>
    [System.Runtime.InteropServices.DllImport("ocrmng.DLL", EntryPoint = "IDRGetDefaultModeCS")]
    public static extern void IDRGetDefaultModeCS(ref Ocrmng.IDR_MODE mode);
    [System.Runtime.InteropServices.DllImport("ocrmng.DLL", EntryPoint = "IDRGetProcModeCS")]
    public static extern void IDRGetProcModeCS(ref Ocrmng.IDR_MODE mode);
    /// <summary>
    /// The EngineFactory.ProcMode setter sets size to 1 before this call and fills only sizeImage,
    /// secondRecog and langProcMode, so the other IDR_MODE fields go out as zero.
    /// </summary>
    [System.Runtime.InteropServices.DllImport("ocrmng.DLL", EntryPoint = "IDRSetProcModeCS")]
    public static extern void IDRSetProcModeCS(ref Ocrmng.IDR_MODE mode);

    [System.Runtime.InteropServices.DllImport("ocrmng.DLL", EntryPoint = "IDRColor_GetTrapezoidCoordinateCS")]
    public static extern int IDRColor_GetTrapezoidCoordinateCS(ref Ocrmng.IDR_TrapeCoord trapeCoord);

    [System.Runtime.InteropServices.DllImport("ocrmng.DLL", EntryPoint = "IDRColor_TrapezoidImageCS")]
    public static extern int IDRColor_TrapezoidImageCS(ref Ocrmng.IDR_TrapeCoord trapeCoord, int width, int height);

    [System.Runtime.InteropServices.DllImport("ocrmng.DLL", EntryPoint = "IDRInitHandCharRecogCS")]
    public static extern int IDRInitHandCharRecogCS();

    [System.Runtime.InteropServices.DllImport("ocrmng.DLL", EntryPoint = "IDRColorOneLineHandRecogCS")]
    public static extern int IDRColorOneLineHandRecogCS(ref System.UInt64 hThis, ref IdrEngine.CSRect rect, int cls, string uc);

   	/// <summary>
   	/// EngineFactory.Language passes (int)LanguageMode, which widens to this long parameter;
   	/// Japanese is 0 and English is 1.
   	/// </summary>
   	[System.Runtime.InteropServices.DllImport("ocrmng.DLL", EntryPoint = "IDRSetLanguageCS")]
    public static extern int IDRSetLanguageCS(long lang);

    /// <summary>
    /// Colour handling of the image given to the partial recognition call.
    /// </summary>
    internal enum IDR_CODE_COLOR
    {
        /// <summary>
        /// RGB, value 0, is the only member.
        /// </summary>
        IDR_COLOR_RGB = 0
    };

    /// <summary>
    /// Filled through IDRCreateRecogCS and IDRCreateRecogNextCS; its hThis field has the same
    /// UInt64 handle type that IDRGetnThNominieeCS takes.
    /// </summary>
    internal struct CSCandInf
    {
        public System.UInt64 hThis;
        public int x;
        public int y;
        public int width;
        public int height;
        public uint charInf;
        public int Color;
        public int FontSize;
        public uint dwEffects;
    };
    /// <summary>
    /// C# structs default to sequential layout, so the field order here is the order the native
    /// side reads. secondRecog is written as 1 or 0, and any nonzero value reads back as true
    /// through Convert.ToBoolean; for example, 2 gives true. cancelLine is a single byte.
    /// </summary>
    internal struct IDR_MODE
    {
        public int size;
        public IdrEngine.SizeImage sizeImage;
        public int speedMode;
        public int secondRecog;
        public int italic;
        public int ruby;
        public int lowResolution;
        public IdrEngine.PostMode langProcMode;
        public System.Byte cancelLine;
    };

    /// <summary>
    /// The corners run TopLeft, TopRight, BottomRight, BottomLeft, unlike TrapeCoordinate's
    /// topLeft, topRight, bottomLeft, bottomRight, so values must be copied between the two by
    /// name, not by position.
    /// </summary>
    internal struct IDR_TrapeCoord
    {
        public IdrEngine.Point TopLeft;
        public IdrEngine.Point TopRight;
        public IdrEngine.Point BottomRight;
        public IdrEngine.Point BottomLeft;
    };
};
