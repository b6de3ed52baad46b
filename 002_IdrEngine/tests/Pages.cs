using System;
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;

namespace IdrEngine.Tests
{
	/// <summary>Page images drawn for the tests, black on white, and the engine taken for one test.</summary>
	static class Pages
	{
		public const string Latin = "DejaVu Sans";
		public const string Japanese = "Droid Sans Fallback";

		/// <summary>One line of text every 120 pixels from y = 70, x = 60, 40 pixels high.</summary>
		public static Bitmap Text(string font, params string[] lines)
		{
			var bmp = new Bitmap(1200, 140 + 120 * lines.Length);
			using (var g = Graphics.FromImage(bmp))
			using (var f = new Font(font, 40, GraphicsUnit.Pixel))
			{
				g.Clear(Color.White);
				for (int i = 0; i < lines.Length; i++)
				{
					g.DrawString(lines[i], f, Brushes.Black, 60, 70 + 120 * i);
				}
			}
			return bmp;
		}

		public static string Save(Bitmap bmp)
		{
			string file = Path.Combine(Path.GetTempPath(), "idr-" + Guid.NewGuid().ToString("N") + ".png");
			bmp.Save(file, ImageFormat.Png);
			return file;
		}

		/// <summary>The engine's current image, saved and read back.</summary>
		public static Bitmap Current(IEngine en)
		{
			string file = Path.Combine(Path.GetTempPath(), "idr-" + Guid.NewGuid().ToString("N") + ".bmp");
			en.SaveImage(file, ImageFileType.IDR_IMG_BMP);
			return new Bitmap(new MemoryStream(File.ReadAllBytes(file)));
		}

		public static int Dark(Bitmap bmp, Rectangle r)
		{
			int n = 0;
			for (int y = r.Top; y < r.Bottom; y++)
				for (int x = r.Left; x < r.Right; x++)
					if (bmp.GetPixel(x, y).GetBrightness() < 0.5) n++;
			return n;
		}

		/// <summary>The text of every region that holds text, one region a line.</summary>
		public static string Read(IEngine en)
		{
			ILayoutList list = en.RecogLayout(en.Rect);
			string text = "";
			for (int i = 0; i < list.Count; i++)
			{
				IRegion r = list[i][0, 0];
				if (r != null) text += r.StrCand + "\n";
			}
			return text;
		}

		/// <summary>Runs the test body with the engine set to the language, and releases it afterwards.</summary>
		public static void With(Action<IEngine> body, LanguageMode language = LanguageMode.IDR_LANG_ENGLISH)
		{
			EngineFactory.Language = language;
			IEngine en = EngineFactory.GetEngine();
			try
			{
				body(en);
			}
			finally
			{
				en.Release();
			}
		}
	}
}
