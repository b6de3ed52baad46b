/*
 * Checks page layout analysis, which separates text from image regions, and layouts made by hand
 * from a rectangle, including limiting recognition to a character class.
 */
using System;
using System.Drawing;
using System.Drawing.Drawing2D;
using Xunit;

namespace IdrEngine.Tests
{
	public class LayoutTests
	{
		[Fact]
		public void PageIsPartedIntoTextAndImageRegions()
		{
			// Three empty lines make the page 740 pixels high, so the shaded block at y = 360…660
			// fits below the text.
			Bitmap page = Pages.Text(Pages.Latin, "Quarterly report for the year", "Sales rose by ten percent", "", "", "");
			using (var g = Graphics.FromImage(page))
			using (var shade = new LinearGradientBrush(new Rectangle(600, 360, 500, 300), Color.Black, Color.LightGray, 45f))
			{
				g.FillRectangle(shade, 600, 360, 500, 300);
			}
			Pages.With(en =>
			{
				en.SetBmp(page);
				ILayoutList list = en.RecogLayout(en.Rect);
				string text = "";
				bool image = false;
				for (int i = 0; i < list.Count; i++)
				{
					if (list[i].Attribute == RegionType.TY_CHAR_TEXT) text += list[i][0, 0].StrCand + "\n";
					// The shaded block is expected to come back as an image region starting near x
					// = 600 and holding no rows.
					image |= list[i].Attribute == RegionType.TY_IMAGE && list[i].Left >= 590 && list[i].NumOfRow == 0;
				}
				Assert.Equal("Quarterly report for the year\nSales rose by ten percent\n", text);
				Assert.True(image);
				// Indexing at Count yields null rather than throwing.
				Assert.Null(list[list.Count]);
			});
		}

		[Fact]
		public void CreatedLayoutReadsItsRectangleWithinItsClass()
		{
			Pages.With(en =>
			{
				en.SetBmp(Pages.Text(Pages.Latin, "First line", "Price 120 yen"));
				// The rectangle spans y = 170…240, covering only the second line drawn at y = 190.
				IIDRRect rect = new IDRRect(40, 170, 700, 240);
				ILayout layout = en.CreateLayout(ref rect, CharDirection.IDR_HORIZONTAL);
				Assert.Equal("Price 120 yen", layout[0, 0].StrCand);
				// Limiting the layout to the number class rereads the region so only the digits
				// remain.
				layout.Class = (int)CharClass.CHAR_CLASS_NUMBER;
				Assert.Equal("120", layout[0, 0].StrCand.Trim());
			});
		}
	}
}
