/*
 * Covers the engine's lifecycle and shared settings: the single-holder rule of EngineFactory,
 * language switching, persistence of ProcMode and dictionary path validation.
 */
using System.IO;
using Xunit;

[assembly: CollectionBehavior(DisableTestParallelization = true)]

namespace IdrEngine.Tests
{
	public class EngineTests
	{
		[Fact]
		public void EngineIsHeldUntilReleased()
		{
			IEngine en = EngineFactory.GetEngine();
			Assert.NotNull(en);
			// While the engine is held, a second request gets null instead of another instance.
			Assert.Null(EngineFactory.GetEngine());
			en.Release();
			IEngine again = EngineFactory.GetEngine();
			// After release, the same instance is handed out again.
			Assert.Same(en, again);
			again.Release();
		}

		[Fact]
		public void EnglishAndJapanesePagesAreRead()
		{
			Pages.With(en =>
			{
				en.SetBmp(Pages.Text(Pages.Latin, "The quick brown fox"));
				Assert.Equal("The quick brown fox\n", Pages.Read(en));
				// Changing the language while the engine is held takes effect on the next SetBmp.
				EngineFactory.Language = LanguageMode.IDR_LANG_JAPANESE;
				en.SetBmp(Pages.Text(Pages.Japanese, "吾輩は猫である"));
				Assert.Contains("猫である", Pages.Read(en));
			});
		}

		[Fact]
		public void ProcModeOutlivesTheRecognitionFlags()
		{
			Pages.With(en =>
			{
				var mode = new ProcMode { sizeImage = SizeImage.IDR_B4, secondRecog = true, langProcMode = PostMode.IDR_POST_2 };
				EngineFactory.ProcMode = mode;
				en.Italic = true;
				en.SetBmp(Pages.Text(Pages.Latin, "x"));
				Assert.Equal(mode, EngineFactory.ProcMode);
				// ProcMode is static factory state, so it is reset here to keep it from leaking
				// into later tests.
				EngineFactory.ProcMode = EngineFactory.DefaultProcMode;
			});
		}

		[Fact]
		public void DictionaryMustBeAnExistingFile()
		{
			Pages.With(en =>
			{
				// GetTempFileName creates the file, so this path exists.
				string dic = Path.GetTempFileName();
				en.PatternDic = dic;
				Assert.Equal(dic, en.PatternDic);
				var e = Assert.Throws<IDRException>(() => en.PatternDic = dic + ".missing");
				Assert.Equal(ErrorCode.IDR_ERROR_F_OPEN, e.No);
				// A rejected path throws IDR_ERROR_F_OPEN and leaves the previous dictionary in
				// place.
				Assert.Equal(dic, en.PatternDic);
			});
		}

		[Fact]
		public void LicenceCodesAreToldApart()
		{
			Assert.True(new IDRException(0x20005, "").InvalidLicense());
			Assert.False(new IDRException(ErrorCode.IDR_ERROR_EXCEPTION, "").InvalidLicense());
		}
	}
}
