using System;
using System.Runtime.InteropServices;
using System.Drawing;
using MiviTro.Geometry;
using MiviTro.Render;

namespace MiviTro.Actions
{
	#region ActionGetPoint Class
	/// <summary>
	/// Implements a Programm API action to <see cref="ActionDispatcher"/> class.
	/// It Ask for user to enter a point or parse a command like {d,d},{d,d&lt;d}
	/// or @d,@d,@d or @d&lt;d in the input parameter of Value Property.
	/// </summary>
	/// <example>
    /// <code lang="C#">
    /// <![CDATA[
	/// vdActions actions = vdBaseView1.ActionDispatcher.ActionLibrary;
	/// actions.Add("GetPointMy", new MiviTro.Actions.ActionGetPoint());
	/// actions["GetPointMy"].Value = new gPoint(1.2,1.2,1.2);
	/// Action.ShowAction("GetPointMy");//Ask for user to type a value point with defaultvalue 1.2,1.2,1.2
	/// -or-
	/// Action.ShowAction("GetPointMy",new vdCommandLine("2.3,3.3"));//Ask for user to parse a point value 2.3,3.3 default z coordinate comes from property Value
	/// -or-
	/// Action.ShowAction("GetPointMy",new vdCommandLine("@2<30"));//Ask for user to parse a point using the other radial cordinates (e.g. current mouse point + polar coordinate of 2 unit at 30 deg angle)
	/// -or-
    /// Action.ShowAction("GetPointMy",new vdCommandLine("@2.5,2.4,.3"));//Ask for user to parse a point using cartesian delta coordinates x+2.5,y+2.4,z+.3 based on the current mouse point
	/// ]]>
	/// </code>
	/// </example>
	[ClassInterface(ClassInterfaceType.None), ComVisible(true)]
	[ComDefaultInterface(typeof(IBaseAction))]
	[Guid("03D73975-A34B-48ef-96F9-0B132F5F2099")]
	public class ActionGetPoint	: BaseAction
	{
		/// <summary>
		/// {Obsolete}. User Waiting always return trur.
		/// </summary>
		public override bool UserWaiting
		{
			get 
			{
				return true;
			}
		}

		/// <summary>
		/// Always return true
		/// </summary>
		public override bool WaitingPoint
		{
			get 
			{
				return true;
			}
		}


		/// <summary>
		/// Default constructors.
		/// </summary>
		public ActionGetPoint() : base() 
		{
			this.ValueTypeProp = valueType.POINT;
		}
		/// <summary>
		/// Just triggers if a mouse button is up
		/// </summary>
		/// <param name="e">MouseEventArgs</param>
		public override void MouseUp(System.Windows.Forms.MouseEventArgs e)
		{
			base.MouseUp (e);
			// On touch screens the point is taken on button release, and only when the press lies
			// inside the visible render area.
			if (!(IsTouchScreen && IsVisible && this.Render != null && ContainsMouse(e)))
				return;

            if (e.Button == System.Windows.Forms.MouseButtons.Right)
            {
                // A right click accepts the default value when there is one; otherwise it cancels
                // the action.
                if (this.mDefaultValue != null)
                {
                    mUserValue = mDefaultValue;
                    FinishAction(this);
                }
                else
                {
                    CancelAction(this);
                    return;
                }
		    }
            else
            {
                if (UpdateApparentEntity())
                    return;

                OsnapMode m = GetOsnapMode();

                // With OsnapsOnly active, snapping supported, and an enabled snap mode, a click
                // that does not land on a snap point is ignored instead of finishing.
                if ((AcceptedPoints & AcceptedPointsFlag.OsnapsOnly) == AcceptedPointsFlag.OsnapsOnly && SupportOsnaps)
                    if ((m & OsnapMode.DISABLE) != OsnapMode.DISABLE)
                        if (m != OsnapMode.NONE)
                            if (!HasOsnapPoint)
                                return;
                FinishAction(this);
            }
        }
        /// <summary>
        /// Just triggers if a mouse button is down
        /// </summary>
        /// <param name="e">MouseEventArgs</param>
        public override void MouseDown(System.Windows.Forms.MouseEventArgs e)
		{
			base.MouseDown (e);

			if (e.Button == System.Windows.Forms.MouseButtons.Right)
			{
				if (this.mDefaultValue != null)
				{
					this.mUserValue = this.mDefaultValue;
					FinishAction(this);
				}
				else
				{
					CancelAction(this);
					return;
				}
			}

			if (e.Button != System.Windows.Forms.MouseButtons.Left)
				return;

			// On touch screens a left press finishes only in single-click mode; other touch input
			// is left to MouseUp.
			if (IsTouchScreen && !IsSingleClkActionPoint)
				return;
	
			// A true result means the click was used up by the apparent-entity selection, so no
			// point is taken.
			if (UpdateApparentEntity())
				return;

            OsnapMode m = GetOsnapMode();

			if ((AcceptedPoints&AcceptedPointsFlag.OsnapsOnly)==AcceptedPointsFlag.OsnapsOnly && this.SupportOsnaps)
				if ((m & OsnapMode.DISABLE)!=OsnapMode.DISABLE)
					if (m!=OsnapMode.NONE)
						if(!this.HasOsnapPoint)
							return;
				
			FinishAction(this);
		}
		/// <summary>
		/// Processes keyboard commands.
		/// </summary>
		/// <param name="e"></param>
		public override void KeyDown(System.Windows.Forms.KeyEventArgs e)
		{
			base.KeyDown (e);
			// Enter accepts the default only when one is set; with no default the key does nothing
			// here.
			if (e.KeyValue==13)
			{
				if (this.mDefaultValue!=null)
				{
					this.mUserValue=this.mDefaultValue;
					FinishAction(this);
					return;
				}
			}
			// Escape cancels the action.
			if (e.KeyValue==27)
			{
				CancelAction(this);
			}
		}
		/// <summary>
        /// Gets the output value. 
        /// It returns a <see cref="MiviTro.Geometry.gPoint"/> value
		/// </summary>
		public override object Value
		{
			get
			{
				gPoint tmp=base.Value as gPoint;
				if (tmp != null)
				{
					if (this.ValuePointCS == ValuePointCoordinateSystem.User)//gives you a value in the user coordinate system
					{
						// The value is held in world coordinates and, for the User system, is
						// moved through the inverse matrix onto the user XY plane before being
						// transformed back out.
						Matrix user2World=this.RaiseOnWorldToUserMatrix();
						Matrix world2User=user2World.GetInvertion();
						// Only a picked point with no explicit Z is projected onto the user plane;
						// typed points and points that carry Z keep their own Z.
						if ((!this.HasPointZValue && !this.IsParsed))
							tmp=Globals.getPlaneZatXY(world2User,tmp);
						tmp=user2World.Transform(tmp);                        
					}
					else if (this.ValuePointCS == ValuePointCoordinateSystem.RenderView)//gives you a value in the render coordinate system 
					{
						tmp=Render.CurrentMatrix.Transform(tmp);
					}										
					return tmp;
				}
				return base.Value;
			}
		}
		/// <summary>
		/// Parses a user string.
		/// Implemented formats are: d,d or d,d,d or @d,@d or @d,@@d or @d&lt;d
        /// defined the <see cref="LUnits"/> and
        /// <see cref="AUnits"/> flags into lunits
        /// and aunits parameter
	    /// </summary>
	    /// <example>
        /// example using the <see cref="ActionDispatcher"/>
        /// <code>
        /// //inside a render control-->
        /// vdCommandLine commandLine=new vdCommandLine(...);
        /// ActionDispatcher.ShowAction("GetPoint",commandLine);               
        /// </code>
        /// </example>
        public override bool Parse(string value,Matrix user2world, LUnits lunits, AUnits aunits)
		{
			if (!this.IsStarted)
				return false;

			if (!this.UserWaiting)
				return false;

			// The base parser is tried first; when it takes the text, the action finishes at once
			// and the point formats below are never read.
			if(base.Parse(value, user2world,lunits, aunits))
			{
				this.mIsParsed=true;
				this.FinishAction(this);
				return true;
			}

			switch(this.ValueTypeProp)
			{
				case valueType.POINT:
				case valueType.DISTANCE:
				case valueType.POINT|valueType.DISTANCE:
				case valueType.ANGLE:
				case valueType.POINT|valueType.ANGLE:                
				case valueType.POINT|valueType.STARTUP:
				case valueType.POINT|valueType.FILTERPOINT_Y:
				case valueType.POINT|valueType.HOLDKEYANDMOUSEINPUT:
				case valueType.POINT|valueType.LOCKTIMER:
	            case valueType.POINT | valueType.SUPPORT_PERSPECTIVEMOD:
	            case valueType.POINT | valueType.IGNORE_OSNAPS:
	            {
					gPoint res_pt= new gPoint();
					if(value.StartsWith("@"))
					{
						value = value.Substring(1);
						if (value.IndexOf('<') == -1)
						{
							string[] coords = value.Split(new char[]{','});
							// A relative cartesian entry needs at least two values; a single "@5"
							// is rejected instead of being read as an x offset alone.
							if (coords.Length < 2)
								return false;
							if (coords.Length > 0)
								res_pt.x = lunits.LengthFromString(coords[0]);
							if (coords.Length > 1)
								res_pt.y = lunits.LengthFromString(coords[1]);
							if (coords.Length > 2)
								res_pt.z = lunits.LengthFromString(coords[2]);
						}
						else//translation delta in polar coords													
						{
							string[]coords=value.Split(new char[]{'<'});
							if (coords.Length != 2)
								return false;
							double len=lunits.LengthFromString(coords[0]);
							double ang=aunits.AngleFromString(coords[1]);
							res_pt=new gPoint(len* Globals.Cos(ang),len* Globals.Sin(ang));
						}
                        // Relative input is an offset from the current mouse point. That point is
                        // in world space, so it is first moved into user space, where the typed
                        // delta applies, and the result is turned back into world space below.
                        var matrix = user2world.GetInvertion();
						res_pt = matrix.Transform(this.MouseLocation) + res_pt;
					}
					else//absolute coords
					{
                    	string[]coords=value.Split(new char[]{','});
                        // The STARTUP, FILTERPOINT_Y and HOLDKEYANDMOUSEINPUT modes read the whole
                        // text as one coordinate and fill only x, y or z; the other two
                        // coordinates stay 0.
                        if ((this.ValueTypeProp & valueType.STARTUP) == valueType.STARTUP)
                        {
						    var value_ = lunits.LengthFromString(value);
                            res_pt.x = value_;
                        }
                        else if ((this.ValueTypeProp & valueType.FILTERPOINT_Y) == valueType.FILTERPOINT_Y)
                            res_pt.y = lunits.LengthFromString(value);
                        else if ((this.ValueTypeProp & valueType.HOLDKEYANDMOUSEINPUT) == valueType.HOLDKEYANDMOUSEINPUT)
                            res_pt.z = lunits.LengthFromString(value);
                        else if ((this.ValueTypeProp & valueType.LOCKTIMER) == valueType.LOCKTIMER && coords.Length == 2)
                        {
                            res_pt.x = lunits.LengthFromString(coords[0]);
                            res_pt.y = lunits.LengthFromString(coords[1]);
                        }
                        else if ((this.ValueTypeProp & valueType.SUPPORT_PERSPECTIVEMOD) == valueType.SUPPORT_PERSPECTIVEMOD && coords.Length == 2)
                        {
                            res_pt.x = lunits.LengthFromString(coords[0]);
                            res_pt.z = lunits.LengthFromString(coords[1]);
                        }
                        else if ((this.ValueTypeProp & valueType.IGNORE_OSNAPS) == valueType.IGNORE_OSNAPS && coords.Length == 2)
                        {
                            res_pt.y = lunits.LengthFromString(coords[0]);
                            res_pt.z = lunits.LengthFromString(coords[1]);
                        }
                        else 
                        {							
							// The angle check comes before the distance check, so when both flags
							// are set a single value is read as an angle.
							if (coords.Length == 1 && (this.ValueTypeProp & valueType.ANGLE) == valueType.ANGLE)//we have just parse an angle
                            {
								this.mUserValue=aunits.AngleFromString(coords[0]);
								this.mIsParsed=true;
								this.FinishAction(this);
								return true;
							}
							if (coords.Length == 1 && (this.ValueTypeProp & valueType.DISTANCE) == valueType.DISTANCE)//we have just parse a distance
							{
								this.mUserValue=lunits.LengthFromString(coords[0]);
								this.mIsParsed=true;
								this.FinishAction(this);
								return true;
							}
							// A single number with no angle or distance flag is read as a length
							// along the active guide (extension or tracking line); with no usable
							// guide the input is rejected.
							if (coords.Length==1)
							{								
								double len=lunits.LengthFromString(coords[0]);
								Matrix w2u=user2world.GetInvertion();
								OsnapPoint op=this.CurrentOsnap;
								if (op != null && op.Mode == OsnapMode.EXTENSION && op.ObjectSnap is ILineSegment)//hot blue line (extension)
								{
									ILineSegment l=op.ObjectSnap as ILineSegment; 
									// Brings the segment's endpoints from its own entity system
									// through view space into world space so they can be compared
									// with the mouse location, which is also in world coordinates.
									Matrix m1= l.ECSMatrix.GetInvertion() * op.Object2view * this.Render.View2Worldmatrix;
									gPoint ss=m1.Transform(l.StartPoint);
									gPoint ee=m1.Transform(l.EndPoint);
									gPoint src=this.OsnapOrthoMouseLocation;

									// Measures from whichever end of the guide line lies nearer
									// the mouse point, so the typed length runs outward from that
									// end toward the cursor.
									if (src.Distance2D(ss)<src.Distance2D(ee))//start point of line is nearest
										res_pt=w2u.Transform(ss+(new Vector(ss,src)*len));
									else
										res_pt=w2u.Transform(ee+(new Vector(ee,src)*len));
								}
                                else if (!IsPolarTrackOn && !IsOrthoPointFixed && op != null && op.Mode == OsnapMode.TRACK)
								{
                                    // Only single-source tracking can be resolved from one length;
                                    // when a second tracking point (op2) exists the intersection
                                    // is ambiguous, so the text is rejected.
                                    if (!(op.CustomData is OsnapTrackingList.OsnapPointTrackData tr) ||
                                        tr.op2 != null)
									{
                                        return false;
									}
									var tr1 = tr.op1;
                                    if (!tr1.isArc)
                                    {
                                        res_pt = w2u.Transform(tr1.basePtWorld + new Vector(tr1.sangle) * len);
                                    }
									else
									{
										if (tr1.isExtension && tr1.arcflag != 0)
										{
											// Turns the typed length into an arc angle: an arc
											// length divided by the radius gives radians, so a
											// length of 5 on a radius of 10 moves 0.5 along the
											// arc.
											double ang = Globals.FixAngle(len / tr1.radius);
											// arcflag 1 steps forward from the start angle and
											// arcflag 2 steps back from the end angle; any other
											// nonzero value keeps the bare angle from the length.
											if (tr1.arcflag == 1)
												ang = Globals.FixAngle(tr1.sangle + ang);
											else if (tr1.arcflag == 2)
												ang = Globals.FixAngle(tr1.eangle - ang);
											res_pt = w2u.Transform(tr1.basePtWorld.Polar(ang, tr1.radius));
										}
										else
											return false;
									}
								}
								else if(op != null && op.Mode == OsnapMode.EXTENSION)
								{												
									if (op.ReferenceObjectSnap == null)
									{
											if (op.ObjectSnap is ILineSegment)  //darkblue line(extension)
											{
												ILineSegment l=op.ObjectSnap as ILineSegment; 
												Matrix m1= l.ECSMatrix.GetInvertion() * op.Object2World;
												gPoint ss=m1.Transform(l.StartPoint);//start point of lines extension
												gPoint ee=m1.Transform(l.EndPoint);//end point of lines extension
												// Compares against the snap point itself (op), so
												// the extension runs from the nearer endpoint toward
												// the snapped position.
												if (op.Distance3D(ss)<op.Distance3D(ee))
													res_pt=w2u.Transform(ss+(new Vector(ss.GetAngle(op))*len));
												else
													res_pt=w2u.Transform(ee+(new Vector(ee.GetAngle(op))*len));
											}
											else if (op.ObjectSnap is IArcSegment)//darkblue arc(extension)
											{
												double allowDiffAngle=0.0;
												// A full turn in radians, passed by reference as the
												// minimum extension angle for FixArcOsnapExtension.
												double ArcExtensionDefaultMinAngle = Globals.VD_TWOPI;
                                                var d = FixArcOsnapExtension(op, null, ref allowDiffAngle, ref ArcExtensionDefaultMinAngle);
                                                IArcSegment arc = op.ObjectSnap as IArcSegment;
												Matrix m1= arc.ECSMatrix.GetInvertion() * op.Object2World;
												// Moves along the arc from the angle returned by
												// FixArcOsnapExtension; the sign of d sets the
												// direction, and len / Radius turns the typed length
												// into radians.
												res_pt=w2u.Transform(m1.Transform(arc.Center.Polar((Math.Abs(d) + (d < 0 ? -1 : 1) * len / arc.Radius), arc.Radius)));
											}
											else
												return false;
									}
									else
										return false;
								}
								else 
									return false;
							}
							else
							{
								if (coords.Length < 2)
									return false;
								if (coords.Length > 0)
									res_pt.x = lunits.LengthFromString(coords[0]);
								if (coords.Length > 1)
									res_pt.y = lunits.LengthFromString(coords[1]);
								if (coords.Length > 2)
									res_pt.z = lunits.LengthFromString(coords[2]);
							}
						}
                    }
					// Hides the cursor and clears snap markers before the parsed point replaces
					// the live mouse location, so the finished action does not keep stale snap
					// feedback.
					this.Hide();
					this.SetOsnapPoints(null, null);
					// res_pt is in user coordinates here; MouseLocation is kept in world
					// coordinates, and the pixel position is projected from it so mouse and typed
					// input agree.
					this.MouseLocation = user2world.Transform(res_pt);
					this.OrthoPoint=new gPoint(this.MouseLocation);
					gPoint p = this.Render.World2Pixelmatrix.projectTransform(this.MouseLocation);
					// Truncates to whole pixels; fractional screen positions are dropped.
					this.GdiMouseLocation = new System.Drawing.Point((int)p.x, (int)p.y);
					this.mIsParsed=true;
					this.FinishAction(this);
					return true;
				}
				default:
					return false;
			}
		}
	}
	#endregion

	#region ActionGetRefPoint Class
	/// <summary>
	/// Implements a Programm API action for the <see cref="ActionDispatcher"/> class.
	/// It Ask for user to enter a point or parse a command like {d,d}, {d,d&lt;d}, 
	/// @d,@d,@d or @d&lt;d in the input parameter of Value property based on it's default value property or in an other point,DimesionBase, object<br/>
	/// The ValueType property define the valueType.DISTANCE or valueType.ANGLE or valueType.POINT concept.
	/// </summary>
	/// <seealso cref="ValueType"/>
	[ClassInterface(ClassInterfaceType.None), ComVisible(true)]
    [ComDefaultInterface(typeof(IBaseAction))]
    [Guid("E0965CFF-2EEC-49d8-841C-3851B99C28FA")]
	public class ActionGetRefPoint:ActionGetPoint
	{
		/// <summary>
		/// Returns a boolean value on whether the rubber line between the first entered point to the current
		/// mouse point is displayed or not. Virtual. Override this method to change the behaviour of the mentioned rubber line
		/// </summary>
		public virtual bool HideRubberLine
		{
			get
			{
				return false;
			}
		}
		/// <summary>
		/// Default constructors.
		/// </summary>
		public ActionGetRefPoint() : base()  
		{
			this.ValueTypeProp = valueType.REFPOINT;
		}
		/// <summary>
        /// Gets the output value. 
        /// It returns a <see cref="MiviTro.Geometry.gPoint"/>,
        /// a <see cref="Double"/> angle value or a <see cref="Double"/> distance value
        /// </summary>
		public override object Value 
		{
			get 
			{
				// Point modes return the plain point; only the reference modes below turn it into
				// an angle or distance measured from ReferencePoint.
				if ((this.ValueTypeProp&valueType.POINT)==valueType.POINT)
					return base.Value;

				gPoint p1 = base.Value as gPoint;
				if (p1 != null)
				{
					// The reference point is copied so that transforming it into user or view
					// space leaves ReferencePoint itself unchanged.
					gPoint p2 = new gPoint(ReferencePoint);
					if (this.ValuePointCS == ValuePointCoordinateSystem.User)//gives you a value in the user coordinate system
					{
						p2=RaiseOnWorldToUserMatrix().Transform(p2);
					}
					else if (this.ValuePointCS == ValuePointCoordinateSystem.RenderView)//gives you a value in the render coordinate system 
					{
						p2=this.Render.CurrentMatrix.Transform(p2);
					}
					// The angle check comes first, so when both angle and distance flags are set
					// the angle is returned.
					if ((this.ValueTypeProp&valueType.ANGLE)==valueType.ANGLE)
						return Globals.GetAngle(p2,p1);
					if ((this.ValueTypeProp&valueType.DISTANCE)==valueType.DISTANCE)
						return p2.Distance3D(p1);
					
					return p1;
				}
				return base.Value;
			}
		}

	    /// <summary>
	    /// Calls a base action's mousedown event, unless its an touch screen.
	    /// </summary>
	    /// <param name="e">Dialog arguments for mousedown event</param>
        public override void MouseDown(System.Windows.Forms.MouseEventArgs e)
		{
			// Off touch screens the base behaviour applies; on touch screens a press only shows
			// the action so the point is taken on release.
			if (!IsTouchScreen)
			{
				base.MouseDown (e);
				return;
			}
		    if (!IsStarted)
		        return;

		    if (!m_Visible)
                this.Show();
        }
        /// <summary>
        /// Calls a base method.
        /// </summary>
        /// <param name="e"></param>
        public override void MouseUp(System.Windows.Forms.MouseEventArgs e)
        {
            base.MouseUp(e);
        }

	    /// <summary>
	    /// Draw the rubber line. To change this behaviour
	    /// override this method
	    /// </summary>
	    protected override void PureDraw()
		{
			base.PureDraw();

			// The cross and rubber line are drawn only in reference modes, not in plain point
			// mode.
			if ((this.ValueTypeProp&valueType.POINT)==valueType.POINT)	
				return;

			// Sets the colour mix mode for the overlay and restores the previous mode once drawing
			// is done.
			vdglTypes.COLOR_MIX oldmixmode=Render.SetColorMixMode(vdglTypes.COLOR_MIX.Visible);
			DrawCross(this.ReferencePoint);			
			// An empty rubber-band colour also turns the line off, the same as HideRubberLine.
			if (!(this.HideRubberLine || vdRender.IsColorEmpty(Render.GlobalProperties.RubberBandColor)))
			{
				this.Render.PushPenstyle(Render.GlobalProperties.RubberBandColor,true);
				this.Render.DrawLine(this,this.ReferencePoint,this.OrthoPoint);
				this.Render.PopPenstyle();				
			}
			Render.SetColorMixMode(oldmixmode);
		}
		/// <summary>
		/// Parses a user string.
		/// Implemented formats are: d,d or d,d,d or @d,@d or @d,@@d or @d&lt;d
        /// defined the <see cref="LUnits"/> and
        /// <see cref="AUnits"/> flags into lunits
        /// and aunits parameter
	    /// </summary>
	    /// <example>
        /// example using the <see cref="ActionDispatcher"/>
        /// <code>
        /// //inside a render control-->
        /// vdCommandLine commandLine=new vdCommandLine(...);
        /// ActionDispatcher.ShowAction("GetPoint",commandLine);               
        /// </code>
        /// </example>
        public override bool Parse(string value,Matrix user2world,LUnits lunits, AUnits aunits)
		{
			// When the POINT flag is set, parsing is handed entirely to ActionGetPoint and the
			// reference-point logic here is skipped.
			if ((this.ValueTypeProp&valueType.POINT)==valueType.POINT)
				return base.Parse (value, user2world,lunits,aunits);

			if (!this.IsStarted)
				return false;

			if (!this.UserWaiting)
				return false;

			if(base.Parse(value, user2world, lunits, aunits))
			{
				this.mIsParsed=true;
				this.FinishAction(this);				
				return true;
			}

			switch(this.ValueTypeProp)
			{
				case valueType.REFPOINT:
				case valueType.DISTANCE:
				case valueType.REFPOINTDISTANCE:
				case valueType.ANGLE:
				case valueType.REFPOINTANGLE:
				case valueType.REFPOINT|valueType.STARTUP:
				case valueType.REFPOINT|valueType.FILTERPOINT_Y:
				case valueType.REFPOINT|valueType.HOLDKEYANDMOUSEINPUT:
				case valueType.REFPOINT|valueType.LOCKTIMER:
	            case valueType.REFPOINT | valueType.SUPPORT_PERSPECTIVEMOD:
	            case valueType.REFPOINT | valueType.IGNORE_OSNAPS:
	            {
					gPoint res_pt= new gPoint();
					if(value.StartsWith("@"))
					{
						value = value.Substring(1);
						if (value.IndexOf('<') == -1)
						{
							string[] coords = value.Split(new char[]{','});
							if (coords.Length < 2)
								return false;
							if (coords.Length > 0)
								res_pt.x = lunits.LengthFromString(coords[0]);
							if (coords.Length > 1)
								res_pt.y = lunits.LengthFromString(coords[1]);
							if (coords.Length > 2)
								res_pt.z = lunits.LengthFromString(coords[2]);
						}
						else				
						{
							string[]coords=value.Split(new char[]{'<'});
							if (coords.Length!= 2)
								return false;

							double len=lunits.LengthFromString(coords[0]);
							double ang=aunits.AngleFromString(coords[1]);
							res_pt=new gPoint(len* Globals.Cos(ang),len* Globals.Sin(ang));
						}
						this.Hide();
						this.SetOsnapPoints(null, null);
						// Relative entries here are offsets from the reference point, not from the
						// mouse. With no reference point the delta is used as an absolute
						// user-space point.
						if (this.ReferencePoint != null)
							res_pt = user2world.GetInvertion().Transform(ReferencePoint) + res_pt;
						this.MouseLocation = user2world.Transform(res_pt);
						this.OrthoPoint.CopyFrom(this.MouseLocation);
						gPoint p = this.Render.World2Pixelmatrix.projectTransform(this.MouseLocation);
						this.GdiMouseLocation = new System.Drawing.Point((int)p.x, (int)p.y);
						this.mIsParsed=true;
						this.FinishAction(this);

						return true;
					}
					string[] coordsl=value.Split(new char[]{','});
                    if ((this.ValueTypeProp & valueType.STARTUP) == valueType.STARTUP)
                        res_pt.x = lunits.LengthFromString(value);
                    else if ((this.ValueTypeProp & valueType.FILTERPOINT_Y) == valueType.FILTERPOINT_Y)
                        res_pt.y = lunits.LengthFromString(value);
                    else if ((this.ValueTypeProp & valueType.HOLDKEYANDMOUSEINPUT) == valueType.HOLDKEYANDMOUSEINPUT)
                        res_pt.z = lunits.LengthFromString(value);
                    else if ((this.ValueTypeProp & valueType.LOCKTIMER) == valueType.LOCKTIMER && coordsl.Length == 2)
                    {
                        res_pt.x = lunits.LengthFromString(coordsl[0]);
                        res_pt.y = lunits.LengthFromString(coordsl[1]);
                    }
                    else if ((this.ValueTypeProp & valueType.SUPPORT_PERSPECTIVEMOD) == valueType.SUPPORT_PERSPECTIVEMOD && coordsl.Length == 2)
                    {
                        res_pt.x = lunits.LengthFromString(coordsl[0]);
                        res_pt.z = lunits.LengthFromString(coordsl[1]);
                    }
                    else if ((this.ValueTypeProp & valueType.IGNORE_OSNAPS) == valueType.IGNORE_OSNAPS && coordsl.Length == 2)
                    {
                        res_pt.y = lunits.LengthFromString(coordsl[0]);
                        res_pt.z = lunits.LengthFromString(coordsl[1]);
                    }
                    else 
                    {
						if (coordsl.Length == 1 && (this.ValueTypeProp & valueType.ANGLE) == valueType.ANGLE)//we have just parse an angle
                        {
							this.mUserValue=aunits.AngleFromString(coordsl[0]);
							this.mIsParsed=true;
							this.FinishAction(this);
							return true;
						}
						if (coordsl.Length == 1 && (this.ValueTypeProp & valueType.DISTANCE) == valueType.DISTANCE)//we have just parse a distance
						{
							this.mUserValue=lunits.LengthFromString(coordsl[0]);
							this.mIsParsed=true;
							this.FinishAction(this);							
							return true;
						}	
						if (coordsl.Length == 1 && (this.ValueTypeProp&valueType.REFPOINT) == valueType.REFPOINT)
						{
							Matrix w2u=user2world.GetInvertion();
							double len=lunits.LengthFromString(coordsl[0]);
							OsnapPoint op=this.CurrentOsnap;
							if (op != null && op.Mode == OsnapMode.EXTENSION && op.ObjectSnap is ILineSegment)//hot blue line (extension)
							{
                                ILineSegment l = op.ObjectSnap as ILineSegment; 
                                Matrix m1 = l.ECSMatrix.GetInvertion() * op.Object2view * this.Render.View2Worldmatrix;
                                gPoint ss = m1.Transform(l.StartPoint);
                                gPoint ee = m1.Transform(l.EndPoint);
                                gPoint src = this.OsnapOrthoMouseLocation;

                                if (src.Distance2D(ss) < src.Distance2D(ee))//start point of line is nearest
                                    res_pt = w2u.Transform(ss + (new Vector(ss, src) * len));
                                else
                                    res_pt = w2u.Transform(ee + (new Vector(ee, src) * len));
							}
                            else if (!IsPolarTrackOn && !IsOrthoPointFixed && op != null && op.Mode == OsnapMode.TRACK)
                            {
                                if (!(op.CustomData is OsnapTrackingList.OsnapPointTrackData tr) ||
                                       tr.op2 != null)
                                {
                                    return false;
                                }
                                var tr1 = tr.op1;
                                if (!tr1.isArc)
                                {
                                    res_pt= w2u.Transform(tr1.basePtWorld + new Vector(tr1.sangle) * len);
                                }
                                else
                                {
                                    if (tr1.isExtension && tr1.arcflag != 0)
                                    {
                                        double ang = Globals.FixAngle(len / tr1.radius);
                                        switch (tr1.arcflag)
                                        {
                                            case 1:
                                                ang = Globals.FixAngle(tr1.sangle + ang);
                                                break;
                                            case 2:
                                                ang = Globals.FixAngle(tr1.eangle - ang);
                                                break;
                                        }

                                        res_pt = w2u.Transform(tr1.basePtWorld.Polar(ang, tr1.radius));
                                    }
                                    else
                                        return false;
                                }
                            }
                            else if (op != null && op.Mode == OsnapMode.EXTENSION)
							{												
								if (op.ReferenceObjectSnap == null)
								{
										if (op.ObjectSnap is ILineSegment)  //darkblue line(extension)
										{
                                            ILineSegment line = op.ObjectSnap as ILineSegment; 
                                            Matrix m1 = line.ECSMatrix.GetInvertion() * op.Object2World;
                                            gPoint ss = m1.Transform(line.StartPoint);//start point of lines extension											
                                            gPoint ee = m1.Transform(line.EndPoint);//end point of lines extension
                                            if (op.Distance3D(ss) < op.Distance3D(ee))
                                                res_pt = w2u.Transform(ss + (new Vector(ss.GetAngle(op)) * len));
                                            else
                                                res_pt = w2u.Transform(ee + (new Vector(ee.GetAngle(op)) * len));
										}
										else if (op.ObjectSnap is IArcSegment)//darkblue arc(extension)
										{
											double allowDiffAngle=0;
											double ArcExtensionDefaultMinAngle=Globals.VD_TWOPI;

                                            var d = FixArcOsnapExtension(op, null, ref allowDiffAngle, ref ArcExtensionDefaultMinAngle);
                                            IArcSegment arc = op.ObjectSnap as IArcSegment;
											Matrix m1= arc.ECSMatrix.GetInvertion() * op.Object2World;
											res_pt=w2u.Transform(m1.Transform(arc.Center.Polar((Math.Abs(d) + (d < 0 ? -1 : 1) * len / arc.Radius), arc.Radius)));
										}
										else
											return false;
								}
								else
									return false;
							}
							else
							{
                                // With no guide active, a single length is measured from the
                                // reference point toward the current ortho point; for example, a
                                // length of 3 gives the point 3 units along that direction.
                                res_pt = w2u.Transform(this.ReferencePoint);
                                res_pt += new Vector(res_pt, w2u.Transform(this.OrthoPoint)) * len;
                            }
						}
						else 
						{
							if (coordsl.Length < 2)
								return false;
							if (coordsl.Length > 0)
								res_pt.x = lunits.LengthFromString(coordsl[0]);
							if (coordsl.Length > 1)
								res_pt.y = lunits.LengthFromString(coordsl[1]);
							if (coordsl.Length > 2)
								res_pt.z = lunits.LengthFromString(coordsl[2]);
						}
					}
					this.Hide();
					this.SetOsnapPoints(null, null);
					this.MouseLocation = user2world.Transform(res_pt);
					this.OrthoPoint.CopyFrom(this.MouseLocation);
					gPoint pt = this.Render.World2Pixelmatrix.projectTransform(this.MouseLocation);
					this.GdiMouseLocation = new System.Drawing.Point((int)pt.x, (int)pt.y);
					this.mIsParsed=true;
					this.FinishAction(this);

					return true;
				}
				default:
					return false;
			}
		}
	}
	#endregion
	#region vdTemporaryOsnapPoints Class
	internal class vdTemporaryOsnapPoints : OsnapPoints
	{
		/// <summary>
		/// A point list with no base point, holding at most maxitems entries.
		/// </summary>
		public vdTemporaryOsnapPoints(int maxitems) : base((gPoint)null, maxitems, 0.0, 0.0) { }

	    bool Contains(OsnapPoint op)
		{
			foreach (object o in this)
			{
				if (((OsnapPoint)o).Equals(op))
					return true;
			}

			return false;
		}

	    /// <summary>
	    /// Adds a snap point only if an equal one is not already in the list, and returns false for
	    /// a duplicate.
	    /// </summary>
	    public override bool AddItem(OsnapPoint value)
		{
			if (this.Contains (value))
				return false;
			return base.AddItem (value);
		}
	}
	#endregion
}
