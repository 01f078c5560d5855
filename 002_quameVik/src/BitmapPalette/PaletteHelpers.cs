/*
 * Static helpers that read palette data and pixel layout from System.Drawing bitmaps.
 * ExtractPalette sizes an entry array from the bit depth that GetBitsPerPixel reports, then copies
 * the red, green and blue of each palette color into it, dropping alpha. CopyToFixedPalette pads
 * such an array to 256 slots, and MatchesColor compares one entry with a Color on the same three
 * channels. The object-typed members cast their argument to Bitmap, BitmapData or Image and
 * forward to LockBits, Stride or Height.
 */
namespace BitmapPalette
{
	//----------------------------------------------------------
	[Metadata.CreditAttribute("Doe, Jane")]
	internal static class PaletteHelpers
	{
		//--------------------------------------------------------------
		[
			System.Runtime.CompilerServices.MethodImpl(
				System.Runtime.CompilerServices.MethodImplOptions.NoInlining)
		]
		public static bool MatchesColor(
			BinaryLayout.ColorBytes entry,
			System.Drawing.Color color)
		{
			// Alpha is not compared, so colors differing only in transparency count as a match.
			return ((entry.Red == color.R) && (entry.Green == color.G) && (entry.Blue == color.B));
		}
		//--------------------------------------------------------------
		[
			System.Runtime.CompilerServices.MethodImpl(
				System.Runtime.CompilerServices.MethodImplOptions.NoInlining)
		]
		public static BinaryLayout.ColorBytes[] CopyToFixedPalette(
			BinaryLayout.ColorBytes[] entries)
		{
			// The size is fixed at 256 whatever the input length; slots past the input keep their
			// default value, and an input longer than 256 makes the copy throw.
			BinaryLayout.ColorBytes[] result = new BinaryLayout.ColorBytes[256];
			for (int index = 0; index < entries.Length; index = index + 1)
			{
				result[index] = entries[index];
			}
			return result;
		}
		//--------------------------------------------------------------
		[
			System.Runtime.CompilerServices.MethodImpl(
				System.Runtime.CompilerServices.MethodImplOptions.NoInlining)
		]
		public static BinaryLayout.ColorBytes[] ExtractPalette(
			System.Drawing.Bitmap bitmap)
		{
			int bitsPerPixel = GetBitsPerPixel(bitmap.PixelFormat);
			int count = 0;
			// A depth of 0, which GetBitsPerPixel returns for unlisted formats, also passes this
			// test and gives 1 << 0 = 1 entry.
			if (bitsPerPixel <= 8)
			{
				// For example, 1 bpp gives 2 entries, 4 bpp gives 16 and 8 bpp gives 256; deeper
				// formats keep count at 0.
				count = 1 << bitsPerPixel;
			}
			BinaryLayout.ColorBytes[] entries = new BinaryLayout.ColorBytes[count];
			System.Drawing.Color[] colors = bitmap.Palette.Entries;
			// The loop runs over the bitmap's own palette length rather than count, so entries
			// beyond the palette stay at their default.
			for (int index = 0; index < colors.Length; index = index + 1)
			{
				entries[index].Red = colors[index].R;
				entries[index].Green = colors[index].G;
				entries[index].Blue = colors[index].B;
			}
			return entries;
		}
		//--------------------------------------------------------------
		[
			System.Runtime.CompilerServices.MethodImpl(
				System.Runtime.CompilerServices.MethodImplOptions.NoInlining)
		]
		public static int GetBitsPerPixel(
			System.Drawing.Imaging.PixelFormat pixelFormat)
		{
			switch (pixelFormat)
			{
				case System.Drawing.Imaging.PixelFormat.Format1bppIndexed:
					return 1;
				case System.Drawing.Imaging.PixelFormat.Format4bppIndexed:
					return 4;
				case System.Drawing.Imaging.PixelFormat.Format8bppIndexed:
					return 8;
				case System.Drawing.Imaging.PixelFormat.Format16bppRgb555:
				case System.Drawing.Imaging.PixelFormat.Format16bppRgb565:
				case System.Drawing.Imaging.PixelFormat.Format16bppArgb1555:
				case System.Drawing.Imaging.PixelFormat.Format16bppGrayScale:
					return 16;
				case System.Drawing.Imaging.PixelFormat.Format24bppRgb:
					return 24;
				case System.Drawing.Imaging.PixelFormat.Format32bppRgb:
				case System.Drawing.Imaging.PixelFormat.Format32bppArgb:
				case System.Drawing.Imaging.PixelFormat.Format32bppPArgb:
					return 32;
				case System.Drawing.Imaging.PixelFormat.Format64bppArgb:
				case System.Drawing.Imaging.PixelFormat.Format64bppPArgb:
					return 64;
				default:
					// Any format not listed, including indexed ones with other depths, maps to 0.
					return 0;
			}
		}
		//--------------------------------------------------------------
		[
			System.Runtime.CompilerServices.MethodImpl(
				System.Runtime.CompilerServices.MethodImplOptions.NoInlining)
		]
		internal static object LockBitmapBits(
			object bitmap,
			System.Drawing.Rectangle rectangle,
			System.Drawing.Imaging.ImageLockMode lockMode,
			System.Drawing.Imaging.PixelFormat pixelFormat)
		{
			// The returned BitmapData keeps the bits locked until it is passed to the bitmap's
			// UnlockBits.
			return ((System.Drawing.Bitmap)bitmap).LockBits(rectangle, lockMode, pixelFormat);
		}
		//--------------------------------------------------------------
		[
			System.Runtime.CompilerServices.MethodImpl(
				System.Runtime.CompilerServices.MethodImplOptions.NoInlining)
		]
		internal static int GetStride(
			object bitmapData)
		{
			// Stride is the byte length of one row including padding, and it is negative when the
			// rows are stored bottom-up.
			return ((System.Drawing.Imaging.BitmapData)bitmapData).Stride;
		}
		//--------------------------------------------------------------
		[
			System.Runtime.CompilerServices.MethodImpl(
				System.Runtime.CompilerServices.MethodImplOptions.NoInlining)
		]
		internal static int GetHeight(
			object image)
		{
			return ((System.Drawing.Image)image).Height;
		}
		//--------------------------------------------------------------
	}
	//----------------------------------------------------------
}
