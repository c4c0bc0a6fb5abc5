/*
 * Carries one intermediate outline and its offset to OnTestOffsetLines handlers, whose signature
 * TestOffsetLinesDelegate defines.
 */
using System;
using MiviTro.Generics;

namespace MiviTro.Geometry.Offset
{
	public static partial class OffsetLines
	{
		class TestOffsetLinesArgs : EventArgs
		{
			gPoints mpoints;
			double moffsetSide;
			internal TestOffsetLinesArgs(gPoints pts, double offset)
			{
				mpoints = pts;
				moffsetSide = offset;
			}
			public gPoints OffsetRegion { get { return mpoints; } }
			public double offsetSide { get { return moffsetSide; } }
		}
		delegate void TestOffsetLinesDelegate(TestOffsetLinesArgs args);
	}
}
