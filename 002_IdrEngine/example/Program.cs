using System;
using IdrEngine;

/// <summary>
/// Reads one image file: straightens it, finds its regions and prints each region's type and text.
/// Usage: mono IdrExample.exe image-file
/// </summary>
class Program
{
	static int Main(string[] args)
	{
		IEngine en = EngineFactory.GetEngine();
		try
		{
			en.SetBmp(args[0], 1);
			Console.WriteLine("rotation: {0}, skew: {1:F3} rad", en.AutoRotate(), en.AutoSkew());
			ILayoutList list = en.RecogLayout(en.Rect);
			for (int i = 0; i < list.Count; i++)
			{
				ILayout layout = list[i];
				Console.WriteLine("[{0} {1}] ({2},{3})-({4},{5})", layout.Attribute, layout.strAttr, layout.Left, layout.Top, layout.Right, layout.Bottom);
				for (int row = 0; row < layout.NumOfRow; row++)
				{
					for (int col = 0; col < layout.NumOfCol(row); col++)
					{
						IRegion region = layout[row, col];
						if (region != null)
						{
							Console.WriteLine(region.StrCand);
						}
					}
				}
			}
			return 0;
		}
		catch (IDRException e)
		{
			Console.WriteLine("error {0}: {1}", e.No, e.Message);
			return 1;
		}
		finally
		{
			en.Release();
		}
	}
}
