/*
 * Tests per-character recognition data and region types on layouts built from explicit rectangles.
 * Layout is the shared helper that makes a horizontal layout of a chosen type. Checked are each
 * character's box, colour, width flag and candidate list, a table as a single cell, a handwriting
 * region, and blank areas.
 */
using System;
using System.Drawing;
using Xunit;

namespace IdrEngine.Tests
{
	public class RecognitionTests
	{
		static ILayout Layout(IEngine en, RegionType type, int left, int top, int right, int bottom)
		{
			IIDRRect rect = new IDRRect(left, top, right, bottom);
			return en.CreateLayout(ref rect, CharDirection.IDR_HORIZONTAL, type);
		}

		[Fact]
		public void EachCharacterHasItsBoxWidthColourAndCandidates()
		{
			Bitmap page = Pages.Text(Pages.Japanese, "Hello", "猫です");
			// Recolours the dark pixels of the first line only, to red 200 (0xC8), which the
			// engine reports back as colour 0xC80000.
			for (int y = 50; y < 130; y++)
				for (int x = 40; x < 700; x++)
					if (page.GetPixel(x, y).GetBrightness() < 0.5) page.SetPixel(x, y, Color.FromArgb(200, 0, 0));
			Pages.With(en =>
			{
				en.SetBmp(page);
				IRegion latin = Layout(en, RegionType.TY_CHAR_TEXT, 40, 50, 700, 130)[0, 0];
				string read = "";
				int left = 0;
				// Characters form a linked list from CandTop through Next, and index 0 is the top
				// candidate.
				for (ICandInf c = latin.CandTop; c != null; c = c.Next)
				{
					read += (char)c[0].code;
					Assert.False(c.IsWideChar);
					Assert.Equal(0xC80000, c.Color);
					// Boxes must run left to right and stay within the layout's vertical band.
					Assert.True(c.Rect.Left >= left && c.Rect.Top >= 50 && c.Rect.Bottom <= 130);
					left = c.Rect.Left;
				}
				Assert.Equal("Hello", read);
				Assert.Equal(latin.StrCand, read);
				IRegion japanese = Layout(en, RegionType.TY_CHAR_TEXT, 40, 170, 700, 250)[0, 0];
				ICandInf wide = japanese.CandTop;
				Assert.Equal('猫', (char)wide[0].code);
				Assert.True(wide.IsWideChar);
				// Ten candidate slots exist, and unused ones hold code 0; index 10 is out of range
				// and throws.
				Assert.Equal(0, wide[9].code);
				Assert.Throws<IDRException>(() => wide[10]);
				// Keeps the region reachable until here, so it is not collected while its
				// candidate is in use.
				GC.KeepAlive(japanese);
			}, LanguageMode.IDR_LANG_JAPANESE);
		}

		[Fact]
		public void TableRegionIsOneCellHoldingItsText()
		{
			Pages.With(en =>
			{
				en.SetBmp(Pages.Text(Pages.Latin, "Apple 120", "Orange 95"));
				ILayout table = Layout(en, RegionType.TY_TABLE, 40, 50, 700, 250);
				Assert.Equal("表", table.strAttr);
				Assert.Equal(1, table.NumOfRow);
				Assert.Equal(1, table.NumOfCol(0));
				var cell = Assert.IsAssignableFrom<ICellRegion>(table[0, 0]);
				// A table cell joins its lines with CRLF.
				Assert.Equal("Apple 120\r\nOrange 95", cell.StrCand);
				Assert.Null(table[1, 0]);
				Assert.Null(table[0, 1]);
				// Removes the created layout from the engine.
				table.Delete();
			});
		}

		[Fact]
		public void HandwritingRegionIsReadAsOneLine()
		{
			Pages.With(en =>
			{
				en.SetBmp(Pages.Text(Pages.Latin, "Written by hand"));
				IRegion line = Layout(en, RegionType.TY_CHAR_HAND, 40, 50, 700, 130)[0, 0];
				Assert.Equal("Written by hand", line.StrCand);
			});
		}

		[Fact]
		public void BlankAreaHasNoCandidates()
		{
			Pages.With(en =>
			{
				en.SetBmp(Pages.Text(Pages.Latin, "Only here"));
				IRegion blank = Layout(en, RegionType.TY_CHAR_TEXT, 800, 150, 1100, 250)[0, 0];
				Assert.Null(blank.CandTop);
				Assert.Equal("", blank.StrCand);
				// For a handwriting layout, a blank area yields no region at all, while a text
				// layout yields an empty one.
				Assert.Null(Layout(en, RegionType.TY_CHAR_HAND, 800, 150, 1100, 250)[0, 0]);
			});
		}
	}
}
