/*
 * Stores a rectangle as left, top, right and bottom edges and derives Width and Height by
 * subtraction; the CSRect constructor and Set convert from origin plus size, e.g. top 20 and
 * height 8 give bottom 28.
 */
namespace IdrEngine
{
	public class IDRRect : IIDRRect
	{
		public IDRRect()
		{
			left = 0;
			top = 0;
			right = 0;
			bottom = 0;
		}
		public IDRRect(ref CSRect rect)
		{
			Set(ref rect);
		}
		public IDRRect(ref IIDRRect rect)
		{
			left = rect.Left;
			top = rect.Top;
			right = rect.Right;
			bottom = rect.Bottom;
		}
		/// <summary>
		/// Takes edges, not sizes: x2 and y2 are stored directly as right and bottom.
		/// </summary>
		public IDRRect(int x0,int y0,int x2,int y2)
		{
			left = x0;
			top = y0;
			right = x2;
			bottom = y2;
		}

		public void Set(ref CSRect rect)
		{
			left = rect.left;
			top = rect.top;
			right = rect.left + rect.width;
			bottom = rect.top + rect.height;
		}

		public int Width
		{
			get
			{
				return right-left;
			}
		}
		public int Height
		{
			get
			{
				return bottom-top;
			}
		}
		public int Left
		{
			get
			{
				return left;
			}
		}
		public int Top
		{
			get
			{
				return top;
			}
		}
		public int Right
		{
			get
			{
				return right;
			}
		}
		public int Bottom
		{
			get
			{
				return bottom;
			}
		}

		private int left;
		private int top;
		private int right;
		private int bottom;
	}
}
