/*
 * Exposes a section clip over COM by reading and writing a wrapped MiviTro vdSectionClip, which is
 * held in the inherited mObj field. Each property goes straight to that object.
 */
using IxveVo;
using MiviTro.Professional.vdObjects;
using MiviTro.Geometry;

namespace IxreNia
{
	[System.Runtime.InteropServices.GuidAttribute("D789FB9b-0ACA-405e-AF6A-44D5D7CC2120")]
	[System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)]
	[System.Runtime.InteropServices.ComDefaultInterfaceAttribute(typeof(IxveVo.vdSectionClip))]
	[System.Runtime.InteropServices.ComVisibleAttribute(true)]
	public class cvdSectionClip : cvdObject, IxveVo.vdSectionClip
	{
		#region vdSectionClip Memebrs


		/// <summary>
		/// Internal only, so instances come from code that already has the underlying clip.
		/// </summary>
		internal cvdSectionClip(MiviTro.Professional.vdObjects.vdSectionClip wrapObj)
		{
			mObj = wrapObj;
		}

		internal MiviTro.Professional.vdObjects.vdSectionClip Wrapper
		{
			get
			{
				return (MiviTro.Professional.vdObjects.vdSectionClip)mObj;
			}
		}

		public string Name
		{
			get
			{
				return Wrapper.Name;
			}

			set
			{
				Wrapper.Name = value;
			}
		}

		public IxveVo.vdxyz OriginPoint
		{
			get
			{
				return new cvdxyz(Wrapper.OriginPoint);
			}

			set
			{
				Wrapper.OriginPoint = ((cvdxyz)value).Wrapper;
			}
		}

		public IxveVo.vdxyz Direction
		{
			get
			{
				// Copies the components into a new gPoint, so editing the returned vdxyz does not
				// change the clip's direction.
				return new cvdxyz(
						new gPoint(Wrapper.Direction.x,Wrapper.Direction.y,Wrapper.Direction.z)
					);
			}

			set
			{
				// The value must be a cvdxyz; its point becomes a new Vector.
				MiviTro.Geometry.Vector vec = new MiviTro.Geometry.Vector(((cvdxyz)value).Wrapper);
				Wrapper.Direction = vec;
			}
		}

		public bool Enable
		{
			get
			{
				return Wrapper.Enable;
			}

			set
			{
				Wrapper.Enable = value;
			}
		}

		#endregion
	};
}
