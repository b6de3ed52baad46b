/*
 * Wraps a native character-recognition library behind IEngine. The constructor starts the
 * printed-text engine, and the handwriting engine when asked, and caches the library's default
 * option flags; setRecogMode pushes those flags back each time an image is set through any SetBmp
 * overload. After an image is set, callers can straighten and clean it (skew, rotation, noise,
 * trapezoid correction), then call RecogLayout to get a LayoutList of Layout, LayoutTable,
 * LayoutHand or LayoutOther wrappers. Indexing a layout gives Region objects whose characters are
 * recognised when first read and are walked as CandInf chains over native handles, which Delete or
 * the finalizers free. A native result of 0 means success; other codes become IDRException.
 */
using System;
using System.Drawing;
using System.Runtime.InteropServices;

namespace IdrEngine
{

	/// <summary>
	/// Holds only option flags and dictionary paths; no Ocrmng call here takes an engine handle, so
	/// the current image and recognition settings are held inside the native library.
	/// </summary>
	internal class Engine : IEngine
	{
		// 認識用プロパティの設定
		private bool m_bSpeedMode;				//処理モード
		private bool m_bItalic;					//斜体文字認識
		private bool m_bRuby;					//ルビ除去
		private bool m_bLowResolution;			//低解像度変形認識
		private bool m_bCancelLine;				//アンダーライン除去処理
		private string m_strPatternDic;			//ユーザ文字認識辞書
		private string m_strPostDic;			//ユーザ後処理辞書
		/// <summary>
		/// Within this class it is only read and set to false, in Release, while the instance
		/// monitor is held.
		/// </summary>
		internal bool bBusy;					// Lock用の変数

		/// <summary>
		/// Return codes compared with the native int results; 0 is IdrEngine.ErrorCode.IDR_ERROR_NORMAL.
		/// </summary>
		internal static class ErrorCode
		{
			/// <summary>
			/// IDR_SUCCESS is an int so it can be compared directly with native return values; the
			/// other two keep the enum type that IDRException receives.
			/// </summary>
			internal const int IDR_SUCCESS = (int)IdrEngine.ErrorCode.IDR_ERROR_NORMAL;
			internal const IdrEngine.ErrorCode IDR_ERROR_PARAMETER = IdrEngine.ErrorCode.IDR_ERROR_PARAMETER;
			internal const IdrEngine.ErrorCode IDR_ERROR_SAVEIMAGE = IdrEngine.ErrorCode.IDR_ERROR_SAVEIMAGE;
		}
		
        /// <summary>
        /// Initialisation runs printed text first and handwriting second, only when hand is true; a
        /// non-zero result from either throws before any option flag is read.
        /// </summary>
        internal Engine(bool hand)
        {
			bBusy = false;
			m_strPatternDic = null;
			m_strPostDic = null;

			int ret = Ocrmng.IDRInitJCharRecogCS(4);
			if(ret != ErrorCode.IDR_SUCCESS)
			{
				throw new IDRException(ret,"Failt to initialize Engine");
			}
			if(hand)
			{
				ret = Ocrmng.IDRInitHandCharRecogCS();
				if(ret != ErrorCode.IDR_SUCCESS)
				{
					throw new IDRException(ret,"Failt to initialize HandEngine");
				}
			}
			
			// Flags start from the library's default mode, and Convert.ToBoolean turns each
			// numeric field into true when non-zero.
			Ocrmng.IDR_MODE mode = new Ocrmng.IDR_MODE();
			Ocrmng.IDRGetDefaultModeCS(ref mode);
			//処理モード
			m_bSpeedMode = Convert.ToBoolean(mode.speedMode);
			//斜体文字認識
			m_bItalic = Convert.ToBoolean(mode.italic);
			//ルビ除去
			m_bRuby = Convert.ToBoolean(mode.ruby);
			//低解像度変形認識
			m_bLowResolution = Convert.ToBoolean(mode.lowResolution);
			//アンダーライン除去処理
			m_bCancelLine = Convert.ToBoolean(mode.cancelLine);
		}

		/// <summary>
		/// Clears the library's image by passing a null pointer with zero resolution, then resets
		/// bBusy under the instance monitor; both branches exit the monitor they entered.
		/// </summary>
		public void Release()
        {
            Ocrmng.IDRSetImageCS(IntPtr.Zero, 0, 0);
            System.Threading.Monitor.Enter(this);
			if(!bBusy)
			{
				System.Threading.Monitor.Exit(this);
				return;
			}
			bBusy = false;
			System.Threading.Monitor.Exit(this);
		}

		/// <summary>
		/// Release comes first because it still calls into the library to clear the image, which
		/// must happen before IDRTerminateCS shuts the library down.
		/// </summary>
		~Engine()
		{
			Release();
			Ocrmng.IDRTerminateCS();
		}

		/// <summary>
		/// 文字認識の認識辞書を指定
		/// </summary>
		public string PatternDic
		{
			get
			{
				return m_strPatternDic;
			}
			set
			{
				// The library is asked first and the cached path changes only when it returns 0,
				// so a throw leaves the previous value in place.
				int ret = Ocrmng.IDRCharUserCHANGE(value);
				if(ret != ErrorCode.IDR_SUCCESS)
				{
					throw new IDRException(ret,"Registint to User Pattern Dictionary");
				}
				m_strPatternDic = value;
			}

		}

		/// <summary>
		/// 文字認識時の後処理用辞書を指定
		/// </summary>
		public string PostDic
		{
			get
			{
				return m_strPostDic;
			}
			set
			{
				// Same order as PatternDic: the cached path is replaced only after the library
				// accepts the dictionary.
				int ret = Ocrmng.IDRPostProcUserCHANGE(value);
				if(ret != ErrorCode.IDR_SUCCESS)
				{
					throw new IDRException(ret,"Registint to User Post Dictionary");
				}
				m_strPostDic = value;
			}

		}

		/// <summary>
		/// 画像範囲可能な範囲
		/// </summary>
		public IIDRRect Rect
		{
			get
			{
				CSRect rect = new CSRect();
				// A non-zero result gives null instead of an exception, so callers must check the
				// returned rectangle.
				int ret = Ocrmng.IDRGetImageRectCS(ref rect);
				if(ret != ErrorCode.IDR_SUCCESS)
				{
					return null;
				}
				// IDRRect turns the library's origin-plus-size rectangle into edges, e.g. left 10
				// and width 5 give right 15.
				return new IDRRect(ref rect);
			}
		}

		/// <summary>
		/// The pointer goes to the library as given, with both resolutions passed as 0; this
		/// overload allocates and frees nothing itself.
		/// </summary>
		public void SetBmp(IntPtr pBmp)
		{
			setRecogMode();
			int ret = Ocrmng.IDRSetImageCS(pBmp,0,0);
			if(ret != ErrorCode.IDR_SUCCESS)
			{
				throw new IDRException(ret,"SetBmp");
			}
		}

		/// <summary>
		/// Builds a packed DIB in one CoTaskMem block (header, then any colour table, then pixel
		/// rows) and passes it to the library with the bitmap's DPI. setRecogMode runs before the
		/// null check, so the option flags are pushed even when this call throws.
		/// </summary>
		public unsafe void SetBmp(Bitmap bmp)
		{
			setRecogMode();
			if(bmp == null)
			{
				throw new IDRException(ErrorCode.IDR_ERROR_PARAMETER, "SetBitmap");
			}
			
			// Get the HBITMAP out of the Bitmap object.
			IntPtr hBitmap = bmp.GetHbitmap();
			// GetDIBits needs a device context; a memory DC compatible with the screen is created,
			// and the screen DC is released straight after because it is only needed to create it.
			IntPtr hDC = User32.GetDC(IntPtr.Zero);
			IntPtr memoryDC = User32.CreateCompatibleDC(hDC);
			User32.ReleaseDC(IntPtr.Zero, hDC);

			// The previously selected bitmap is kept so finally can select it back before
			// DeleteDC, as GDI expects a DC to be deleted with its original object selected.
			IntPtr oldBitmap = User32.SelectObject(memoryDC, hBitmap);

			// Copy the bitmap data into the provided BitmapData object.
			IntPtr pBitmapInfo = IntPtr.Zero;

			try
			{
				int iTotalSize = 0;

				int headerSize = Marshal.SizeOf(typeof(User32.BitmapInfoHeader));
                
				User32.BitmapInfoHeader bi = new User32.BitmapInfoHeader();
				bi.Size = headerSize;
				bi.BitCount = 0;
				// First pass: with a null bits pointer and BitCount 0, GetDIBits only fills bi
				// with the bitmap's format (size, compression, colour count, image size); a return
				// of 0 means that query failed.
				int scanLines = User32.GetDIBits(memoryDC, hBitmap,0, 0, IntPtr.Zero, new IntPtr(&bi), User32.ColorTableType.Rgb);

				// カラーテーブルがあるかもしれないので取得する
				int iColorTableEntries = (int)bi.ColorTableUsed;
				// Each RGBQUAD entry is 4 bytes, so e.g. a 256-entry palette adds 1024 bytes after
				// the header.
				int iColorTableSize = Marshal.SizeOf(typeof(User32.RgbQuad)) * iColorTableEntries;

				// 全データ量を求める
				iTotalSize = headerSize + iColorTableSize + bi.SizeImage;

				// 圧縮データ保護
				if (bi.Compression == User32.BI_BITFIELDS)
				{
					// With BI_BITFIELDS, three 4-byte colour masks follow the header, so 12 extra
					// bytes are reserved on top of headerSize + iColorTableSize + SizeImage.
					iTotalSize += 3 * 4;
				}

				// 実データ取得用メモリの取得
				pBitmapInfo = Marshal.AllocCoTaskMem(iTotalSize);
                
				// カラーテーブルの取得
				if (iColorTableEntries > 0) 
				{
					// The palette is written directly after the header slot of the buffer, where a
					// packed DIB expects it.
					User32.GetDIBColorTable(memoryDC, 0, iColorTableEntries,
						new IntPtr((byte*)pBitmapInfo.ToPointer() + headerSize));
				}

				// 画像データの取得
				if (scanLines != 0)
				{
					// This block runs only when the first GetDIBits pass returned non-zero, and it
					// fetches every scan line given by the header's Height.
					User32.BitmapInfoHeader* pInfo = (User32.BitmapInfoHeader*)pBitmapInfo.ToPointer();
					*pInfo = bi;
					// Pixels go after the header and colour table, at offset headerSize + iColorTableSize.
					// The filled header is copied in first because GetDIBits reads the format from
					// it.
					User32.GetDIBits(memoryDC, hBitmap, 0, pInfo->Height, new IntPtr((byte*)pBitmapInfo.ToPointer() + headerSize + iColorTableSize), pBitmapInfo, User32.ColorTableType.Rgb);
                    
				}

				// The float DPI values are truncated to int, e.g. 299.9 becomes 299. The buffer is
				// freed in finally as soon as this call returns.
				int ret = Ocrmng.IDRSetImageCS(pBitmapInfo,(int)bmp.HorizontalResolution, (int)bmp.VerticalResolution);
				if(ret != ErrorCode.IDR_SUCCESS)
				{
					throw new IDRException(ret,"SetBmp");
				}
			}
			finally
			{
				// Free the pBitmapInfo object, if appropriate.
				if (pBitmapInfo != IntPtr.Zero)
				{
					Marshal.FreeCoTaskMem(pBitmapInfo);
				}
				// Cleanup order matters: the old bitmap is selected back before the DC is deleted,
				// and the HBITMAP from GetHbitmap is released last with DeleteObject.
				User32.SelectObject(memoryDC, oldBitmap);
				User32.DeleteDC(memoryDC);
				User32.DeleteObject(hBitmap);
			}			
		}

		/// <summary>
		/// 画像データセット
		/// </summary>
		/// <param name="strFile">画像ファイルパス</param>
		/// <param name="nPage">画像ページ番号</param>
		public void SetBmp(string strFile, int nPage)
		{
            
			// Loads page nPage of an image file in the library after pushing the option flags; the
			// exception message carries the code as "SetBmp:" followed by the number.
			setRecogMode();
			int ret = Ocrmng.IDRLoadImageCS(strFile, nPage);
			if(ret != ErrorCode.IDR_SUCCESS)
			{
				string msg = String.Format("SetBmp:{0}",ret);
				throw new IDRException(ret,msg);
			}
		}

		/// <summary>
		/// 画像ファイルを保存する。
		/// </summary>
		/// <param name="strFile">保存先ファイル名</param>
		/// <param name="nType">保存する画像ファイルの形式</param>
		public void SaveImage(String strFile, ImageFileType nType)
		{
			// This call reverses the usual convention: a return of 0 is treated as failure, any
			// other value as success, and the library's code is replaced by IDR_ERROR_SAVEIMAGE.
			int ret = Ocrmng.IDRSaveImageCS(strFile,(int)nType);
			if(ret == 0)
			{
				throw new IDRException(ErrorCode.IDR_ERROR_SAVEIMAGE, "SaveImage");
			}
		}

		/// <summary>
		/// 画像の自動傾き補正処理
		/// </summary>
		/// <returns>補正の傾き（単位ラジアン）</returns>
		public double AutoSkew()
		{
			// The instance monitor is held only around the native call; each path, throwing or
			// returning, exits it, so no lock stays held after an exception.
			System.Threading.Monitor.Enter(this);
			double slope = 0.0;
			int ret = Ocrmng.IDRSlopeImageAutoCS(ref slope);
			if(ret != ErrorCode.IDR_SUCCESS)
			{
				System.Threading.Monitor.Exit(this);
				throw new IDRException(ret, "AutoSkew");
			}
			System.Threading.Monitor.Exit(this);
			return slope;
		}

		/// <summary>
		/// 画像の手動傾き補正処理
		/// </summary>
		/// <param name="dRad">傾き補正値(単位ラジアン)</param>
		public void ManualSkew(double dRad)
		{
			// Locks the same way as AutoSkew; dRad goes to the library unchanged.
			System.Threading.Monitor.Enter(this);
			
			int ret = Ocrmng.IDRSlopeImageManualCS(dRad);
			if(ret != ErrorCode.IDR_SUCCESS)
			{
				System.Threading.Monitor.Exit(this);
				throw new IDRException(ret,"ManualSkew");
			}

			System.Threading.Monitor.Exit(this);
		}

		/// <summary>
		/// 画像の自動90度回転補正処理
		/// </summary>
		/// <returns>補正の回転方向</returns>
		public RotateDirection AutoRotate()
		{
			System.Threading.Monitor.Enter(this);
			// dir starts at IDR_ROT_0 and the library overwrites it with the detected direction,
			// which is cast back to RotateDirection.
			int dir = (int)RotateDirection.IDR_ROT_0;
			int ret = Ocrmng.IDRRotateImageAutoCS(ref dir);
			if(ret != ErrorCode.IDR_SUCCESS)
			{
				System.Threading.Monitor.Exit(this);
				throw new IDRException(ret,"AutoRotate::" + ret);
			}
			
			System.Threading.Monitor.Exit(this);
			return (RotateDirection)dir;
		}

		/// <summary>
		/// 90度単位の画像の手動回転処理を行う
		/// </summary>
		/// <param name="nDir">回転方向</param>
		public void ManualRoate(RotateDirection nDir)
		{
			// Forwards unchanged to ManualRotate, which does the locking and error handling.
			ManualRotate(nDir);
		}
		/// <summary>
		/// 90度単位の画像の手動回転処理を行う
		/// </summary>
		/// <param name="nDir">回転方向</param>
		public void ManualRotate(RotateDirection nDir)
		{
			System.Threading.Monitor.Enter(this);
			// The enum's underlying integer is passed straight to the library.
			int ret = Ocrmng.IDRRotateImageManualCS((int)nDir);
			if(ret != ErrorCode.IDR_SUCCESS)
			{
				System.Threading.Monitor.Exit(this);
				throw new IDRException(ret,"ManualRoate");
			}
			System.Threading.Monitor.Exit(this);
		}

		/// <summary>
		/// rect must not be null because its properties are read at once. Coordinates are narrowed
		/// to short, so in the default unchecked context values above 32767 wrap, e.g. 40000
		/// becomes -25536.
		/// </summary>
		public void Despeckle(IIDRRect rect, int dotSize)
		{
			CSRect csrect;
			csrect.left = (short)rect.Left;
			csrect.top = (short)rect.Top;
			csrect.width = (short)rect.Width;
			csrect.height = (short)rect.Height;
			int ret = Ocrmng.IDRClearNoiseCS(ref csrect,dotSize);
			if(ret != ErrorCode.IDR_SUCCESS)
			{
				throw new IDRException(ret,"Despeckle2");
			}
		}

		public ILayoutList RecogLayout(IIDRRect rect)
        {
            // Uses LayoutMode_ALL as the analysis mode.
            return RecogLayout(rect, LayoutMode.LayoutMode_ALL);
        }

        public ILayoutList RecogLayout(IIDRRect rect, LayoutMode layoutmode)
        {
            CSRect csrect;
            // A null rect is sent as a rectangle with every field 0 rather than being rejected.
            if (rect != null)
            {
                csrect.left = (short)rect.Left;
                csrect.top = (short)rect.Top;
                csrect.width = (short)rect.Width;
                csrect.height = (short)rect.Height;
            }
            else
            {
                csrect.left = 0;
                csrect.top = 0;
                csrect.width = 0;
                csrect.height = 0;
            }
            
            int ret = Ocrmng.IDRColorLayoutRecogCS(ref csrect, (int)layoutmode);
            if (ret != ErrorCode.IDR_SUCCESS)
            {
                throw new IDRException(ret, "RecogLayout");
            }
            LayoutList llist = new LayoutList();
            // After analysis succeeds, the iterator gives one region per call until it returns -1;
            // any other non-zero code throws, and the regions collected so far are discarded with
            // the local list.
            for (; ; )
            {
                CSRect rect1 = new CSRect();
                int attr = 0;
                int dir = 0;
                ret = Ocrmng.IDRLayoutIteratorCS(ref rect1, ref attr, ref dir);
                if (ret == -1)
                {
                    break;
                }
                if (ret != ErrorCode.IDR_SUCCESS)
                {
                    throw new IDRException(ret, "Despeckle2");
                }
                // The region type picks the wrapper. A table's constructor itself runs
                // table-structure recognition and may throw partway through the loop, and
                // attribute values not listed here are dropped.
                switch ((RegionType)attr)
                {
                    case RegionType.TY_TABLE:
                        llist.Add(new LayoutTable(ref rect1, (RegionType)attr, (CharDirection)dir));
                        break;
                    case RegionType.TY_CHAR_TEXT:
                        llist.Add(new Layout(ref rect1, (RegionType)attr, (CharDirection)dir));
                        break;
                    case RegionType.TY_CHAR_HAND:
                        llist.Add(new LayoutHand(ref rect1, (RegionType)attr, (CharDirection)dir));
                        break;
                    case RegionType.TY_NONE:
                    case RegionType.TY_FIELD:
                    case RegionType.TY_IMAGE:
                    case RegionType.TY_DIAG:
                        llist.Add(new LayoutOther(ref rect1, (RegionType)attr, (CharDirection)dir));
                        break;
                    default:
                        break;
                }
            }

            return llist;
        }

		/// <summary>
		/// Builds a layout for a caller-chosen rectangle without running layout analysis; TY_TABLE
		/// still triggers table-structure recognition in the LayoutTable constructor, and any
		/// unlisted category becomes LayoutOther.
		/// </summary>
		public ILayout CreateLayout(ref IIDRRect rect, CharDirection direction, RegionType category)
		{
			ILayout layout;
			switch(category)
			{
				case RegionType.TY_CHAR_TEXT:
					layout = new Layout(ref rect,category,direction);
					break;
				case RegionType.TY_TABLE:
					layout = new LayoutTable(ref rect,category,direction);
					break;
				case RegionType.TY_CHAR_HAND:
					layout = new LayoutHand(ref rect,category,direction);
					break;
				default:
					layout = new LayoutOther(ref rect,category,direction);
					break;
			}
			return layout;
		}

		public ILayout CreateLayout(ref IIDRRect rect, CharDirection direction)
		{
			// Defaults the category to TY_CHAR_TEXT.
			return CreateLayout(ref rect,direction,RegionType.TY_CHAR_TEXT);
		}

		/// <summary>
		/// 台型補正後の座標系を計算する
		/// </summary>
		/// <returns>返した座標系の空想上にある画像の左上／右上／左下／右下の座標</returns>
		public TrapeCoordinate TrapezoidCoodinate()
		{
			// Copies the four corner points the library computes into the public TrapeCoordinate,
			// one field at a time.
			Ocrmng.IDR_TrapeCoord idr_tc = new Ocrmng.IDR_TrapeCoord();
			int ret = Ocrmng.IDRColor_GetTrapezoidCoordinateCS(ref idr_tc);
			if(ret != ErrorCode.IDR_SUCCESS)
			{
				throw new IDRException(ret, "TrapezoidCoodinate");
			}
			TrapeCoordinate tc = new TrapeCoordinate();
			tc.topLeft = idr_tc.TopLeft;
			tc.topRight = idr_tc.TopRight;
			tc.bottomLeft = idr_tc.BottomLeft;
			tc.bottomRight = idr_tc.BottomRight;
			return tc;
		}

		/// <summary>
		/// 台型補正後の座標系を計算する
		/// </summary>
		/// <param name="trapeCoord">計算したい座標系の空想上にある画像の左上／右上／左下／右下の座標</param>
		/// <param name="width">新らしく作った座標系の画像サイズ（単位ピクセル）</param>
		/// <param name="height">新らしく作った座標系の画像サイズ（単位ピクセル）</param>
		public void TrapezoidImage(ref TrapeCoordinate trapeCoord, int width, int height)
		{
	
			// The caller's corners and the target size in pixels go to the library; the monitor is
			// exited on both the throwing and the normal path.
			System.Threading.Monitor.Enter(this);
			
			// Create a TrapeCoord.
			Ocrmng.IDR_TrapeCoord idr_tc = new Ocrmng.IDR_TrapeCoord();
			idr_tc.TopLeft = trapeCoord.topLeft;
			idr_tc.TopRight = trapeCoord.topRight;
			idr_tc.BottomLeft = trapeCoord.bottomLeft;
			idr_tc.BottomRight = trapeCoord.bottomRight;
			
			int ret = Ocrmng.IDRColor_TrapezoidImageCS(ref idr_tc, width, height);
			if(ret != ErrorCode.IDR_SUCCESS)
			{
				System.Threading.Monitor.Exit(this);
				throw new IDRException(ret, "TrapezoidImage");
			}
			System.Threading.Monitor.Exit(this);
		}
		#region Property
		/// <summary>
		/// These setters only store a flag; nothing reaches the library until setRecogMode runs at
		/// the start of the next SetBmp call.
		/// </summary>
		public bool SpeedMode
		{
			get
			{
				return m_bSpeedMode;
			}
			set
			{
				m_bSpeedMode = value;
			}
		}

		public bool Italic
		{
			get
			{
				return m_bItalic;
			}
			set
			{
				m_bItalic = value;
			}
		}

		public bool Ruby
		{
			get
			{
				return m_bRuby;
			}
			set
			{
				m_bRuby = value;
			}
		}

		public bool LowResolution
		{
			get
			{
				return m_bLowResolution;
			}
			set
			{
				m_bLowResolution = value;
			}
		}

		public bool CancelLine
		{
			get
			{
				return m_bCancelLine;
			}
			set
			{
				m_bCancelLine = value;
			}
		}

		/// <summary>
		/// Reading the current mode first means any IDR_MODE fields other than these five are
		/// written back unchanged; cancelLine is stored as a byte, the other four as ints.
		/// </summary>
		protected void setRecogMode()
		{
			Ocrmng.IDR_MODE mode = new Ocrmng.IDR_MODE();
			Ocrmng.IDRGetProcModeCS(ref mode);
			//処理モード
			mode.speedMode = (m_bSpeedMode) ? 1 : 0;
			//斜体文字認識
			mode.italic = (m_bItalic) ? 1 : 0;
			//ルビ除去
			mode.ruby =  (m_bRuby) ? 1 : 0;
			//低解像度変形認識
			mode.lowResolution = (m_bLowResolution) ? 1 : 0;
			//アンダーライン除去処理
			mode.cancelLine = (m_bCancelLine) ? (byte)1 : (byte)0;
			Ocrmng.IDRSetProcModeCS(ref mode);
		}
		#endregion

		#region class Layout
		/// <summary>
		/// 認識対象文字の範囲及び認識結果を保持し、返すクラス
		/// </summary>
		protected class Layout : IDRRect, ILayout
		{
			#region class Region
			/// <summary>
			/// One recognition unit of a layout. hRecog is the native candidate handle, and 0 means
			/// nothing has been recognised yet; CandTop fills it on first use through RecogCand.
			/// </summary>
			public class Region : IDRRect, IRegion
			{
				protected UInt64 hRecog;
				int m_nRow;
				int m_nCol;
				readonly private CharDirection Direction;
				private int m_Class;
				private string m_UserChar;
				private byte[] result = null;
	
				public int Row
				{
					get
					{
						return m_nRow;
					}
				}

				public int Col
				{
					get
					{
						return m_nCol;
					}
				}

				public Region(UInt64 recog, IIDRRect rect, CharDirection direction, int cls, ref string uc) : base(ref rect)
				{
					hRecog = recog;
					Direction = direction;
					m_Class = cls;
					m_UserChar = uc;
					result = null;
					m_nRow = 0;
					m_nCol = 0;
				}

                /// <summary>
                /// Same as the constructor above but also records the table cell position that Row
                /// and Col report.
                /// </summary>
                public Region(UInt64 recog, IIDRRect rect, CharDirection direction, int cls, ref string uc, int i, int j)
                    : base(ref rect)
                {
                    hRecog = recog;
			    	Direction = direction;
				    m_Class = cls;
				    m_UserChar = uc;
				    result = null;
                    m_nRow = i;
                    m_nCol = j;
                }

				/// <summary>
				/// Frees the candidate handle only if Delete has not already done so and zeroed it.
				/// </summary>
				~Region()
					{
					if(hRecog != 0)
					{
						Ocrmng.IDRFreeCandInfCS(hRecog);
					}
				}
				/// <summary>
				/// Zeroing after the free means a second Delete or a later finalizer run does not
				/// free the same handle again.
				/// </summary>
				public virtual void Delete()
				{
					if(hRecog != 0)
					{
						Ocrmng.IDRFreeCandInfCS(hRecog);
						hRecog = 0;
					}
				}
				public int Class { get { return m_Class; } }
				public string UserChar { get { return m_UserChar; } }

				/// <summary>
				/// Recognises on first read. If the rectangle has no area, RecogCand leaves hRecog
				/// at 0 and null is returned; each read builds a new CandInf for the first
				/// character from the same handle.
				/// </summary>
				public ICandInf CandTop
				{
					get
					{
						if(hRecog == 0)
						{
							RecogCand();
						}

						if(hRecog == 0)
						{
							return null;
						}

						Ocrmng.CSCandInf csCand = new Ocrmng.CSCandInf();
						int ret = Ocrmng.IDRCreateRecogCS(ref csCand,hRecog);
						if(ret != ErrorCode.IDR_SUCCESS)
						{
							throw new IDRException(ret,"Layout.Top2");
						}
						return new CandInf(csCand);
					}
				}

				public string StrCand
				{
					get
					{
						string msg = "";
						// Walks the character chain through Next and appends the code of candidate
						// 0 for each character, e.g. three characters give a three-character
						// string; an unrecognised region gives "".
						for(ICandInf pn=CandTop;pn!=null;pn=pn.Next)
						{
							CharCand cand = pn[0];
							msg += (char)cand.code;
						}
						return msg;
					}
				}

				/// <summary>
				/// Class and user characters are set in the library just before recognising,
				/// because the recognition call itself does not take them. The region is read as
				/// RGB in this region's direction, with coordinates narrowed to short.
				/// </summary>
				protected void RecogCand()
				{
					if(hRecog == 0)
					{
						CSRect rect;
						rect.left = (short)Left;
						rect.top = (short)Top;
						rect.width = (short)Width;
						rect.height = (short)Height;
						if(rect.width > 0 && rect.height > 0)
						{
							Ocrmng.IDRSetCharClassCS(m_Class);
							Ocrmng.IDRSetUserDefineCharCS(m_UserChar);
							int ret = Ocrmng.IDRColorPartCharRecogCS(ref hRecog,ref rect, (int)Ocrmng.IDR_CODE_COLOR.IDR_COLOR_RGB, (int)Direction);
							if(ret != ErrorCode.IDR_SUCCESS)
							{
								throw new IDRException(ret,"Layout.Recog");
							}
						}
					}
				}

				/// <summary>
				/// A snapshot of one recognised character: its box, converted from x, y, width and
				/// height into edges, plus its flags, colour and size; hThis is the handle used to
				/// fetch its candidates and the next character.
				/// </summary>
				private class CandInf : IDRRect, ICandInf
				{
					UInt64 hThis;
					/// <summary>
					/// Bit flags read by IsWideChar (wide when 0x2000 is clear) and IsKakutei (true
					/// when 0x8000 is set).
					/// </summary>
					uint charInf;
					int FontColor;
					int FontSize;
					/// <summary>
					/// IsItalic reports true when the 2 bit is set.
					/// </summary>
					uint dwEffects;
					public CandInf(Ocrmng.CSCandInf cand) :
						base(cand.x, cand.y, cand.x + cand.width, cand.y + cand.height)
					{
						hThis = cand.hThis;
						charInf = cand.charInf;
						FontColor = cand.Color;
						FontSize = cand.FontSize;
						dwEffects = cand.dwEffects;
					}

					public IIDRRect Rect
					{
						get
						{
							return this;
						}
					}

					public bool IsWideChar
					{
						get
						{
							return ((charInf & 0x2000u) == 0);
						}
					}

					public bool IsKakutei
					{
						get
						{
							return ((charInf & 0x8000u) != 0);
						}
					}

					public int Size
					{
						get
						{
							return FontSize;
						}
					}

					public bool IsItalic
					{
						get
						{
							return ((dwEffects & 2u) != 0);
						}
					}

					/// <summary>
					/// Asks the library for candidate idx of this character; index 0 is the one
					/// StrCand uses, and a non-zero code throws.
					/// </summary>
					public CharCand this[int idx]
					{
						get
						{
							if(idx < 0 && idx >= 10)
							{
								throw new IDRException(ErrorCode.IDR_ERROR_PARAMETER, "CandInf.this[]0");
							}
							CharCand ret = new CharCand();
							int rc = Ocrmng.IDRGetnThNominieeCS(ref ret, hThis, idx);
							if(rc != ErrorCode.IDR_SUCCESS)
							{
								throw new IDRException(rc, "CandInf.this[]1");
							}
							return ret;
						}
					}

					public ICandInf Next
					{
						get
						{
							Ocrmng.CSCandInf csCand = new Ocrmng.CSCandInf();
							int ret = Ocrmng.IDRCreateRecogNextCS(ref csCand, hThis);
							// -1 marks the end of the chain and gives null, which is what ends the
							// loop in StrCand.
							if(ret == -1)
							{
								return null;
							}
							if(ret != ErrorCode.IDR_SUCCESS)
							{
								throw new IDRException(ret,"CandInf.Next");
							}
							return new CandInf(csCand);
						}
					}

					public int Color
					{
						get
						{
							return FontColor;
						}
					}
				}
			}
			#endregion

			#region class RegionTbl
			/// <summary>
			/// A table cell. It never frees hRecog: Delete and the finalizer only zero it, and
			/// because the derived finalizer runs before Region's, Region's finalizer then sees 0
			/// and skips IDRFreeCandInfCS.
			/// </summary>
			public class RegionTbl : Region, ICellRegion
			{
				public RegionTbl(UInt64 recog, IDRRect rect, CharDirection direction, int cls, ref string uc) : 
					base(recog, rect, direction, cls, ref uc)
				{
				}

				public RegionTbl(UInt64 recog, IDRRect rect, CharDirection direction, int cls, ref string uc,int i, int j,
					CellInfo cell) : base(recog, rect, direction, cls, ref uc, i, j)
				{
					m_cell = cell;
				}

				~RegionTbl()
				{
					hRecog = 0;
				}
				public override void Delete()
				{
					hRecog = 0;
				}

				public CellInfo Cell
				{
					get
					{
						return m_cell;
					}
				}
				private CellInfo m_cell;
			}
			#endregion

			/// <summary>
			/// A plain layout is one row by one column, and its character class defaults to every
			/// class and its user-character list to empty.
			/// </summary>
			public Layout(ref IIDRRect rect, RegionType category, CharDirection direction) : base(ref rect)
			{
				m_nNumOfRow = 1;
				m_nNumOfCol = 1;
				m_Category = category;
				m_Direction = direction;
				m_Class = (int)CharClass.CHAR_CLASS_ALL;
				m_UserChar = "";
			}


			public Layout(ref CSRect rect, RegionType category, CharDirection direction) : base(ref rect)
			{
				m_nNumOfRow = 1;
				m_nNumOfCol = 1;
				m_Category = category;
				m_Direction = direction;
				m_Class = (int)CharClass.CHAR_CLASS_ALL;
				m_UserChar = "";
			}

			~Layout()
			{
			}

			public virtual void Delete()
			{
			}

			// 認識対象の行数を返す
			public int NumOfRow
			{
				get
				{
					return m_nNumOfRow;
				}
			}
			// 指定した行の認識対象の列数を返す
			public virtual int NumOfCol(int row)
			{
				// row is ignored here; LayoutTable overrides this to ask the library for each row.
				return m_nNumOfCol;
			}
			public virtual int Class
			{
				get
				{
					return m_Class;
				}

				set
				{
					// Masking with CHAR_CLASS_ALL drops any bits outside the known class set.
					m_Class = value & (int)CharClass.CHAR_CLASS_ALL;
				}
			}
			public string UserChar
			{
				get
				{
					return m_UserChar;
				}
				set
				{
					// Keeps only characters with code 256 or above, moving them to the front of
					// the array, e.g. "AあB" becomes "あ"; an empty string is stored as is, and null
					// throws on Length.
					if(value.Length > 0)
					{
						char[] chArray = value.ToCharArray();
						int i;
						int j=0;
						for(i=0; i<chArray.Length; i++)
						{
							if(chArray[i] >= 256)
							{
								chArray[j++] = chArray[i];
							}
						}
						m_UserChar = new string(chArray, 0, j);
					}
					else
					{
						m_UserChar = value;
					}
				}

			}

			public virtual IRegion this[int row, int col]
			{
				get
				{
					// Only (0,0) exists; a new Region with handle 0 is returned on each read, so
					// recognition runs when its candidates are first read.
					if(row != 0 || col != 0)
					{
						return null;
					}
					return new Region(0,this,Direction,m_Class,ref m_UserChar);
				}
			}

			public RegionType Attribute
			{
				get
				{
					return m_Category;
				}
			}
			public CharDirection Direction
			{
				get
				{
					return m_Direction;
				}
			}

			public virtual string strAttr
			{
				get
				{
					switch(Direction)
					{
						case CharDirection.IDR_VIRTIAL:
							return "縦書き文字";

						case CharDirection.IDR_HORIZONTAL:
							return "横書き文字";

						default:
							return "N/A";
					}
				}
			}
	
		    /// <summary>
		    /// LayoutTable's constructor fills this directly from the library by ref; LayoutOther
		    /// sets it to 0.
		    /// </summary>
		    protected int m_nNumOfRow;
			protected int m_nNumOfCol;
			protected RegionType m_Category;
			protected CharDirection m_Direction;
			protected int m_Class;
			protected string m_UserChar;

        }
		#endregion

		#region class LayoutTable
		/// <summary>
		/// Runs table-structure recognition when constructed, storing the row count and a native
		/// table handle; columns per row and cell contents are fetched from that handle on demand.
		/// </summary>
		protected class LayoutTable : Layout
		{
			public LayoutTable(ref IIDRRect rect, RegionType category, CharDirection direction) : 
				base(ref rect, category, direction)
			{
				// -1 leaves the stored column count unused, since NumOfCol is overridden to query
				// the library.
				m_nNumOfCol = -1;
				CSRect tmp;
				tmp.left = (short)rect.Left;
				tmp.top = (short)rect.Top;
				tmp.width = (short)rect.Width;
				tmp.height = (short)rect.Height;
				int ret = Ocrmng.IDRColorTableStructureRecogCS(ref m_nNumOfRow, ref hTable, ref tmp);
				if(ret != ErrorCode.IDR_SUCCESS)
				{
					// Zeroing the handle before throwing lets the finalizer, which still runs for
					// a partly built object, skip IDRFreeTableInfCS.
					hTable = 0;
					throw new IDRException(ret,"LayoutTable.LayoutTable0");
				}
			}


            public LayoutTable(ref CSRect rect, RegionType category, CharDirection direction) : 
				base(ref rect, category, direction)
			{
				m_nNumOfCol = -1;
				int ret = Ocrmng.IDRColorTableStructureRecogCS(ref m_nNumOfRow, ref hTable, ref rect);
				if(ret != ErrorCode.IDR_SUCCESS)
				{
					hTable = 0;
					throw new IDRException(ret,"LayoutTable.LayoutTable1");
				}
			}
			~LayoutTable()
			{
				if(hTable != 0)
				{
					Ocrmng.IDRFreeTableInfCS(hTable);
				}
			}
			/// <summary>
			/// Frees the table handle and zeroes it so the finalizer does not free it a second
			/// time.
			/// </summary>
			public override void Delete()
			{
				if(hTable != 0)
				{
					Ocrmng.IDRFreeTableInfCS(hTable);
					hTable = 0;
				}
			}
            
            public override int NumOfCol(int row)
			{
				int numOfCol = 0;
				// Each call asks the library again for this row's column count; nothing is cached.
				int ret = Ocrmng.IDRColorTableColCS(ref numOfCol, hTable, row);
				if(ret != ErrorCode.IDR_SUCCESS)
				{
					throw new IDRException(ret, "LayoutTable.[]0");
				}
				return numOfCol;
			}

			public override IRegion this[int row, int col]
			{
				get
				{
					// Out-of-range indexes give null rather than throwing, e.g. row 3 of a
					// three-row table; col is checked against that row's own column count.
					if(row < 0 || row >= m_nNumOfRow)
					{
						return null;
					}
					int numOfCol = NumOfCol(row);
					if(col < 0 || col >= numOfCol)
					{
						return null;
					}
					UInt64 hRecog = 0;
					CSRect rect;
					int direction = 0;
					rect.top = 0;
					rect.left = 0;
					rect.width = 0;
					rect.height = 0;
					CellInfo cell = new CellInfo();
					// Class and user characters are set in the library first, then the cell is
					// recognised, giving its handle, rectangle, direction and cell info, which are
					// all wrapped in a new RegionTbl.
					Ocrmng.IDRSetCharClassCS(m_Class);
					Ocrmng.IDRSetUserDefineCharCS(m_UserChar);
					int ret = Ocrmng.IDRColorCellCharRecogCS(ref hRecog, ref rect, ref direction,
						hTable, row, col, ref cell);
					if(ret != ErrorCode.IDR_SUCCESS)
					{
						throw new IDRException(ret, "LayoutTable.[]1");
					}

					return new RegionTbl(hRecog, new IDRRect(ref rect), (CharDirection)direction, m_Class, ref m_UserChar, row, col, cell);
				}
			}
			public override string strAttr
			{
				get
				{
					return "表";
				}
			}
		
            /// <summary>
            /// Native table handle; 0 after Delete or after a failed constructor.
            /// </summary>
            private UInt64 hTable;
		}
		#endregion

		#region class LayoutOther
		protected class LayoutOther : Layout
		{
			public LayoutOther(ref IIDRRect rect,RegionType category,CharDirection direction) : 
				base(ref rect, category, direction)
			{
				// Non-text regions report zero rows and columns, so callers that loop over
				// NumOfRow read no regions.
				m_nNumOfRow = 0;
				m_nNumOfCol = 0;
			}


			public LayoutOther(ref CSRect rect, RegionType category, CharDirection direction) : 
				base(ref rect, category, direction)
			{
				m_nNumOfRow = 0;
				m_nNumOfCol = 0;
			}

			public override string strAttr
			{
				get
				{
					switch(m_Category)
					{
						case RegionType.TY_IMAGE:
							return "画像";

						case RegionType.TY_DIAG:
							return "図形";

						case RegionType.TY_FIELD:
							return "罫線";

						default:
							return "N/A";
					}
				}
			}
		}
		#endregion

		#region class LayoutHand
		protected class LayoutHand : Layout
		{
			public LayoutHand(ref IIDRRect rect, RegionType category, CharDirection direction) : 
				base(ref rect, category, direction)
			{
				// Whatever category and direction are passed, a handwritten layout is forced to
				// TY_CHAR_HAND, horizontal, and the full handwriting class set.
				base.m_Category = RegionType.TY_CHAR_HAND;
				base.m_Direction = CharDirection.IDR_HORIZONTAL;
				base.m_Class = (int)HandCharClass.CHAR_CLASS_ALL;
			}

            public LayoutHand(ref CSRect rect, RegionType category, CharDirection direction) : 
				base(ref rect, category, direction)
			{
				base.m_Category = RegionType.TY_CHAR_HAND;
				base.m_Direction = CharDirection.IDR_HORIZONTAL;
				base.m_Class = (int)HandCharClass.CHAR_CLASS_ALL;
			}
            
			public override int Class
			{
				get
				{
					return m_Class;
				}

				set
				{
					// Masks with the handwriting class set instead of the printed-character one.
					m_Class = value & (int)HandCharClass.CHAR_CLASS_ALL;
				}
			}

			// 認識対象の範囲及び認識結果を返す
			public override IRegion this[int row, int col]
			{
				get
				{
					if(row != 0 || col != 0)
					{
						return null;
					}
					// Recognises the whole layout as one handwritten line on every read, passing
					// class and user characters directly. A successful call that gives a zero
					// handle yields null; otherwise the Region holds a live handle, so its CandTop
					// does not recognise again.
					UInt64 hRecog = 0;
					CSRect rect;
					rect.left = (short)Left;
					rect.top = (short)Top;
					rect.width = (short)Width;
					rect.height = (short)Height;
					int ret = Ocrmng.IDRColorOneLineHandRecogCS(ref hRecog, ref rect, m_Class, m_UserChar);
					if(ret != ErrorCode.IDR_SUCCESS)
					{
						throw new IDRException(ret, "LayoutHand.[]1");
					}
					if(hRecog == 0)
					{
						return null;
					}
					return new Region(hRecog, this, Direction,m_Class,ref m_UserChar);
				}
			}
			public override string strAttr
			{
				get
				{
					return "手書き";
				}
			}
		}
		#endregion

		#region class LayoutList
		/// <summary>
		/// An ordered ArrayList of layouts. Add accepts any ILayout, but Clear and the indexer cast
		/// entries to Layout, and Clear calls Delete on each one to free native handles before
		/// emptying the list.
		/// </summary>
		protected class LayoutList : ILayoutList
		{
			public LayoutList()
			{
				layouts = new System.Collections.ArrayList();
			}

			public void Clear()
			{
				for(int i=0;i<layouts.Count;i++)
				{
					((Layout)layouts[i]).Delete();
				}
				layouts.Clear();
			}

			public void Add(ILayout lay)
			{
				layouts.Add(lay);
			}

			public ILayout this[int idx]
			{
				get
				{
					// An index outside 0..Count-1 gives null instead of throwing.
					if(idx < 0 || idx >= layouts.Count)
					{
						return null;
					}
					return (Layout)layouts[idx];
				}
			}
			public int Count
			{
				get
				{
					return layouts.Count;
				}
			}

            System.Collections.ArrayList layouts;
        }
		#endregion
	}
}
