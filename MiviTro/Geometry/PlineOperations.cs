/*
 * Wraps a native polyline geometry module for polyline offset and Boolean combine, converting
 * between Vertexes and flat arrays of x, y, bulge. The module is loaded once when the class
 * initialises, and each wrapper looks up its export by name at call time and does nothing (or
 * returns 0) when the module or the export is missing. Results come back as native buffers: an int
 * array of vertex counts per curve and a flat double array of triples, which ConvertDllResults
 * unpacks into Vertexes and then frees through the module. NewOffset also shifts input toward the
 * origin before the native call and back afterwards, and joins open result pieces into fewer
 * polylines.
 */
using System;

namespace MiviTro.Geometry
{
	public static class PlineOperations
	{
		private const string PLOFFSETDLL_NAME = "MiviTro.PLGeom"; //the name of the Dll
		/// <summary>
		/// IntPtr.Zero here means the module could not be loaded, and every wrapper below checks
		/// for it.
		/// </summary>
		private static IntPtr moduleOffset = Serialize.Activator.DynamicLoadModule(PLOFFSETDLL_NAME, null);

		[Flags]
		[System.Runtime.InteropServices.ComVisible(true)]
		public enum AdvancedAlgorithm
		{
			None = 0,
			UseOffset = 1,
			UseUnion = 2,
		}

		static AdvancedAlgorithm mUseAdvancedAlgorithm = AdvancedAlgorithm.UseOffset;

		public static AdvancedAlgorithm UseAdvancedAlgorithm
		{
			get
			{
				// Whatever value was stored, None is reported while the native module is not
				// loaded.
				if (moduleOffset == IntPtr.Zero)
					return AdvancedAlgorithm.None;
				
				return mUseAdvancedAlgorithm;
			}
			set
			{
				mUseAdvancedAlgorithm = value;
			}
		}

		[Flags]
		internal enum OffsetFlags
		{
			None = 0,
			connectUsingArc = 1,
			dual_offset = 4,

		};


		[System.Runtime.InteropServices.UnmanagedFunctionPointer(System.Runtime.InteropServices.CallingConvention.StdCall)]
		private delegate int ploffset_offset(
			OffsetFlags flags, double precision, double offsetdist,
			double[] verts, int nverts,
			ref IntPtr resultcurves, ref IntPtr retverts);
		
		/// <summary>
		/// Returns the number of result curves, or 0 when the module or its export is missing,
		/// leaving the out buffers as passed.
		/// </summary>
		static int offset(OffsetFlags flags, double precision, double offsetdist,
			double[] verts, int nverts,
			ref IntPtr resultcurves, ref IntPtr retverts)
		{
			if (moduleOffset == IntPtr.Zero)
				return 0;
			
			IntPtr functionPtr = WinMessages.Kernel32.GetProcAddress(moduleOffset, "offset");
			if (functionPtr == IntPtr.Zero)
				return 0;
			
			ploffset_offset XModel = (ploffset_offset)System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(functionPtr, typeof(ploffset_offset));
			return XModel(flags, precision, offsetdist, verts, nverts, ref resultcurves, ref retverts);
		}

		/// <summary>
		/// Native result buffers are released through the module that allocated them.
		/// </summary>
		private static void FREE_offset_data(ref IntPtr data)
		{
			if (moduleOffset == IntPtr.Zero)
				return;
			
			IntPtr functionPtr = WinMessages.Kernel32.GetProcAddress(moduleOffset, "FREE_offset_data");
			if (functionPtr == IntPtr.Zero)
				return;
			
			ploffset_FREE_offset_data XModel = (ploffset_FREE_offset_data)System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(functionPtr, typeof(ploffset_FREE_offset_data));
			XModel(ref data);
		}
		
		[System.Runtime.InteropServices.UnmanagedFunctionPointer(System.Runtime.InteropServices.CallingConvention.StdCall)]
		private delegate void ploffset_FREE_offset_data(ref IntPtr data);
	
		[System.Runtime.InteropServices.UnmanagedFunctionPointer(System.Runtime.InteropServices.CallingConvention.StdCall)]
		private delegate void ploffset_COMBINE(
            Geometry.GpcWrapper.ClippingOperation clipoper, double precision,
            double[] verts1, int nverts1,
            double[] verts2, int nverts2,
            ref int nretcurves, ref int nsubtractedcurves,
            ref IntPtr resultcurves, ref IntPtr retverts, ref IntPtr subtractedcurves, ref IntPtr subtractedverts
            );
		

        private static void COMBINE(Geometry.GpcWrapper.ClippingOperation clipoper, double precision,
           double[] verts1, int nverts1,
           double[] verts2, int nverts2,
           ref int nretcurves, ref int nsubtractedcurves,
           ref IntPtr resultcurves, ref IntPtr retverts, ref IntPtr subtractedcurves, ref IntPtr subtractedverts)
		{
			if (moduleOffset == IntPtr.Zero)
				return;
			
			IntPtr functionPtr = WinMessages.Kernel32.GetProcAddress(moduleOffset, "COMBINE");
			if (functionPtr == IntPtr.Zero)
				return;
			
			ploffset_COMBINE XModel = (ploffset_COMBINE)System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(functionPtr, typeof(ploffset_COMBINE));
			XModel(clipoper, precision, verts1, nverts1, verts2, nverts2, ref nretcurves, ref nsubtractedcurves, ref resultcurves, ref retverts, ref subtractedcurves, ref subtractedverts);
		}

        public static Generics.vdArray<Vertexes> Combine(Vertexes pl1, Vertexes pl2, Geometry.GpcWrapper.ClippingOperation oper, double precision, out Generics.vdArray<Vertexes> out_subtractedcurves)
		{
			out_subtractedcurves = null;
			// The results are 2D, so they all get the elevation of pl1's first vertex.
			double Z = pl1[0].z;
			// Both inputs are forced closed, since the clipping operation works on regions.
			double[] doublerVerts1 = VertexesToDoubleArray(pl1, precision, true);
            double[] doublerVerts2 = VertexesToDoubleArray(pl2, precision, true);
            
			int nretcurves = 0, nsubtractedcurves = 0;
			IntPtr resultcurves = IntPtr.Zero, retverts = IntPtr.Zero, subtractedcurves = IntPtr.Zero, subtractedverts = IntPtr.Zero;
			
            // Each triple is x, y, bulge, so the vertex count is the array length divided by
            // three.
            COMBINE(oper, precision, doublerVerts1, doublerVerts1.Length / 3, doublerVerts2, doublerVerts2.Length / 3, ref nretcurves, ref nsubtractedcurves, ref resultcurves, ref retverts, ref subtractedcurves, ref subtractedverts);

            // If COMBINE is not reached, both counts stay 0 and both returned collections are
            // null.
            Generics.vdArray<Vertexes> ret = ConvertDllResults(nretcurves, ref resultcurves, ref retverts, Z, precision);
            out_subtractedcurves = ConvertDllResults(nsubtractedcurves, ref subtractedcurves, ref subtractedverts, Z, precision);

            return ret;
		}

		/// <param name="makeclosed">If true Pline will be forced to be closed and checked with the help of precise</param>
		internal static double[] VertexesToDoubleArray(Vertexes in_verts, double precision, bool makeclosed = false)
		{
			//remove equal points from the input polyline and check for collinear points 
			Vertexes vertexes = new Vertexes(in_verts);
			// A copy is edited, so the caller's vertexes are not changed.
			if (makeclosed) vertexes.makeClosed();
			foreach (Vertex w in vertexes)
				w.z = 0.0;

			// A polyline closed within precision gets its last vertex snapped exactly onto its
			// first, so the native code sees an exact closure.
			if (vertexes.IsClosed(precision))
			{
				Vertex wl = vertexes[vertexes.Count - 1];
				wl.x = vertexes[0].x;
				wl.y = vertexes[0].y;
				wl.z = vertexes[0].z;
			}

			vertexes.RemoveEqualPoints(precision);
			// Collinear points are kept only for open input when the global offset flags ask to
			// keep in-line points.
			if (makeclosed || ((Offset.OffsetStatic.OffsetFlags & MiviTro.Geometry.Offset.OffsetStatic.OffsetFlag.TryKeepInLinePoints) == 0))
				vertexes.RemoveInLinePoints(precision);
			vertexes.NormalizeBulges();

			//connect to a double* array to send byte reference
			double[] doublerVerts = new double[vertexes.Count * 3];
			int i = 0;
			for (int j = 0; j < vertexes.Count; j++)
			{
				Vertex wd = vertexes[j];
				doublerVerts[i++] = wd.x;
				doublerVerts[i++] = wd.y;
				doublerVerts[i++] = wd.Bulge;
			}
			return doublerVerts;
		}


        internal static unsafe Generics.vdArray<Vertexes> ConvertDllResults(int nretcurves, ref IntPtr resultcurves, ref IntPtr retverts, double elevation, double precision)
		{
            Generics.vdArray<Vertexes> ret = null;
			if (nretcurves > 0)
			{
                ret = new Generics.vdArray<MiviTro.Geometry.Vertexes>();
				int index = 0;
				// resultcurves holds one int vertex count per curve; retverts holds all curves'
				// triples back to back, walked by a running index.
				double* pRetVerts = (double*)retverts.ToPointer();
				int* pResultCurves = (int*)resultcurves.ToPointer();
                for (int j = 0; j < nretcurves; j++)
                {
                    Vertexes wErts = new Vertexes();
                    for (int i = 0; i < pResultCurves[j]; i++)
                    {
                        // C# evaluates arguments left to right, so the three increments read x, y
                        // and bulge in that order, and elevation fills z.
                        wErts.Add(pRetVerts[index++], pRetVerts[index++], elevation, pRetVerts[index++]);
                    }

                    if (wErts.Count > 2)        //if closed remove overlapping points from close.....
                    {
                        // A closed result whose second vertex repeats at the second-to-last place
                        // has one overlapping vertex at each end, so its first and last vertices
                        // are removed.
                        if (wErts.IsClosed(precision))
                            if (wErts[1].AreEqual(wErts[wErts.Count - 2], precision))
                            {
                                wErts.RemoveAt(0);
                                wErts.RemoveAt(wErts.Count - 1);
                            }
                    }
                    ret.AddItem(wErts);
                }
			}
			// Both buffers are freed even when no curves were returned.
			FREE_offset_data(ref resultcurves);
			FREE_offset_data(ref retverts);
			return ret;
		}

		internal static int NewOffset( OffsetFlags flags,double precision, Vertexes in_verts, double offset, out Generics.vdArray<Vertexes> ret)
		{
			ret = null;
			double elevation = in_verts[0].z;
			// The offset input is not forced closed, so open polylines stay open.
			double[] doublerVerts = VertexesToDoubleArray(in_verts,precision,false);

            //I have to find mass center to move the pline to origin so to reduce numercis  
            //ok find the mass center
            double massx = 0, massy = 0;


            for (int i = 0; i < doublerVerts.Length; i += 3)
            {
                massx += doublerVerts[i];
                massy += doublerVerts[i + 1];

            }
            // The vertex centroid is rounded to whole units and subtracted, so the native code
            // works on small coordinates; e.g. an average of (1000.4, 2000.6) shifts by (1000,
            // 2001).
            massx /= (doublerVerts.Length / 3); massy /= (doublerVerts.Length / 3);

            massx = Math.Round(massx); massy = Math.Round(massy);

            for (int i = 0; i < doublerVerts.Length; i += 3)
            {
                doublerVerts[i] -= massx;
                doublerVerts[i + 1] -= massy;
            }


			IntPtr resultcurves = IntPtr.Zero, retverts = IntPtr.Zero;
			// Returns 0 and leaves ret null when the native offset is unavailable.
			int nretcurves = PlineOperations.offset(flags, precision, offset, doublerVerts, doublerVerts.Length / 3, ref resultcurves, ref retverts);
            //added this to offset back the vertices to its real location
            ret = ConvertDllResults(nretcurves, ref resultcurves, ref retverts, elevation, precision);

            // Adds the same rounded shift back to every result vertex.
            if (ret != null)
            {
                foreach (Vertexes w in ret)
                {
                    foreach (Vertex v in w)
                    {
                        v.x = v.x + massx;
                        v.y = v.y + massy;

                    }
                }
            }
            #region code to make a single figure
            // Only runs when the first result is open and there is more than one result; closed
            // results are passed over and left as they are.
            if (ret != null && ret.Count > 1 && !ret[0].IsClosed())
            {
                //make all the open plines to one single open pline !!!
                //start check from last offset Pline
                int start=0;
                bool anyJoined = false;
                for (int i = 1; i < ret.Count; i++)
                {

                    Vertexes ver = ret[i];
                    if (!ver.IsClosed())
                    {

                        // Each open piece is joined onto the current target; when a join fails,
                        // that piece becomes the new target for the pieces after it.
                        Vertexes jVer = Vertexes.Join(ret[start], ver);
                        if (jVer!=null)
                        {
                            ret[start] = jVer;
                            // Emptied pieces are dropped in the copy below instead of being
                            // removed while iterating.
                            ver.RemoveAll();

                            anyJoined = true;

                        }
                        else
                        { start = i;  }
                    }



                }
                if (anyJoined)
                {
                    Generics.vdArray<Vertexes> retClone = new Generics.vdArray<MiviTro.Geometry.Vertexes>();
                    foreach (Vertexes ver1 in ret)
                    {

                        if (ver1.Count != 0)
                            retClone.AddItem(ver1);

                    }
                    ret = retClone;
                    // After joining, the returned count is the number of remaining polylines, not
                    // the native count.
                    nretcurves = ret.Count;

                }
            }
            #endregion
            return nretcurves;
		}
	}
}
