namespace vdRay
{
	using System.Runtime.InteropServices;
	using MiviTro.Geometry;

	/// <summary>
	/// Represents a position with the direction which is used for Batch mode
	/// </summary>
	[ClassInterfaceAttribute(ClassInterfaceType.None)]
	[GuidAttribute("27EC0A6A-E387-41AB-BE7F-BDB0850BEDB2")]
	[ComVisible(true)]
	[ComDefaultInterface(typeof(IvdPointView))]
	public class vdPointView : IvdPointView
	{
		/// <summary>
		/// The default view has its position and direction from the parameterless constructors of
		/// gPoint and Vector.
		/// </summary>
		private MiviTro.Geometry.gPoint mcameraposition = new MiviTro.Geometry.gPoint();
		private MiviTro.Geometry.Vector mtargetDirection = new MiviTro.Geometry.Vector();
		private double mTwistAngle = 0;
		
		/// <summary>
		/// Creates an instance of <see cref="vdPointView"/> 
		/// </summary>
		public vdPointView()
		{
		}

		/// <summary>
		/// Creates an instance of <see cref="vdPointView"/> 
		/// </summary>
		/// <param name="cameraposition">The new cameraposition</param>
		/// <param name="targetDirection">The new targetDirection</param>
		public vdPointView(MiviTro.Geometry.gPoint cameraposition, MiviTro.Geometry.Vector targetDirection)
		{
			// Keeps the given objects rather than copies, so later changes to them move this view.
			this.mcameraposition = cameraposition;
			this.mtargetDirection = targetDirection;
		}

		/// <summary>
		/// Creates an instance of <see cref="vdPointView"/> 
		/// </summary>
		/// <param name="cameraposition">The new cameraposition</param>
		/// <param name="targetPosition">The target position the camera looks at</param>
		public vdPointView(MiviTro.Geometry.gPoint cameraposition, MiviTro.Geometry.gPoint targetPosition)
		{
			this.mcameraposition = cameraposition;
			// Direction is the vector from the camera position to the target, so the target point
			// itself is not kept.
			this.mtargetDirection = new Vector(cameraposition, targetPosition);
		}

		/// <summary>
		/// Gets/Sets the cameraposition
		/// </summary>
		public MiviTro.Geometry.gPoint CameraPosition
		{
			get{return mcameraposition;}
			set{mcameraposition = value;}
		}
		
		/// <summary>
		/// Gets/Sets the targetDirection CameraDirection
		/// </summary>
		public MiviTro.Geometry.Vector TargetDirection
		{
			get{return mtargetDirection;}
			set{mtargetDirection = value;}
		}

        /// <summary>
        /// Gets / Sets the twist angle
        /// </summary>
        public double TwistAngle
        {
            get { return mTwistAngle; }
            set { mTwistAngle = value; }
        }

	}
}
