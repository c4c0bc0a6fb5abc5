/*
 * Collects clipping planes for one object and writes them as a single clipped_by block, with one
 * plane line per entry giving its A, B, C normal and D offset. Nothing is written and false is
 * returned when the writer is null or the list is empty.
 */
using System.Collections.Generic;
using MiviTro.Geometry;
using System.IO;

namespace vdRay
{
	class Planes: List<PovPlane>
	{
		public Planes():base()
		{
		}

		public bool Write(StreamWriter file)
		{
			if (file != null)
			{
				if (this.Count > 0)
				{
					file.Write("\n");
                    file.Write("    clipped_by\n");
					file.Write("    {\n");
					foreach (PovPlane p in this)
						file.Write("    plane { <" + p.A.ToString("G", vdRayComponent.Culture) + ", " + p.B.ToString("G", vdRayComponent.Culture) + ", " + p.C.ToString("G", vdRayComponent.Culture) + ">, " +
							p.D.ToString("G", vdRayComponent.Culture) + " }\n");
					file.Write("    }\n");
					return true;
				}
			}
			return false;
		}
	}
}
