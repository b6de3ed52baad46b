using System;
using System.Runtime.InteropServices;

namespace IdrEngine
{
    /// <summary>
    /// Hands out the single shared Engine and holds the settings that apply across the process:
    /// language, processing mode and handwriting mode.
    /// </summary>
    public class EngineFactory
    {
        /// <summary>
        /// Created on the first GetEngine call. Nothing in this class ever sets it back to null, so
        /// every later call returns this same instance or null.
        /// </summary>
        static private Engine SingletonEngine = null;
        /// <summary>
        /// Starts out as Japanese. The engine is not told about this value until the Language
        /// setter runs.
        /// </summary>
        static private LanguageMode m_language = LanguageMode.IDR_LANG_JAPANESE;
        /// <summary>
        /// Starts as a default ProcMode: sizeImage 0, secondRecog false, langProcMode IDR_POST_NON.
        /// sizeImage 0 is not one of the SizeImage members.
        /// </summary>
        static private ProcMode m_mode;
        /// <summary>
        /// Read only when the engine is first built, so it must be set before the first GetEngine
        /// call to have any effect.
        /// </summary>
        static private bool     m_hand = false;
        /// <summary>
        /// Guards the first build, so that two first callers build one engine.
        /// </summary>
        static private readonly object m_create = new object();

        #region "Function"
        /// <summary>
        /// OCRエンジンの取得インターフェース
        /// </summary>
        /// <returns>エンジン</returns>
        static public IEngine GetEngine()
        {
            // Builds the engine with the handwriting flag as it stands now. Setting Hand later
            // does not rebuild the engine.
            lock (m_create)
            {
                if (SingletonEngine == null)
                {
                    SingletonEngine = new Engine(m_hand);
                }
            }
            // The busy check and the set happen under one lock, so two callers cannot both see
            // bBusy as false and both get the engine.
            lock (SingletonEngine)
            {
                // Returns null while the engine is marked busy, so callers must check for null
                // before use. The flag is set to true here, and nothing in this class clears it.
                if (SingletonEngine.bBusy) return null;
                SingletonEngine.bBusy = true;
            }
            return SingletonEngine;
        }
        #endregion

        #region "Property"
        /// <summary>
        /// Engineクラスが初めにもつデフォルト値
        /// </summary>
        static public ProcMode DefaultProcMode
        {
            get 
            {
                // A fresh struct is built on every get, so editing the returned value changes
                // neither the engine nor m_mode.
                ProcMode mode = new ProcMode();
                Ocrmng.IDR_MODE temp = new Ocrmng.IDR_MODE();
                // Asks the native side for its built-in defaults. These are not necessarily the
                // mode currently in force.
                Ocrmng.IDRGetDefaultModeCS(ref temp);
                mode.sizeImage = temp.sizeImage;
                // Any nonzero native value becomes true. For example, 0 gives false while 1 or 2
                // give true.
                mode.secondRecog = System.Convert.ToBoolean(temp.secondRecog);
                mode.langProcMode = temp.langProcMode;
                return mode;
            }
        }
        /// <summary>
        /// Engineの処理モードを指定します
        /// </summary>
        static public ProcMode ProcMode
        {
            get
            {
                // Refreshes m_mode from the native mode on every read, so the returned value
                // matches the engine rather than the last value set.
                Ocrmng.IDR_MODE temp = new Ocrmng.IDR_MODE();
                Ocrmng.IDRGetProcModeCS(ref temp);
                m_mode.sizeImage = temp.sizeImage;
                m_mode.secondRecog = System.Convert.ToBoolean(temp.secondRecog);
                m_mode.langProcMode = temp.langProcMode;
                return m_mode;
            }
            set 
            {
                // The value is stored before the native call, and the call's result is not
                // checked.
                m_mode = value;
                Ocrmng.IDR_MODE temp = new Ocrmng.IDR_MODE();
                // size is always sent as 1 from here, whatever the caller passes.
                temp.size = 1;
                temp.sizeImage = m_mode.sizeImage;
                // The bool is turned back into the native 0 or 1 form.
                temp.secondRecog = m_mode.secondRecog ? 1 : 0;
                temp.langProcMode = m_mode.langProcMode;
                // Only the three public fields are filled. speedMode, italic, ruby, lowResolution
                // and cancelLine go to the native side as 0.
                Ocrmng.IDRSetProcModeCS(ref temp);
            }
        }

        /// <summary>
        /// 認識する言語を指定します
        /// </summary>
        static public LanguageMode Language
        {
            get
            {
                return m_language;
            }
            set 
            {
                // Stored first, so the getter returns the new value even if the native call
                // reports an error. That result is ignored.
                m_language = value;
                // The enum value goes over as is: 0 for Japanese, 1 for English.
                Ocrmng.IDRSetLanguageCS((int)m_language);
            }
        }
        
        /// <summary>
        /// 手書きモードを切り替えます。
        /// </summary>
        static public bool Hand
        {
            get
            {
                return m_hand;
            }
            set 
            {
                // Only the stored flag changes here. The engine that already exists keeps the mode
                // it was built with.
                m_hand = value;
            }
        }
        #endregion
    }
    #region "Structures"
    /// <summary>
    /// インターフェイス間でメソッドで渡すため、C++のCSIRect構造体と同じ形式のデータとして定義しておく。
    /// </summary>
    [StructLayout(LayoutKind.Sequential, CharSet = CharSet.Unicode)]
    public struct CSRect
    {
        /// <summary>
        /// レクト左位置
        /// </summary>
        public short left;
        /// <summary>
        /// レクト上位置
        /// </summary>
        public short top;
        /// <summary>
        /// レクト幅
        /// </summary>
        public short width;
        /// <summary>
        /// レクト高さ
        /// </summary>
        public short height;
    }

    /// <summary>
    /// 表セル内文字情報
    /// </summary>
    [StructLayout(LayoutKind.Sequential, CharSet = CharSet.Unicode)]
    public struct CellInfo
    {
        /// <summary>
        /// 背景色
        /// </summary>
        public int color;
        /// <summary>
        /// 水平アライメント
        /// </summary>
        public short hAlignment;
        /// <summary>
        /// 垂直アライメント
        /// </summary>
        public short vAlignment;
        /// <summary>
        /// セル左ライン
        /// </summary>
        public TableLine lineLeft;
        /// <summary>
        /// セル上ライン
        /// </summary>
        public TableLine lineTop;
        /// <summary>
        /// セル右ライン
        /// </summary>
        public TableLine lineRight;
        /// <summary>
        /// セル下ライン
        /// </summary>
        public TableLine lineBottom;
    }
    /// <summary>
    /// 候補文字情報
    /// </summary>
    [StructLayout(LayoutKind.Sequential, CharSet = CharSet.Unicode)]
    public struct CharCand
    {
        /// <summary>
        /// 文字コード
        /// </summary>
        public short code;
        /// <summary>
        /// 認識尤度
        /// </summary>
        public uint value;
    }

    /// <summary>
    /// エンジンの処理モード
    /// </summary>
    public struct ProcMode
    {
        /// <summary>
        /// 画像サイズ
        /// </summary>
        public SizeImage sizeImage;
        /// <summary>
        /// 再認識の有無
        /// </summary>
        public bool secondRecog;
        /// <summary>
        /// 後処理モード
        /// </summary>
        public PostMode langProcMode;
    }
    #endregion

    #region "Enums"
    /// <summary>
    /// IDRの戻り値に対応する公開可能Exception
    /// C++のCSIskDecERROR対応
    /// </summary>
    public enum ErrorCode
    {
        /// <summary>
        /// 例外
        /// </summary>
        IDR_ERROR_EXCEPTION = 0x7fffffff,
        /// <summary>
        /// エラ‐なし
        /// </summary>
        IDR_ERROR_NORMAL = 0,
        /// <summary>
        /// メモリエラー
        /// </summary>
        IDR_ERROR_MEMORY = 1,
        /// <summary>
        /// パラメータエラー
        /// </summary>
        IDR_ERROR_PARAMETER = 2,
        /// <summary>
        /// 認識領域エラー
        /// </summary>
        IDR_ERROR_RECOG_AREA = 3,
        /// <summary>
        /// 画像領域エラー
        /// </summary>
        IDR_ERROR_IMAGE_AREA = 4,
        /// <summary>
        /// 認証エラー
        /// </summary>
        IDR_ERROR_PERMIT = 5,
        /// <summary>
        /// マルチインスタンスエラー
        /// </summary>
        IDR_ERROR_MULTI_INSTANCE = 6,
        /// <summary>
        /// リミットオーバー
        /// </summary>
        IDR_ERROR_TRIAL_LIMIT = 7,
        /// <summary>
        /// タイムオーバー
        /// </summary>
        IDR_ERROR_OVER = 8,
        /// <summary>
        /// プロセス取得エラー
        /// </summary>
        IDR_ERROR_GETPROC = 0x00010,
        /// <summary>
        /// プロセスエラー
        /// </summary>
        IDR_ERROR_PROC = 0x00011,
        /// <summary>
        /// イメージエラー
        /// </summary>
        IDR_ERROR_IMAGE = 0x00012,
        /// <summary>
        /// レイアウト認識エラー
        /// </summary>
        /// <remarks>レイアウト認識用辞書エラー</remarks>
        IDR_ERROR_LAYOUT_NOREGION = 0x00100,
        /// <summary>
        /// レイアウト複雑エラー
        /// </summary>
        IDR_ERROR_LAYOUT_COMPLEX = 0x00101,
        /// <summary>
        /// 文字認識認識エラー
        /// </summary>
        /// <remarks>文字認識用辞書ロードエラー</remarks>
        IDR_ERROR_CHAR_DICTLOAD = 0x00200,
        /// <summary>
        /// 認識データエラー
        /// </summary>
        IDR_ERROR_CHAR_DICTDATA = 0x00201,
        /// <summary>
        /// 認識文字なし
        /// </summary>
        IDR_ERROR_CHAR_VOIDTEXT = 0x00202,
        /// <summary>
        /// 認識文字行認識エラー
        /// </summary>
        IDR_ERROR_CHAR_EXCEPTREGION = 0x00203,
        /// <summary>
        /// 判読不能文字エラー
        /// </summary>
        IDR_ERROR_CHAR_ILLEGIBLETEXT = 0x00204,
        /// <summary>
        /// 認識風向エラー
        /// </summary>
        IDR_ERROR_CHAR_DIRECTION = 0x00205,
        /// <summary>
        /// テキストが多すぎます
        /// </summary>
        IDR_ERROR_CHAR_TOOMANY = 0x00206,
        /// <summary>
        /// 文字切り出し中断
        /// </summary>
        IDR_ERROR_CHAR_STOP = 0x00207,
        /// <summary>
        /// 切り出しエリアオーバー
        /// </summary>
        IDR_ERROR_CHAR_OVER = 0x00208,
        /// <summary>
        /// 登録データがありません。
        /// </summary>
        IDR_ERROR_NOT_EXIST = 0x00209,
        /// <summary>
        /// 未登録データです。
        /// </summary>
        IDR_ERROR_NOT_ENTRY = 0x0020A,
        /// <summary>
        /// 未登録データです。 **** (DELETE時)  
        /// </summary>
        IDR_ERROR_NOT_REMOVE = 0x0020B,
        /// <summary>
        /// *** 登録ずみ
        /// </summary>
        IDR_ERROR_ENTRY_YET = 0x0020C,
        /// <summary>
        /// タイムオーバー
        /// </summary>
        IDR_ERROR_TIMEOUT = 0x0020D,
        /// <summary>
        /// 手書き文字情報追加エラー定義
        /// </summary>
        IDR_ERROR_JCHAR_UD_LIMIT = 0x00210,
        /// <summary>
        /// 手書きエラー  Utemp[IDR_JCHAR_UD_MAX].Hinshi != 0 
        /// </summary>
        IDR_ERROR_JCHAR_UD_HINSHI = 0x00211,
        /// <summary>
        /// 手書きエラー
        /// </summary>
        IDR_ERROR_JCHAR_UD_ALREADY = 0x00212,
        /// <summary>
        /// 手書きエラー ( Utemp[i].Hinshi == -2(delete) && spacecode==i  ) 
        /// </summary>
        IDR_ERROR_JCHAR_UD_SPACE = 0x00213,
        /// <summary>
        /// データサイズエラー(
        /// </summary>
        IDR_ERROR_JCHAR_UD_LARGE = 0x00214,
        /// <summary>
        /// デコード不一致エラー ( LockTempMem2ToJpn() == NG )
        /// </summary>
        IDR_ERROR_JCHAR_UD_CODE = 0x00215,
        /// <summary>
        /// 手書きデコード復帰エラー ( UnLockTempMem() == NG )
        /// </summary>
        IDR_ERROR_JCHAR_UD_RECOVER = 0x00216,
        /// <summary>
        /// エンコードサイズエラー
        /// </summary>
        IDR_ERROR_JCHAR_UD_SAVE = 0x00217,

        /// <summary>
        /// 表認識エラー 罫線チェック複雑箇所
        /// </summary>
        IDR_ERROR_TABLE_COMPLEX = 0x00300,
        /// <summary>
        /// 表認識エラー 罫線チェック罫線密度高
        /// </summary>
        IDR_ERROR_TABLE_LINEDENSITY = 0x00301,

        //＝＝＝＝＝＝＝＝　後処理エラー 　＝＝＝＝＝＝＝＝=
        /// <summary>
        /// 後処理ユーザ定義文字： 登録(ENTRY) 制限オーバー(MAX_USER)
        /// </summary>
        IDR_ERROR_POST_UD_LIMIT = 0x00500,
        /// <summary>
        /// 後処理ユーザ定義文字： 登録COMBOBOX で、ハード系文字デコードエラー
        /// </summary>
        IDR_ERROR_POST_UD_HINSHI = 0x00501,
        /// <summary>
        /// 後処理ユーザ定義文字：  登録YOMIGANA で、すでに登録済みなのでエラー
        /// </summary>
        IDR_ERROR_POST_UD_ALREADY = 0x00502,
        /// <summary>
        /// 後処理ユーザ定義文字：  EntryDelete  MAX_TOROKU オーバーフロー
        /// </summary>
        IDR_ERROR_POST_UD_SPACE = 0x00503,

        /// <summary>
        /// 後処理ユーザ定義文字：  IDRPostProcUserCHANGE　Utemp[i].u.Code1[0] == 0 
        /// </summary>
        IDR_ERROR_POST_UD_CODE = 0x00504,
        /// <summary>
        /// 後処理ユーザ文字のデコード関連エラー
        /// </summary>
        IDR_ERROR_POST_UD_RECOVER = 0x00505,
        /// <summary>
        /// 後処理のユーザ文字登録で、エンコードエラー
        /// </summary>
        IDR_ERROR_POST_UD_SAVE = 0x00506,

        //＝＝＝＝＝＝＝＝　ファイル入出力関係 　＝＝＝＝＝＝＝＝=
        /// <summary>
        /// F_OPEN エラー  存在しない  
        /// </summary>
        IDR_ERROR_F_OPEN =	0x00601	,		
        /// <summary>
        /// F_READ
        /// </summary>
        IDR_ERROR_F_READ =	0x00602	,		
        /// <summary>
        /// F_SEEK
        /// </summary>
        IDR_ERROR_F_SEEK =	0x00603	,		
        /// <summary>
        /// F_TAGMAX
        /// </summary>
        IDR_ERROR_F_TAGMAX=	0x00604	,		
        /// <summary>
        /// テレバックTIFF不正 TIFFID = "TP"
        /// </summary>
        IDR_ERROR_F_TIFFTYPE=	0x00605	,		
        /// <summary>
        /// F_BMPTYPE
        /// </summary>
        IDR_ERROR_F_BMPTYPE=	0x00606	,		
        /// <summary>
        /// F_DATA
        /// </summary>
        IDR_ERROR_F_DATA =	        0x00607	,		
        /// <summary>
        /// F_WRITE
        /// </summary>
        IDR_ERROR_F_WRITE =	0x00608	,		
        /// <summary>
        /// F_OVERFLOW
        /// </summary>
        IDR_ERROR_F_OVERFLOW =	0x00609	,
		    
        //＝＝＝＝＝＝＝＝　イメージデータ属性検出 　＝＝＝＝＝＝＝＝=
        /// <summary>
        /// 画像サイズ特定できず
        /// </summary>
        IDR_ERROR_F_SIZE =	0x0060A	,       		
        /// <summary>
        /// 圧縮形式特定できず
        /// </summary>
        IDR_ERROR_F_COMPRESS =	0x0060B	,		
        /// <summary>
        /// 色数特定できず
        /// </summary>
        IDR_ERROR_F_COLOR =	0x0060C,
            /// <summary>
        /// 自動回転エラー
        /// </summary>
        IDR_ERROR_ROTAUTO = 0x0060D,
          
        /// <summary>
        /// 文字認識ロードエラー
        /// </summary>
        IDR_ERROR_JCHARLOAD = 0x10003,
      
        // ===========未サポートOS
        /// <summary>
        /// 対象プラットフォーム以外で動作させた
        /// </summary>
        IDR_NON_SUPPORT_OS = 0x10004,          //非サポートOS

        /// <summary>
        /// ライセンスキーエラー
        /// </summary>
        IDR_ERROR_LICENSE = 0x20000,

        /// <summary>
        /// 画像保存エラー
        /// </summary>
        IDR_ERROR_SAVEIMAGE = 0x00100000
    };

    /// <summary>
    /// 画像サイズ
    /// </summary>
    public enum SizeImage
    {
        /// <summary>A4サイズ</summary>
        IDR_A4 = 0x01,
        /// <summary>A3サイズ</summary>
        IDR_A3 = 0x03,
        /// <summary>B4サイズ</summary>
        IDR_B4 = 0x05
    };

    /// <summary>
    /// 画像保存ファイル形式
    /// </summary>
    public enum ImageFileType
    {
        /// <summary>TIFF形式</summary>
        IDR_IMG_TIFF = 1,
        /// <summary>BMP形式</summary>
        IDR_IMG_BMP = 2,
        /// <summary>JPEG形式</summary>
        IDR_IMG_JPG = 5
    };

    /// <summary>
    /// 認識文字の指定モード
    /// </summary>
    public enum CharClass
    {
        /// <summary>漢字第１水準</summary>
        CHAR_CLASS_KANJI_1ST = 0x00010,
        /// <summary>漢字第２水準</summary>
        CHAR_CLASS_KANJI_2ND = 0x00020,
        /// <summary>漢字</summary>
        CHAR_CLASS_KANJI = 0x0030,
        /// <summary>ひらがな</summary>
        CHAR_CLASS_HIRAGANA = 0x00200,
        /// <summary>カタカナ</summary>
        CHAR_CLASS_KATAKANA = 0x00400,
        /// <summary>英字</summary>
        CHAR_CLASS_ALPHABET = 0x800,
        /// <summary>数字</summary>
        CHAR_CLASS_NUMBER = 0x1000,
        /// <summary>記号</summary>
        CHAR_CLASS_SYMBOL = 0xA000,
        /// <summary>ユーザー定義</summary>
        CHAR_CLASS_USER = 0x4000,
        /// <summary>全部</summary>
        CHAR_CLASS_ALL = 0xFFF0
    };
    /// <summary>
    /// 手書きOCR認識文字の指定モード
    /// </summary>
    public enum HandCharClass
    {
        /// <summary>
        /// 漢字
        /// </summary>
        CHAR_CLASS_KANJI = 0x0100,
        /// <summary>
        /// ひらがな
        /// </summary>
        CHAR_CLASS_HIRAGANA = 0x0200,
        /// <summary>
        /// カタカナ
        /// </summary>
        CHAR_CLASS_KATAKANA = 0x0400,
        /// <summary>
        /// 英字
        /// </summary>
        CHAR_CLASS_ALPHABET = 0x800,
        /// <summary>
        /// 数字
        /// </summary>
        CHAR_CLASS_NUMBER = 0x1000,
        /// <summary>
        /// 記号
        /// </summary>
        CHAR_CLASS_SYMBOL = 0x2000,
        /// <summary>
        /// ユーザー定義
        /// </summary>
        CHAR_CLASS_USER = 0x4000,
        /// <summary>
        /// 全部
        /// </summary>
        CHAR_CLASS_ALL = 0xFF00
    };
    /// <summary>
    /// 文字方向
    /// </summary>
    public enum CharDirection
    {
        /// <summary>横書き</summary>
        IDR_HORIZONTAL = 0x00,
        /// <summary>縦書き</summary>
        IDR_VIRTIAL = 0x01,//CSILayoutDirection対応
        /// <summary>縦書き</summary>
        IDR_VERTICAL = 0x01
    }

    /// <summary>
    /// レイアウト認識方向
    /// </summary>
    public enum LayoutMode
    {
        /// <summary>全方向</summary>
        LayoutMode_ALL = 0,
        /// <summary>横方向</summary>
        LayoutMode_Horizontal = 1,
        /// <summary>縦方向</summary>
        LayoutMode_Vertical = 2
    }

    /// <summary>
    /// 回転方向
    /// </summary>
    public enum RotateDirection
    {
        /// <summary>０度回転</summary>
        IDR_ROT_0 = 0,
        /// <summary>９０度回転</summary>
        IDR_ROT_90 = 1,
        /// <summary>１８０度回転</summary>
        IDR_ROT_180 = 2,
        /// <summary>２７０度回転</summary>
        IDR_ROT_270 = 3
    }
    /// <summary>
    /// 処理モード
    /// </summary>
    public enum PostMode
    {
        /// <summary>後処理なし</summary>
        IDR_POST_NON = 0,
        /// <summary>後処理レベル１</summary>
        IDR_POST_1 = 1,
        /// <summary>後処理レベル２</summary>
        IDR_POST_2 = 2
    }

    /// <summary>
    /// 認識対象言語
    /// </summary>
    public enum LanguageMode
    {
        /// <summary>日本語</summary>
        IDR_LANG_JAPANESE = 0,
        /// <summary>英語</summary>
        IDR_LANG_ENGLISH = 1
    }
    #endregion

    /// <summary>
    /// 線の情報
    /// </summary>
    public struct TableLine
    {
        /// <summary>線の色</summary>
        public int color;
        /// <summary>線の幅</summary>
        public short width;
        /// <summary>線の形状</summary>
        public short style;
        
    };

    /// <summary>
    /// レイアウト認識属性
    /// C++のCSILayoutCategory対応
    /// </summary>
    public enum RegionType
    {
        /// <summary>不明</summary>
        TY_NONE = -1,
        /// <summary>手書き文字</summary>
        TY_CHAR_HAND = 0x0001,
        /// <summary>画像</summary>
        TY_IMAGE = 0x0002,
        /// <summary>表</summary>
        TY_TABLE = 0x0003,
        /// <summary>図形</summary>
        TY_DIAG = 0x0004,
        /// <summary>フィールド</summary>
        TY_FIELD = 0x0005,
        /// <summary>文字</summary>
        TY_CHAR_TEXT = 0x0006,
    };

    /// <summary>
    /// 原稿イメージページ
    /// </summary>
    public interface IEngine
    {
        /// <summary>
        /// オブジェクト解放
        /// </summary>
        void Release();
        /// <summary>
        /// パターン認識辞書パスを指定
        /// </summary>
        string PatternDic { set;get;}
        /// <summary>
        /// 後処理ユーザー辞書パスを指定
        /// </summary>
        string PostDic { set;get;}
        /// <summary>
        /// 認識対象画像の外周矩形
        /// </summary>
        IIDRRect Rect { get;}
        /// <summary>
        /// 認識対象画像をポインタで渡す
        /// </summary>
        void SetBmp(IntPtr pBmp);
        /// <summary>
        /// 認識対象画像を{System.Drawing.Bitmap}で渡す
        /// </summary>
        void SetBmp(System.Drawing.Bitmap bmp );
        /// <summary>
        /// 認識対象画像をファイル名で渡す
        /// </summary>
        void SetBmp(string strFile, int nPage);
        /// <summary>
        /// 認識に使用した画像を外部ファイルに保存
        /// </summary>
        void SaveImage(string strFile, ImageFileType nType);
        /// <summary>
        /// 自動回転補正
        /// </summary>
        /// <returns>回転したラジアン角を返します</returns>
        double AutoSkew();
        /// <summary>
        /// 手動回転補正
        /// </summary>
        /// <param name="dRad">指定回転角度（ラジアン）</param>
        void ManualSkew(double dRad);

        /// <summary>
        /// ９０度回転角度補正
        /// </summary>
        /// <returns>回転した方向を返します</returns>
        RotateDirection AutoRotate();
        /// <summary>
        /// ９０度回転角度補正
        /// </summary>
        /// <param name="nDir">"IDR_ROT_0", "IDR_ROT_90", "IDR_ROT_180", "IDR_ROT_270"</param>
        void ManualRoate(RotateDirection nDir);
        /// <summary>
        /// Sits next to ManualRoate with the same signature. Implementers must supply both members.
        /// </summary>
        void ManualRotate(RotateDirection nDir);
        /// <summary>
        /// 孤塁除去
        /// </summary>
        /// <param name="rect">孤塁を取りたい領域</param>
        /// <param name="dotSize">取る孤塁の大きさ</param>
        void Despeckle(IIDRRect rect, int dotSize);
        /// <summary>
        /// レイアウト認識
        /// </summary>
        /// <param name="rect">レイアウト認識を行いたい領域</param>
        /// <returns>１レイアウトのリスト</returns>
        ILayoutList RecogLayout(IIDRRect rect);
        /// <summary>
        /// レイアウト認識方向指定付き
        /// </summary>
        /// <param name="rect">レイアウト認識を行いたい領域</param>
        /// <param name="layoutmode">LayoutMode.Vertical、LayoutMode.Horizontal、LayoutMode.ALLを方向を指定</param>
        /// <returns>レイアウトリスト</returns>
        ILayoutList RecogLayout(IIDRRect rect, LayoutMode layoutmode);
        /// <summary>
        /// レイアウトを生成
        /// </summary>
        /// <param name="rect">生成するレイアウトが持つ領域</param>
        /// <returns>文字列認識を行いたい領域</returns>
        ILayout CreateLayout(ref IIDRRect rect, CharDirection direction);
        /// <summary>
        /// レイアウトを生成
        /// </summary>
        /// <param name="rect">生成するレイアウトが持つ領域</param>
        /// <param name="direction">文字の方向</param>
        /// <param name="category">生成するレイアウトの属性</param>
        /// <returns>文字列認識を行いたい領域</returns>
        ILayout CreateLayout(ref IIDRRect rect, CharDirection direction, RegionType category);
        /// <summary>
        /// 矩形で指定した領域の台形を四隅の座標で取得
        /// </summary>
        /// <returns>台形の四隅座標</returns>
        TrapeCoordinate TrapezoidCoodinate();
        /// <summary>
        /// 台形になっている文字列を矩形領域に補正を行います。補間は最近点法で行います。
        /// </summary>
        /// <param name="trapeCoord">一文字列が持つ台形の四隅座標</param>
        /// <param name="width">同一文字列で補正された矩形領域の共通の幅を指定</param>
        /// <param name="height">同一文字列で補正された矩形領域の共通の高さを指定</param>
        void TrapezoidImage(ref TrapeCoordinate trapeCoord, int width, int height);
        /// <summary>
        /// 認識速度を高速に(true)・高品質に(false)認識を行う場合に指定
        /// </summary>
        Boolean SpeedMode { get; set; }
        /// <summary>
        /// 活字斜体の有りの認識ON(true)・OFF(false)
        /// </summary>
        Boolean Italic { get; set; }
		/// <summary>
        /// 認識処理時、ルビの認識を有りON(true)・OFF(false)
        /// </summary>
        Boolean Ruby { get; set; }
        /// <summary>
        /// 活字低解像度の認識有り指定
        /// ON(true)・OFF(false)
        /// </summary>
        Boolean LowResolution { get; set; }
        /// <summary>
        /// 罫線補正ON(false)・OFF(true)
        /// </summary>
        Boolean CancelLine { get; set; }
    }
    /// <summary>
    /// 外周矩形情報
    /// </summary>
    public interface IIDRRect
    {
        /// <summary>
        /// 値のセット
        /// </summary>
        /// <param name="rect">値</param>
        void Set(ref CSRect rect);
        /// <summary>
        /// 幅
        /// </summary>
        int Width { get;}
        /// <summary>
        /// 高さ
        /// </summary>
        int Height { get;}
        /// <summary>
        /// 左端
        /// </summary>
        int Left { get;}
        /// <summary>
        /// 上端
        /// </summary>
        int Top { get;}
        /// <summary>
        /// 右端
        /// </summary>
        int Right { get;}
        /// <summary>
        /// 下端
        /// </summary>
        int Bottom { get;}

    };
    /// <summary>
    /// Holds the result of one layout recognition. Valid indexes run from 0 to Count - 1.
    /// </summary>
    public interface ILayoutList
    {
        /// <summary>
        /// レイアウトリストのインデックス一致
        /// </summary>
        /// <param name="idx">レイアウトのインデックス番号</param>
        ILayout this[int idx]{get;}
        /// <summary>
        /// レイアウトの数
        /// </summary>
        int Count {get;}
    };
    /// <summary>
    /// 文字列／記号列／表／図形等を含む領域のインターフェイス
    /// </summary>
    public interface ILayout
    {
        /// <summary>
        /// インスタンスの消去
        /// </summary>
        void Delete();
        /// <summary>
        /// レイアウトの行数（文字認識の場合）
        /// </summary>
        int NumOfRow {get;}
        /// <summary>
        /// レイアウトの列数（文字認識の場合）
        /// </summary>
        /// <returns>指定した行内の列数</returns>
        int NumOfCol(int row);
        /// <summary>
        /// 文字認識モード（文字認識の場合）
        /// </summary>
        int Class { get;set;}
        /// <summary>
        /// ユーザー定義文字
        /// </summary>
        string UserChar { get; set;}
        /// <summary>
        /// 文字領域／表領域
        /// </summary>
        IRegion this[int row,int col]{get;}
        /// <summary>
        /// レイアウトの外周矩形の幅
        /// </summary>
        int Width {get;}
        /// <summary>
        /// レイアウトの外周矩形の高さ
        /// </summary>
        int Height {get;}
        /// <summary>
        /// レイアウトの外周矩形の左端（Ｘ座標）
        /// </summary>
        int Left {get;}
        /// <summary>
        /// レイアウトの外周矩形の上端（Ｙ座標）
        /// </summary>
        int Top {get;}
        /// <summary>
        /// レイアウトの外周矩形の右端（Ｘ座標）
        /// </summary>
        int Right {get;}
        /// <summary>
        /// レイアウトの外周矩形の下端（Ｙ座標）
        /// </summary>
        int Bottom {get;}
        /// <summary>
        /// 属性／画像／表／図形／フィールド／文字領域
        /// </summary>
        RegionType Attribute {get;}
        /// <summary>
        /// 文字領域の換気方向／ＵＮ＿ＤＥＦＩＮＥＤは値域外
        /// </summary>
        CharDirection Direction {get;}
        /// <summary>
        ///ストリング属性
        /// </summary>
        string strAttr { get;}
    }
    /// <summary>
    /// 文字領域／文字列の候補表示を含む領域のインターフェイス
    /// </summary>
    public interface IRegion
    {
        /// <summary>
        /// Releases the region.
        /// </summary>
        void Delete();
        /// <summary>
        /// 行（表領域のときのみ）
        /// </summary>
        int Row { get;}
        /// <summary>
        /// 列（表領域のときのみ）
        /// </summary>
        int Col { get;}
        /// <summary>
        /// 文字種（文字領域の場合）
        /// </summary>
        int Class { get;}
        /// <summary>
        /// ユーザー定義文字
        /// </summary>
        string UserChar { get;}
        /// <summary>
        /// 外周矩形の幅
        /// </summary>
        int Width {get;}
        /// <summary>
        /// 外周矩形の高さ
        /// </summary>
        int Height {get;}
        /// <summary>
        /// 外周矩形の左端（Ｘ座標）
        /// </summary>
        int Left {get;}
        /// <summary>
        /// 外周矩形の上端（Ｙ座標）
        /// </summary>
        int Top {get;}
        /// <summary>
        /// 外周矩形の右端（Ｘ座標）
        /// </summary>
        int Right {get;}
        /// <summary>
        /// 外周矩形の下端（Ｙ座標）
        /// </summary>
        int Bottom {get;}
        /// <summary>
        /// 先頭の候補文字／ないときはnull
        /// </summary>
        ICandInf CandTop { get; }
        /// <summary>
        /// 文字列
        /// </summary>
        string StrCand { get;}

    }
    /// <summary>
    /// 候補文字のインターフェイス
    /// </summary>
    public interface ICandInf
    {
        /// <summary>
        /// 文字列領域の外接矩形
        /// </summary>
        IIDRRect Rect { get;}
        /// <summary>
        /// 全角文字(true)・半角文字(false)
        /// </summary>
        Boolean IsWideChar { get;}
        /// <summary>
        /// 確定(true)・棄却(false)
        /// </summary>
        Boolean IsKakutei { get;}
        /// <summary>
        /// 文字サイズ
        /// </summary>
        int Size { get;}
        /// <summary>
        /// 斜体(true)・正体(false)
        /// </summary>
        Boolean IsItalic { get;}
        /// <summary>
        /// 文字コード配列の２番目以降
        /// </summary>
        /// <param name="idx">添え字</param>
        /// <returns>文字コード</returns>
        CharCand this[int idx] {get;}
        /// <summary>
        /// 次の候補文字
        /// </summary>
        ICandInf Next { get;}
        /// <summary>
        /// 文字色
        /// </summary>
        int Color { get;}
    } ;
    /// <summary>
    /// 文章中の表セルが持つ領域のインターフェイス
    /// </summary>
    public interface ICellRegion : IRegion
    {
        /// <summary>
        /// セル内文字情報
        /// </summary>
        CellInfo Cell { get;}
    };

    /// <summary>
    /// IDRExceptionクラス
    /// </summary>
    public class IDRException : System.Exception
    {
        /// <summary>
        /// Holds whatever integer it was given. Codes that are not ErrorCode members stay as plain
        /// numbers and print as digits in ToString.
        /// </summary>
        private ErrorCode  nErr;
        /// <param name="i">紐付いているエラーコード</param>
        /// <param name="msg">Messageの設定値</param>
        public IDRException(int i, string msg): base(msg)
        {
            // The cast never fails. An unknown native code is kept as its raw value.
            nErr = (ErrorCode)i;
        }
        /// <param name="i">紐付いているエラーコード</param>
        /// <param name="msg">Messageの設定値</param>
        public IDRException(ErrorCode i, string msg): base(msg)
        {
            nErr = i;
        }
        /// <summary>
        /// エラーコード
        /// </summary>
        public ErrorCode No
        {
            get { return  nErr;}
        }
        /// <summary>
        /// True when bit 17 (0x20000) of the code is set. For example, IDR_ERROR_LICENSE 0x20000
        /// gives true, while IDR_ERROR_PERMIT 5 gives false.
        /// </summary>
        public bool InvalidLicense()
        {
            // IDR_ERROR_EXCEPTION is 0x7fffffff, which has every low bit set, bit 17 included. It
            // is excluded here so that it does not count as a licence error.
            if(nErr == ErrorCode.IDR_ERROR_EXCEPTION)return false;
            // A mask test rather than an equality test, so any code that carries bit 17, such as
            // 0x20005, also counts.
            return ((int)nErr & (0x01 << 17)) != 0;
        }

        public override string  ToString()
        {
 	        // Adds the code's name to the standard text, or its number when the code is not a
 	        // named member.
 	        return base.ToString()+"\nErrorCode = "+nErr;
        }
    };
    /// <summary>
    /// 文字認識座標情報におけるPoint情報
    /// </summary>
    public struct Point
    {
        /// <summary>点のｘ座標</summary>
        public int x;
        /// <summary>点のｙ座標</summary>
        public int y;
    };

    /// <summary>
    /// 台形補正用の四隅座標
    /// </summary>
    public struct TrapeCoordinate
    {
        /// <summary>台形の左上端</summary>
        public Point topLeft;
        /// <summary>台形の右上端</summary>
        public Point topRight;
        /// <summary>台形の左下端</summary>
        public Point bottomLeft;
        /// <summary>台形の右下端</summary>
        public Point bottomRight;
     }
}
