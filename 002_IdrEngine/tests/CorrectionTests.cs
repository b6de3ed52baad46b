/*
 * Checks the engine's geometric and cleanup corrections (skew, rotation, despeckle and trapezoid)
 * on pages drawn by Pages. Each test asserts both the value the engine measures and the effect on
 * the image or the recognised text. All run through Pages.With, so each test holds and releases
 * the single engine.
 */
using System;
using System.Drawing;
using Xunit;

namespace IdrEngine.Tests
{
	public class CorrectionTests
	{
		/// <summary>
		/// Draws a text page turned clockwise by degrees about its top-left corner, on a white
		/// canvas of the same size, so anything turned past the edges is clipped.
		/// </summary>
		static Bitmap Turned(float degrees, string font, params string[] lines)
		{
			Bitmap text = Pages.Text(font, lines), bmp = new Bitmap(text.Width, text.Height);
			using (var g = Graphics.FromImage(bmp))
			{
				g.Clear(Color.White);
				g.RotateTransform(degrees);
				g.DrawImage(text, 0, 0);
			}
			return bmp;
		}

		[Fact]
		public void SkewIsFoundAndStraightened()
		{
			Pages.With(en =>
			{
				en.SetBmp(Turned(3, Pages.Japanese, "吾輩は猫である。名前はまだ無い。どこで生れたか", "とんと見当がつかぬ。何でも薄暗いじめじめした",
					"所でニャーニャー泣いていた事だけは記憶している。", "吾輩はここで始めて人間というものを見た。", "しかもあとで聞くとそれは書生という人間中で"));
				// 3 degrees is about 0.052 rad, and a clockwise turn is expected to read as a
				// negative skew.
				Assert.InRange(en.AutoSkew(), -0.06, -0.045);
				// The first AutoSkew has already straightened the image, so measuring again gives
				// 0.
				Assert.Equal(0, en.AutoSkew());
				en.ManualSkew(0.1);
				// A manual skew of +0.1 is measured back as about -0.1.
				Assert.InRange(en.AutoSkew(), -0.11, -0.09);
				// Spaces are dropped so the match does not depend on spacing the engine puts
				// between Japanese characters.
				Assert.Contains("人間というものを見た", Pages.Read(en).Replace(" ", ""));
			}, LanguageMode.IDR_LANG_JAPANESE);
		}

		[Fact]
		public void TurnedPageIsFoundAndTurnedBack()
		{
			Bitmap page = Pages.Text(Pages.Latin, "Orientation of this page", "is found from its text lines", "and turned upright again");
			page.RotateFlip(RotateFlipType.Rotate90FlipNone);
			Pages.With(en =>
			{
				en.SetBmp(page);
				// The page was turned 90 degrees, so AutoRotate reports 270 and restores the
				// 1200-pixel width.
				Assert.Equal(RotateDirection.IDR_ROT_270, en.AutoRotate());
				Assert.Equal(1200, en.Rect.Width);
				Assert.Contains("turned upright again", Pages.Read(en));
				en.ManualRotate(RotateDirection.IDR_ROT_90);
				Assert.Equal(1200, en.Rect.Height);
			});
		}

		[Fact]
		public void DespeckleWhitensOnlySmallDots()
		{
			Bitmap page = Pages.Text(Pages.Latin, "Text stays");
			using (var g = Graphics.FromImage(page))
			{
				// Ten 2×2 dots at x = 700…1060, y = 200, below the only text line, which sits at y
				// = 70…110.
				for (int x = 700; x < 1100; x += 40)
				{
					g.FillRectangle(Brushes.Black, x, 200, 2, 2);
				}
			}
			Pages.With(en =>
			{
				en.SetBmp(page);
				en.Despeckle(en.Rect, 3);
				Bitmap done = Pages.Current(en);
				Assert.Equal(0, Pages.Dark(done, new Rectangle(690, 190, 420, 20)));
				// Letter strokes in the text area must survive with more than 500 dark pixels.
				Assert.True(Pages.Dark(done, new Rectangle(60, 70, 300, 50)) > 500);
			});
		}

		[Fact]
		public void TrapezoidIsFoundAndMadeRectangular()
		{
			var page = new Bitmap(800, 600);
			using (var g = Graphics.FromImage(page))
			{
				g.Clear(Color.White);
				g.FillPolygon(Brushes.Black, new[] { new System.Drawing.Point(200, 100), new System.Drawing.Point(600, 120), new System.Drawing.Point(700, 500), new System.Drawing.Point(100, 480) });
			}
			Pages.With(en =>
			{
				en.SetBmp(page);
				TrapeCoordinate tc = en.TrapezoidCoodinate();
				// Each found corner must lie within a few pixels of the drawn polygon corner.
				Assert.InRange(tc.topLeft.x, 198, 203);
				Assert.InRange(tc.topRight.y, 118, 123);
				Assert.InRange(tc.bottomRight.x, 696, 701);
				Assert.InRange(tc.bottomLeft.y, 477, 482);
				en.TrapezoidImage(ref tc, 300, 200);
				Assert.Equal(300, en.Rect.Width);
				// After warping to 300×200, the filled shape must cover at least 95%, 57000, of
				// the 60000 pixels.
				Assert.True(Pages.Dark(Pages.Current(en), new Rectangle(0, 0, 300, 200)) > 300 * 200 * 95 / 100);
			});
		}
	}
}
