/*
 * Tests the three ways an image reaches the engine: a packed DIB in unmanaged memory, a file saved
 * and reloaded in every ImageFileType, and a missing file that must produce the file-open error.
 */
using System;
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;
using System.Runtime.InteropServices;
using Xunit;

namespace IdrEngine.Tests
{
	public class ImageTests
	{
		[Fact]
		public void PackedDibPointerIsRead()
		{
			Bitmap page = Pages.Text(Pages.Latin, "Packed bits");
			BitmapData data = page.LockBits(new Rectangle(0, 0, page.Width, page.Height), ImageLockMode.ReadOnly, PixelFormat.Format24bppRgb);
			// Rows are padded to 4 bytes. At width 1200, 3600 bytes is already aligned, while
			// width 1201 would give 3603 rounded up to 3604.
			int stride = (page.Width * 3 + 3) / 4 * 4;
			IntPtr dib = Marshal.AllocHGlobal(40 + stride * page.Height);
			try
			{
				// Ten ints form the 40-byte BITMAPINFOHEADER: planes 1 sits in the low 16 bits and
				// 24 bits per pixel in the high 16 bits of one int, and compression 0 means
				// uncompressed.
				int[] header = { 40, page.Width, page.Height, 1 | 24 << 16, 0, stride * page.Height, 0, 0, 0, 0 };
				Marshal.Copy(header, 0, dib, header.Length);
				var row = new byte[stride];
				for (int y = 0; y < page.Height; y++)
				{
					// Positive height means bottom-up, so DIB row y takes bitmap row Height-1-y.
					// Only the pixel bytes are copied, leaving the row's padding bytes zero.
					Marshal.Copy(data.Scan0 + (page.Height - 1 - y) * data.Stride, row, 0, page.Width * 3);
					Marshal.Copy(row, 0, dib + 40 + y * stride, stride);
				}
				Pages.With(en =>
				{
					en.SetBmp(dib);
					Assert.Equal("Packed bits\n", Pages.Read(en));
				});
			}
			finally
			{
				page.UnlockBits(data);
				Marshal.FreeHGlobal(dib);
			}
		}

		[Fact]
		public void FileIsLoadedAndSavedInEachType()
		{
			Pages.With(en =>
			{
				en.SetBmp(Pages.Save(Pages.Text(Pages.Latin, "Saved page")), 1);
				foreach (ImageFileType type in Enum.GetValues(typeof(ImageFileType)))
				{
					// Each enum name becomes the extension, and every saved file is loaded back
					// and must still read the same text.
					string file = Path.Combine(Path.GetTempPath(), Guid.NewGuid() + "." + type);
					en.SaveImage(file, type);
					en.SetBmp(file, 1);
					Assert.Equal("Saved page\n", Pages.Read(en));
				}
			});
		}

		[Fact]
		public void MissingFileGivesTheFileError()
		{
			Pages.With(en =>
			{
				var e = Assert.Throws<IDRException>(() => en.SetBmp("/nonexistent/page.png", 1));
				Assert.Equal(ErrorCode.IDR_ERROR_F_OPEN, e.No);
			});
		}
	}
}
