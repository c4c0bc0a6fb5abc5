/*
 * Keeps a vdRender together with a gPoint named moveToPt.
 */
using MiviTro.Geometry;
using MiviTro.Render;

namespace IxreNia {
	internal class RenderEx
	{
		private vdRender mRender = null;
		public vdRender OriginalRender { get { return mRender; } }
		public gPoint moveToPt = new gPoint();
		public RenderEx(vdRender render) { mRender = render; }
	}
}
