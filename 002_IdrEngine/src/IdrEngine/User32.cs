/*
 * Declares the Win32 structures, constants and user32/gdi32 imports needed to read a GDI bitmap's
 * pixels and colour table into memory. Struct field order and sizes follow the Win32 layouts,
 * which sequential layout keeps intact for marshalling.
 */
using System;
using System.Runtime.InteropServices;

namespace IdrEngine
{
	/// <summary>
	/// The user32.dll and gdi32.dll entry points that Engine.SetBmp(Bitmap) uses to turn an HBITMAP
	/// into a packed DIB.
	/// </summary>
	internal class User32
	{
		/// <summary>
		/// Compression value for a DIB whose pixel data is described by three colour masks placed
		/// right after the header.
		/// </summary>
		internal const uint BI_BITFIELDS = 3;

		internal enum ColorTableType : uint
		{
			/// <summary>
			/// DIB_RGB_COLORS: colour table entries are literal RGB values rather than palette
			/// indexes.
			/// </summary>
			Rgb = 0
		}

		/// <summary>
		/// BITMAPINFOHEADER, 40 bytes.
		/// </summary>
		[StructLayout(LayoutKind.Sequential)]
		internal struct BitmapInfoHeader
		{
			/// <summary>
			/// Must hold the struct's own size, 40, before the header is handed to GetDIBits.
			/// </summary>
			public int Size;
			public int Width;
			/// <summary>
			/// Positive means rows are stored bottom-up and negative means top-down.
			/// </summary>
			public int Height;
			public ushort Planes;
			public ushort BitCount;
			public uint Compression;
			public int SizeImage;
			public int XPelsPerMeter;
			public int YPelsPerMeter;
			public uint ColorTableUsed;
			public uint ColorTableImportant;
		}

		/// <summary>
		/// One 4-byte colour table entry, stored in blue, green, red order.
		/// </summary>
		[StructLayout(LayoutKind.Sequential)]
		internal struct RgbQuad
		{
			public byte Blue;
			public byte Green;
			public byte Red;
			public byte Reserved;
		}

		[DllImport("user32.dll")]
		internal static extern IntPtr GetDC(IntPtr hWnd);
		[DllImport("user32.dll")]
		internal static extern int ReleaseDC(IntPtr hWnd, IntPtr hDC);
		[DllImport("gdi32.dll")]
		internal static extern IntPtr CreateCompatibleDC(IntPtr hDC);
		[DllImport("gdi32.dll")]
		internal static extern IntPtr SelectObject(IntPtr hDC, IntPtr hObject);
		/// <summary>
		/// With a null bits pointer only the header is filled in; otherwise it returns the number
		/// of scan lines copied, or 0 on failure.
		/// </summary>
		[DllImport("gdi32.dll")]
		internal static extern int GetDIBits(IntPtr hDC, IntPtr hBitmap, uint start, int lines, IntPtr bits, IntPtr bitmapInfo, ColorTableType usage);
		[DllImport("gdi32.dll")]
		internal static extern uint GetDIBColorTable(IntPtr hDC, uint start, int entries, IntPtr colors);
		[DllImport("gdi32.dll")]
		internal static extern bool DeleteDC(IntPtr hDC);
		[DllImport("gdi32.dll")]
		internal static extern bool DeleteObject(IntPtr hObject);
	}
}
