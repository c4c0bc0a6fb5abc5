/*
 * Renderer subclass whose line, polyline and infinite-line overrides draw nothing, while string,
 * solid polygon, face and polyface calls pass straight to the base vdRender; TransformUV maps a
 * point through two matrices into texture space.
 */
using MiviTro.Geometry;
using MiviTro.Render;
using MiviTro.Serialize;

namespace RenderFormats
{
        class VertexShader:vdRender
        {
            /// <summary>
            /// Transforms p0 by _w2ecs into uv0, then by tmat. tmat counts as perspective when A22
            /// is not 1, or when A30 and A31 are nonzero while A33 is not 1. Otherwise z is zeroed
            /// before the tmat step; afterwards x and y are divided by z when it is nonzero, and z
            /// is set to 1.
            /// </summary>
            internal static void TransformUV(Matrix _w2ecs,Matrix tmat, gPoint p0, ref gPoint uv0)
            {
                _w2ecs.TransformPt(p0, uv0);
                var persp = tmat.A22 != 1 || (tmat.A30 != 0 && tmat.A31 != 0 && tmat.A33 != 1);
                if (!persp) uv0.z = 0;
                tmat.TransformRefPt(ref uv0);
                if (!persp)
                {
                    if (!Globals.AreEqual(uv0.z, 0)) { uv0.x /= uv0.z; uv0.y /= uv0.z; }
                    uv0.z = 1;
                }
            }

			

			public override void DrawLine(object sender, gPoint sp, gPoint ep)
            {

            }

            public override void DrawPLine(object sender, gPoints points)
            {

            }
			
			public override void DrawInfinityLine(object sender, gPoint basept, Vector direction, bool isRay)
			{

			}

			public override void DrawString(object sender, grTextStyle style, grTextStyleExtra extra, string str, Box textBox)
            {
                base.DrawString(sender, style, extra, str, textBox);
            }

            public override void DrawPLine(object sender, gPoints points, double thickness, PolylineFlag plineFlag)
            {

            }


			public override void DrawSolidPolygon(object sender, gPoints inpoints, PolygonType ptype)
			{
				base.DrawSolidPolygon(sender, inpoints, ptype);
			}

			public override void DrawFace4(object sender, gPoint p1, gPoint p2, gPoint p3, gPoint p4, bool visible1, bool visible2, bool visible3, bool visible4)
			{
				base.DrawFace4(sender, p1, p2, p3, p4, visible1, visible2, visible3, visible4);
			}

			public override DrawStatus DrawPolyface(object sender, Int32Array FaceList, gPoints VertexList)
			{
				return base.DrawPolyface(sender, FaceList, VertexList);
			}

        }
}
