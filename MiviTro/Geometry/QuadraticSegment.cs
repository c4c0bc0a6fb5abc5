using System;
using System.ComponentModel;
using System.Globalization;
using MiviTro.Serialize;
namespace MiviTro.Geometry 
{
	/// <summary>
	///Summary description for QuadraticSegment.
	/// </summary>
	internal class QuadraticSegment : BaseObject
	{
		/// <summary>
		/// Adds points of the quadratic Bezier A-B-C for t = i/nSegments with i from 1 to
		/// nSegments-2, then adds C itself. The point A is not added, and z stays at A's z for
		/// every point. For nSegments 4, t takes the values 0.25 and 0.5, and then C is added.
		/// </summary>
		private static void AddQuadraticBezierSPLineSegmentPoints(int nSegments ,gPoints pts,gPoint pA,gPoint pB,gPoint pC)
		{
			double y;
			double x;
			double z=pA.z;
			for (int i = 1,nn=nSegments-1; i < nn; i++)
			{
				double t = (double) i/nSegments;
				x=(((pA.x-2*pB.x+pC.x)*t*t)+(2*pB.x-2*pA.x)*t+pA.x);
				y=(((pA.y-2*pB.y+pC.y)*t*t)+(2*pB.y-2*pA.y)*t+pA.y);
				pts.Add(new gPoint(x,y,z));
			}
			pts.Add(new gPoint(pC));
		}
		/// <summary>
		/// Drops interior points that match the last point kept. The final point is tested only
		/// against the first point, and only when the curve is closed: if it equals the first
		/// point, it is left out so the closing segment can wrap back.
		/// </summary>
		static gPoints ClearSameControPoints(gPoints controlPoints,bool bclosed)
		{
			gPoints	QPoints=new gPoints();

			int ii=0;
			QPoints.Add(new gPoint(controlPoints[0]));
			for (int n=1;n<controlPoints.Count-1;n++)
			{
				if (QPoints[ii].AreEqual (controlPoints[n],Globals.DefaultPointEquality))
				{
					continue;
				}
				QPoints.Add(new gPoint(controlPoints[n]));
				ii++;
			}
			if (bclosed)
			{
				if (controlPoints[controlPoints.Count-1].AreEqual(controlPoints[0],Globals.DefaultPointEquality))
					return QPoints;
			}
			QPoints.Add(new gPoint(controlPoints[controlPoints.Count-1]));
			return QPoints;
		}
		/// <summary>
		/// Every inner control point is replaced by the midpoint of itself and the next point, and
		/// that midpoint becomes a segment end, so the curve is tangent-continuous across segments.
		/// The last segment ends exactly on the last point.
		/// </summary>
		public static gPoints GetSamplePointsFont(int nSegments,gPoints _QPoints,bool isclosed)
		{
			gPoints	pts=new gPoints();
			gPoint[] pnts=new gPoint[3];

			pnts[0]=new gPoint(_QPoints[0]);
			for (int n=1;n<_QPoints.Count;n++)
			{
				pnts[1]=new gPoint(_QPoints[n]);
				pts.Add(new gPoint(pnts[0]));
				if (n>=_QPoints.Count -1)
				{
					break;
				}
				pnts[2]=new gPoint(_QPoints[n+1]);
				if (n+1!=_QPoints.Count -1)
				{
					pnts[2]=gPoint.MidPoint(pnts[1],pnts[2]);
				}
				AddQuadraticBezierSPLineSegmentPoints(nSegments,pts,pnts[0],pnts[1],pnts[2]);
				pnts[0]=new gPoint(pnts[2]);
			}
			return pts;
		}
		/// <summary>
		/// The function computes and returns a set of nSegments interpolated points, that lie on the continuous Quadratic Curve
		/// of the specified set of points.
		/// </summary>
		/// <param name="nSegments">Specifies the number of points to be computed and returned in the point set pts.The first point in the returning point set,will be
		/// the first point in the specified point set QPoints, while the last point will be the correspondent last point. Therefore nSegments-2 points will be 
		/// calculated and placed in between.</param>
		/// <param name="_QPoints">
		/// <para>
		/// An instance of the Cgpoints class, which represents a set of control vertices  that define the points into the 
		/// MiviTro X-Y plane, interpolated by the Quadratic Curve.
		/// </para>
		/// <para>
		/// The first and the last points of the set are also part of the resulting points that lie on the spline Quadratic Curve.
		/// </para>
		/// <para>
		/// The minimum number of control points is 2.
		/// </para>
		/// </param>
		/// <returns>
		/// <para>
		/// An instance of the Cgpoints class, which represent the points (gpoint objects) lying on the  Quadratic Curve.
		/// </para>
		/// </returns>
		public static gPoints GetSamplePoints2(int nSegments,gPoints _QPoints,bool isclosed)
		{
			gPoints	pts=new gPoints();
			gPoint[] pnts=new gPoint[3];

			pnts[0]=new gPoint(_QPoints[0]);
			for (int n=1;n<_QPoints.Count;n++)
			{
				pnts[1]=new gPoint(_QPoints[n]);
				//MidPoint					
				if (n==1 & isclosed)
				{
					pnts[0]=gPoint.MidPoint(pnts[0],pnts[1]);	
				}
				pts.Add(new gPoint(pnts[0]));
				if (n<_QPoints.Count-1)
				{
					pnts[2]=new gPoint(_QPoints[n+1]);
					if (n+1!=_QPoints.Count -1 | isclosed)
					{
						pnts[2]=gPoint.MidPoint(pnts[1],pnts[2]);
					}
				}
				else
				{
					if (!isclosed)
					{
						break;
					}
					// Closing: one segment around the last point to the midpoint between the last
					// and first points, then one segment around point 0 back to the first sample,
					// pts[0].
					pnts[1]=new gPoint(_QPoints[_QPoints.Count-1]);
					pnts[2]=new gPoint(_QPoints[0]);
					pnts[2]=gPoint.MidPoint(pnts[1],pnts[2]);
					AddQuadraticBezierSPLineSegmentPoints(nSegments,pts,pnts[0],pnts[1],pnts[2]);
					pnts[0]=new gPoint(pnts[2]);
					pnts[1]=new gPoint(_QPoints[0]);
					pnts[2]=new gPoint(pts[0]);
					AddQuadraticBezierSPLineSegmentPoints(nSegments,pts,pnts[0],pnts[1],pnts[2]);
					pnts[0]=new gPoint(pnts[2]);
					break;
				}
				AddQuadraticBezierSPLineSegmentPoints(nSegments,pts,pnts[0],pnts[1],pnts[2]);
				pnts[0]=new gPoint(pnts[2]);
			}
			return pts;
		}
		/// <summary>
		/// Takes the points in groups of three (on, control, on); each pair of groups shares its
		/// end point. Points left over after the last full group are appended as they are.
		/// </summary>
		public static gPoints GetSamplePointsFont3(int nSegments,gPoints _QPoints)
		{
			gPoints	pts=new gPoints();
			gPoint[] pnts=new gPoint[3];
			int	i=0;
			for (int n=0;n<_QPoints.Count-2;n+=2)
			{
				i=n+2;
				pnts[0]=new gPoint(_QPoints[n]);
				pnts[1]=new gPoint(_QPoints[n+1]);
				pnts[2]=new gPoint(_QPoints[n+2]);
				
				pts.Add(pnts[0]);
				AddQuadraticBezierSPLineSegmentPoints(nSegments,pts,pnts[0],pnts[1],pnts[2]);
			}
			for (int n=i+1;n<_QPoints.Count;n++)
			{
				pts.Add(new gPoint(_QPoints[n]));
			}
			return pts;
		}
		/// <summary>
		/// The function computes and returns a set of nSegments interpolated points, that lie on the continuous Quadratic Curve
		/// of the specified set of points.
		/// </summary>
		/// <param name="nSegments">
		/// Specifies the number of points to be computed and returned in the point set pts.The first point in the returning point set, will be
		/// the first point in the specified point set QPoints, while the last point will be the correspondent last point. Therefore nSegments-2 points will be 
		/// calculated and placed in between.
		/// </param>
		/// <param name="QPoints">
		/// An instance of the Cgpoints class, which represents a set of control vertices that define the points into the 
		/// MiviTro X-Y plane, interpolated by the Quadratic Curve. The first and the last points of the set are also part of the 
		/// resulting points that lie on the spline Quadratic Curve.
		/// </param>
		/// <returns>
		/// An instance of the Cgpoints class, which represent the points (gpoint objects) lying on the  spline Quadratic Curve.
		/// </returns>
		public static gPoints GetSamplePoints(int nSegments,gPoints QPoints,bool isclosed)
		{
			if (!isclosed)
			{
				// A curve whose first and last points coincide is treated as closed even when
				// isclosed is false.
				isclosed=QPoints[0].AreEqual(QPoints[QPoints.Count-1],Globals.DefaultPointEquality);
			}
			gPoints	pControlPoints=ClearSameControPoints(QPoints,isclosed);
			return GetSamplePoints2(nSegments,pControlPoints,isclosed);
		}
	}
	/// <summary>
	///Summary description for CubicBSPLineSegment.
	/// </summary>
	internal class CubicBSPLineSegment : BaseObject
	{
		private CubicBSPLineSegment()
		{

		}
		/// <summary>
		/// Returns null when fewer than 3 distinct control points remain or when evaluation fails.
		/// nPerSegment is raised to at least 8. If the first and last points coincide, the
		/// duplicate is dropped and the curve is treated as periodic; the first sample is then
		/// appended again at the end to close it.
		/// </summary>
		public static gPoints GetSamplePoints(int	nPerSegment ,gPoints pControlPoints,bool isclosed)
		{
			gPoints pPoints;
			int		m_nCurrentSpan=0;
			double	m_rInterval=0;
			int		i;
			int		nDegree ,nControlPoints;
			double[]	pKnots=null;
			nControlPoints=pControlPoints.Count;
			bool		okshrink=false;
			bool	bclosed=pControlPoints[0].AreEqual(pControlPoints[nControlPoints-1],Globals.DefaultPointEquality);
			if (bclosed)
			{
				okshrink=true;
				nControlPoints--;
			}
			if (isclosed && !bclosed)
				bclosed=true;

			if (nPerSegment<8)
				nPerSegment=8;
			if (nControlPoints<3 ||nPerSegment <1)//just to use as MiviTro polyline
			{
				return null;
			}
			//Create the points using a fixed degree 3 B-Spline
			nDegree =System.Math.Min(nControlPoints-1,3);

			pKnots=new double[nControlPoints];
			// Periodic knots 0..n-1 with interval n. Open knots are clamped: degree+1 zeros, then
			// rising integers.
			if (bclosed)//Wrap around knots
			{
				for (i=0;i<=nControlPoints;i++)
				{
					if (i==nControlPoints)
					{
						m_rInterval=((double) i)-pKnots[0];
					}
					else
					{
						pKnots[i]=(double) i;
					}
				}
			}
			else
			{
				for (i=0;i<=nDegree;i++)
				{
					pKnots[i]=0;
				}
				for (i=nDegree+1;i<=nControlPoints;i++)
				{
					if (i==nControlPoints)
					{
						m_rInterval=((double) i)-((double) nDegree)-pKnots[0];
					}
					else
					{
						pKnots[i]=((double) i)-((double) nDegree);
					}
				}
			}
			KnotsSanitize(pKnots,nDegree,ref m_nCurrentSpan,ref m_rInterval);
			pPoints=GetPoints(pControlPoints,nControlPoints,pKnots,nDegree,ref m_nCurrentSpan,ref m_rInterval,okshrink,nPerSegment);
			if (okshrink && pPoints.Count>0)
				pPoints.Add(new gPoint(pPoints[0]));
			return pPoints;
		}
		static private bool KnotsSanitize(double[] pKnots,int nDegree,ref int m_nCurrentSpan,ref double m_rInterval)
		{
			// Get a much simpler representation that we can deal with. The KnotsSanitize solves uglyness

			int i,j;
			int nKnots=pKnots.Length ;
			bool	ok=false;
				
			if (nDegree >=1&& nDegree <=9 && 
				!(m_rInterval < 1e-09)   && 
				nKnots >= System.Math.Min(nDegree,3 ))
			{
				i=0;
				while(true)
				{
					j=i+1;//Start at the next knot
					while (j<nKnots)
					{
						if (Globals.AreEqual(pKnots[j],pKnots[i],1e-09))
						{
							pKnots[j]=pKnots[i];//Make sure match
							j++;
						}
						else
						{
							break;
						}
					}
					// Fails when a run of repeated knots is longer than the degree, apart from the
					// clamped run at the start, or when the knots decrease.
					if (j>i+nDegree && j> (nDegree+1))
						return false;

					if (j>=nKnots)
						break;

					if (pKnots[j]<pKnots[i])
						return false;
					i=j;
				}
				if (!(pKnots[nKnots-1]+1e-09 > pKnots[0]+m_rInterval)&&
					nKnots<=1640)
				{	
					ok=true;
					m_nCurrentSpan=nKnots-1;//Starting span
				}
			}
			return ok;
		}

		static private int BinarySearch(double[] pKnots,double rEntry,int nFloor,int nTop)
		{
			int	nMiddle;

			while (true)
			{
				nMiddle=(nFloor+nTop)/2;
				if (nMiddle==nFloor)
					return nFloor;

				if (rEntry>=pKnots[nMiddle])
				{
					nFloor=nMiddle;
				}
				else
				{
					nTop=nMiddle;
				}
			}
		}
		static private bool PullToInterval(double[] pKnots,int nDegree,double m_rInterval,ref double t,ref int nShift)
		{
			int	nKnots=pKnots.Length;
			bool bOK=true;
			double rTop=pKnots[0]+m_rInterval; 
			nShift=0;

			// Shifts t into [k0, k0+interval] and counts the shifts. Each shift becomes whole knot
			// counts, so span indices can run past the array and wrap through KnotIndex.
			while (t > rTop)
			{
				t=t - m_rInterval;
				nShift++;
			}
			while (t < pKnots[0])
			{
				t=t + m_rInterval;
				nShift--;
			}
			if (System.Math.Abs(nShift)>8 )
			{
				bOK = false;
			}
			else
			{
				nShift=nShift * nKnots;
			}
			return bOK;
		}
		static double Period(double[] pKnots,int nDegree,double m_rInterval)
		{
			int	nKnots=pKnots.Length;

			if (nKnots <= nDegree || pKnots[nDegree]!=pKnots[0])
				return m_rInterval;
			
			return 0;
		}


		static private bool FindSpan(double[] pKnots,int nDegree,double t,ref int m_nCurrentSpan,ref double m_rInterval,ref int nSpan)
		{
			int i=0,n=0,nShiftUp=0;
			bool	bOK=true;
			bool	bSearch=false;
			int	nKnots=pKnots.Length;
			if (nKnots<1)
			{
				bOK=false;
			}
			else if (Period(pKnots,nDegree,m_rInterval)!=0)
			{
				bOK=PullToInterval(pKnots,nDegree,m_rInterval,ref t,ref nShiftUp);
			}
			if (bOK)
			{
				// Starts from the span of the previous call, because the samples move forward; a
				// binary search is used only when t is more than one span away.
				if (t >= pKnots[m_nCurrentSpan])//The guess
				{
					// Check how much time we save
					if (m_nCurrentSpan < (nKnots-1) && t >= pKnots[(m_nCurrentSpan+1)])
					{
						++m_nCurrentSpan;

						// There is an excellent chanse we are inside the span
						if (m_nCurrentSpan < (nKnots-1) && t >= pKnots[(m_nCurrentSpan+1)])
						{
							i=	m_nCurrentSpan+1;
							n=	(nKnots-1);
							bSearch=true;
						}
					}
				}
				else
				{
					// Check if we arre dealing with the same knot
					if (m_nCurrentSpan > 0)
					{
						--m_nCurrentSpan;

						if (m_nCurrentSpan > 0 && t < pKnots[m_nCurrentSpan])
						{
							i=	0;
							n=	m_nCurrentSpan;
							bSearch=true;
						}
					}
				}
			}

			if (bSearch)
			{
				m_nCurrentSpan=BinarySearch(pKnots,t,i,n);
				if (t>(pKnots[(nKnots-1)]))//You can only have a floating point above this
					m_nCurrentSpan=nKnots-1;
				if (t<(pKnots[0]))
					m_nCurrentSpan=0;
			}


			//
			// These may be empty spans. If the span is 0 long
			// we need to move forward until we find a span >0.
			// Note that we can accept a knot vector of 0,0,0,0
			// 
			while (m_nCurrentSpan<(nKnots-1) && (pKnots[m_nCurrentSpan]>=pKnots[m_nCurrentSpan+1]))
			{
				++m_nCurrentSpan;
			}
			nSpan=m_nCurrentSpan+nShiftUp;
			return bOK;
		}
		/// <summary>
		/// Reads knots beyond the array as periodic copies shifted by whole intervals, for example
		/// index nKnots+1 maps to knot 1 plus one interval.
		/// </summary>
		private static double KnotIndex(double[] pKnots,double m_rInterval,int nIndex)
		{
			int	nKnots=pKnots.Length;
			int	nIntervals=0;

			while (nIndex>=nKnots)
			{
				nIndex-=nKnots;
				++nIntervals;
			}
			while (nIndex<0)
			{
				nIndex+=nKnots;
				--nIntervals;
			}
			return(pKnots[nIndex ] +(nIntervals *m_rInterval));
		}

		private static gPoints GetPoints(gPoints pControlPoints,int nControlPoints,double[] pKnots,int nDegree,ref int m_nCurrentSpan ,
			ref double m_rInterval,bool bclosed,int	nPerSegment)
		{
			gPoints	parrayPoints=new gPoints();
			gPoint	pPoint=null;
			int	m,n;
			int	pEnd;
			int nNumberOfSegments;
			double	deltaKnot;

			// Periodic knots give one span per control point; clamped knots skip the first degree
			// spans.
			if (KnotIndex(pKnots,m_rInterval,1)!=KnotIndex(pKnots,m_rInterval,0))
			{
				n=0;
				pEnd=nControlPoints;
			}
			else
			{
				n=nDegree;
				pEnd=nControlPoints-n;
			}
			nNumberOfSegments=1 +pEnd*nPerSegment;
			// The count is capped so that the total stays at or below 32767.
			if (nNumberOfSegments>32767)
			{
				//Limited to 32767 points per load
				nPerSegment=(32766/pEnd);
				nNumberOfSegments=1 +pEnd*nPerSegment;
			}
			double	dKnotIndex=KnotIndex(pKnots,m_rInterval,n);
			for (int nSpan=n;nSpan<n+pEnd;nSpan++)
			{
				//
				// We are drawing from t0 to t1. The intervall between the points is the delta

				double	dNextKnotIndex=KnotIndex(pKnots,m_rInterval,nSpan+1);
								
				deltaKnot=(dNextKnotIndex - dKnotIndex)/nPerSegment ;
				m=0;
				for (;m<nPerSegment;m++)
				{
					pPoint=Evaluate(pControlPoints,nControlPoints,
						pKnots,nDegree,ref m_nCurrentSpan,ref m_rInterval,dKnotIndex);
					if (pPoint==null)
					{
						parrayPoints.RemoveAll();
						return null;
					}
					parrayPoints.Add(pPoint);
					dKnotIndex+=deltaKnot;
				}
				dKnotIndex=dNextKnotIndex;
			}
			pPoint=Evaluate(pControlPoints,nControlPoints,pKnots,nDegree,ref m_nCurrentSpan,ref m_rInterval,dKnotIndex);
			if (pPoint==null)
			{
				parrayPoints.RemoveAll(); 
			}
			// A null end point is still added here after the list has been emptied.
			parrayPoints.Add(pPoint);
			if (bclosed)
			{
				parrayPoints.RemoveAt(parrayPoints.Count-1);
			}
			return parrayPoints;
		}
		private static  int IndexInRange( int	nSize,int nIndex)
		{
			for (;(nIndex>=nSize);nIndex=nIndex-nSize)
				;

			for (; (nIndex<0);nIndex=nIndex+nSize)
				;
			return nIndex;
		}
	
		/// <summary>
		/// De Boor evaluation at rAt using degree+1 control points, with their indices wrapped
		/// modulo the point count. The weights are all 1, so the division leaves the point
		/// unchanged.
		/// </summary>
		static gPoint Evaluate(gPoints pControlPoints,int nControlPoints,double[] pKnots,int nDegree,ref int m_nCurrentSpan,ref double m_rInterval,double rAt)
		{
			//no of control points
			int	ncp=nControlPoints;
			gPoint	point=null;
			int m_nCurrentSpanx=0;
			int i,r;
			double intp;
			int h=nDegree;
			gPoint[]	pControlPointsH=new gPoint[h+1] ;
			double[]	pWeightsh=new double[h+1] ;
			double[]	pKnot1h=new double[2*h+2] ;

			if (FindSpan( pKnots ,nDegree,rAt,ref m_nCurrentSpan ,ref m_rInterval  , ref m_nCurrentSpanx) )
			{
				//
				// Initialize the Deboor routine with the active controlpoints.
				//
				for (i=0;i<=h;i++)
				{
					pWeightsh[i]=1;
					pControlPointsH[i]=pControlPoints[IndexInRange(ncp,m_nCurrentSpanx+i-h)];
				}
				for (i=0;i<=2*h+1;i++)
				{
					pKnot1h[i]=KnotIndex(pKnots,m_rInterval,m_nCurrentSpanx-h+i);
				}
				for ( r=h; r>0;r--)
				{
					//	
					// This is the Deboor algorith.
					//
					for (i=1; i<=r;i++)
					{
						intp=(rAt - pKnot1h[h-r+i])/(pKnot1h[h+i]-pKnot1h[h-r+i]);
						pControlPointsH[i-1]+=(pControlPointsH[i]-pControlPointsH[i-1])*intp;
						pWeightsh[i-1]+=(pWeightsh[i]-pWeightsh[i-1])*intp;
					}
				}

				point=new gPoint(pControlPointsH[0]);
				point/=pWeightsh[0];
			}
			return point;
		}
	
	}

	/// <summary>
	///Summary description for FitCubicHermit.
	/// </summary>
	internal class CLosedFitCubicSegment : BaseObject
	{
		gPoints	mControlPoints;
		gPoints	mSamplePoints=new gPoints();
		int nPerSegment=8;
		public CLosedFitCubicSegment(gPoints controlPoints,int nperSegment)
		{
			FillControPoints(controlPoints);
			nPerSegment=nperSegment;
		}
		public void Clear()
		{
			mControlPoints.RemoveAll();
			mSamplePoints.RemoveAll();
		}
		void FillControPoints(gPoints controlPoints)
		{
			mControlPoints=new gPoints();

			int ii=0;
			mControlPoints.Add(new gPoint(controlPoints[0]));
			for (int n=1;n<controlPoints.Count-1;n++)
			{
				if (mControlPoints[ii].AreEqual (controlPoints[n],Globals.DefaultPointEquality))
				{
					continue;
				}
				mControlPoints.Add(new gPoint(controlPoints[n]));
				ii++;
			}
			if (controlPoints[controlPoints.Count-1].AreEqual (controlPoints[0],Globals.DefaultPointEquality))
				return;

			mControlPoints.Add(new gPoint(controlPoints[controlPoints.Count-1]));
		}

		public gPoints GetSamplePoints()
		{
			// Inline GetCount
			if ( mSamplePoints.Count > 0)
			{
				// Nothing to do
				return mSamplePoints;
			}
			int i,k;
			int	ncpoints;
			ncpoints=mControlPoints.Count;
			if ( ncpoints> 0)
			{
				//we need atleast 2 control points
				int     n = ncpoints;
				double[]      x = new double[n];
				double[]      y = new double[n];
				for ( i = 0; i < n; i++ ) 
				{
					x[i]=mControlPoints[i].x ;
					y[i]=mControlPoints[i].y ;
				}

				double[]	coefs1=findCoefs(x,n);	//WriteCoefs
				double[]	coefs2=findCoefs(y,n);	//WriteCoefs

				for ( i = 0; i < n; i++ ) 
				{
					k=(i + 1) % n;
					// Segment i runs from point i to point k, with handles at point i plus f[i]
					// and at point k minus f[k]. k wraps to 0 on the last segment, so the curve
					// closes.
					drawBezier (mControlPoints[i].x,mControlPoints[i].y,x[i] + coefs1[i], y[i] + coefs2[i], x[k] - coefs1[k]	, y[k] - coefs2[k], mControlPoints[k].x ,mControlPoints[k].y);
				}
			}
			return mSamplePoints;
		}
		void drawBezier (double x0, double y0, double x1, double y1, double  x2, double 
			y2, double x3, double y3) 
		{
			int		i,ValPerSegment;
			double	t,incT,x	,y;
			double	pX=x0,pY=y0;
			double t2, t3, mt, mt2, mt3;
			// Each segment adds its start point and nPerSegment further points, ending exactly at
			// the segment end. The next segment starts at that same point again, so shared joints
			// appear twice in the list.
			mSamplePoints.Add(new gPoint(pX,pY));

			ValPerSegment=nPerSegment;
			incT=1d/(ValPerSegment);
			for ( i = 1; i <= ValPerSegment; i++ ) 
			{
				t=((double) i)*incT;
				mt=1 - t;
				mt2=mt*mt;
				mt3=mt*mt*mt;
				t2=t*t;
				t3=t*t*t;

				pX=x=mt3*x0 + 3*mt2*t*x1 + 3*mt*t2*x2 + t3*x3;
				pY=y=mt3*y0 + 3*mt2*t*y1 + 3*mt*t2*y2 + t3*y3;
				
				mSamplePoints.Add(new gPoint(x,y));
			}
		}

		/// <summary>
		/// Closed fit: returns, for each of the n points, the offset from the point to its inner
		/// Bezier handles, found through a closed-form inverse of the cyclic 4-1 tridiagonal
		/// system. It needs n of at least 3, because m[c-1] and a[n-2] are read.
		/// </summary>
		static double[] findCoefs(double[] a, int n) 
		{
			double[] d=new double[n];
			double[] m=new double[n];
			double[] f=new double[n];
			int i ;
			int c;
			// d holds the central differences with wraparound, so the first and last entries use
			// the neighbour on the other end.
			d[0]=a[1]-a[n -1];
			for ( i = 1; i < n - 1; i++ )
				d[i]=a[i +1]-a[i -1];
			d[n - 1]=a[0]-a[n -2];
			c=(int) (n / 2);//We want it to round to smallest
			m[c]=1;
			// The m values are inverse weights of the cyclic matrix built outward from the middle
			// index c. The seed depends on whether n is odd, and the sign flip and the mirror copy
			// below use the symmetry of the matrix.
			m[c - 1]=(n & 1)!=0?5:2; 
			for ( i = c -2; i >= 0; i-- )
				m[i]=4 * m[i +1]-m[i +2];
			for ( i = 1; i <= c ; i+=2 )
				m[i]=-m[i];
			for ( i = c + 1; i < n; i++ ) 
				m[i]=m[n - i];
			f[0]=0;
			f[n - 1]=0;
			for ( i = n - 1; i >= 0; i-- ) 
			{
				f[0]=f[0]+m[i]*d[i];
				f[n - 1]=f[n - 1]+m[i]*d[n -1 - i];
			}
			// The first and last offsets are solved from the weighted sums; the rest follow by
			// forward recurrence through the rows.
			var deno=4d * m[0] + m[1]+m[n - 1];
			f[0] /=deno;
			f[n - 1] /=deno;
			f[1] = d[0] - 4 * f[0] - f[n - 1];
			for ( i = 1; i < n -2; i++ )
				f[i +1] = d[i] - 4 * f[i ]-f[i - 1];
			return f;

		}
	}
	/// <summary>
	///Summary description for FitCubicHermit.
	/// </summary>
	internal class OpenFitQuadraticSegment : BaseObject
	{
		gPoints	mControlPoints;
		gPoints	mSamplePoints=new gPoints();
		int nPerSegment=8;
		public OpenFitQuadraticSegment(gPoints controlPoints,int nperSegment)
		{
			FillControPoints(controlPoints);
			nPerSegment=nperSegment;
		}
		void FillControPoints(gPoints controlPoints)
		{
			mControlPoints=new gPoints();

			int ii=0;
			mControlPoints.Add(new gPoint(controlPoints[0]));
			for (int n=1;n<controlPoints.Count;n++)
			{
				if (mControlPoints[ii].AreEqual (controlPoints[n],Globals.DefaultPointEquality))
				{
					continue;
				}
				mControlPoints.Add(new gPoint(controlPoints[n]));
				ii++;
			}
		}

		public gPoints GetSamplePoints()
		{
			// Inline GetCount
			if ( mSamplePoints.Count > 0)
			{
				// Nothing to do
				return mSamplePoints;
			}
			int i;
			int	ncpoints;
			ncpoints=mControlPoints.Count -1;
			if ( ncpoints> 0)
			{
				//we need atleast 2 control points
				double[]	x=new double[ncpoints+1];
				double[]	y=new double[ncpoints+1];
				for ( i = 0; i <=ncpoints; i++ ) 
				{
					x[i]=mControlPoints[i].x ;
					y[i]=mControlPoints[i].y ;
				}

				double[]	coefs1=findCoefs(x,ncpoints);	//WriteCoefs
				double[]	coefs2=findCoefs(y,ncpoints);	//WriteCoefs

				for ( i = 0; i < ncpoints; i++ ) 
				{
					// The handle coordinates are cast to int here, so they are truncated to whole
					// units before the Bezier is evaluated.
					drawBezier (mControlPoints[i].x,mControlPoints[i].y,
						(int) (x[i] + coefs1[i]), (int) (y[i] + coefs2[i])			,
						(int)  (x[i+1] - coefs1[i+1])	, (int) (y[i+1] - coefs2[i+1])			,
						mControlPoints[i+1].x    ,mControlPoints[i+1].y );

				}
			}
			return mSamplePoints;
		}
		public void drawBezier (double x0, double y0, double x1, double y1, double  x2, double 
			y2, double x3, double y3) 
		{
			int		i,ValPerSegment;
			double	t,incT,x	,y;
			double	pX=x0,pY=y0;
			double t2, t3, mt, mt2, mt3;
			mSamplePoints.Add(new gPoint(pX,pY));

			ValPerSegment=nPerSegment;
			incT=1d/(ValPerSegment);
			for ( i = 1; i <= ValPerSegment; i++ ) 
			{
				t=((double) i)*incT;
				mt=1 - t;
				mt2=mt*mt;
				mt3=mt*mt*mt;
				t2=t*t;
				t3=t*t*t;

				pX=x=mt3*x0 + 3*mt2*t*x1 + 3*mt*t2*x2 + t3*x3;
				pY=y=mt3*y0 + 3*mt2*t*y1 + 3*mt*t2*y2 + t3*y3;

				mSamplePoints.Add(new gPoint(pX,pY));
			}
		}

		/// <summary>
		/// Open fit: n is the index of the last value, so a must hold n+1 entries. The first and
		/// last rows use 2/3 of the end difference. The result r holds the handle offset for each
		/// point.
		/// </summary>
		public static double[] findCoefs(double[] a, int n) 
		{
			double[] c=new double[n + 1];
			double[] b=new double[n + 1];
			double[] r=new double[n + 1];
			int i;
			c[0]=2*(a[1] - a[0])/3;//First
			
			for ( i = 1; i < n; i++ )
				c[i]=a[i+1]-a[i-1];
			c[n]=2 *(a[n]-a[n-1]) /3	;//last

			b[n]=1;
			b[n - 1]=1;
			for ( i = n - 2; i>=0; i-- )
				b[i]=4*b[i+1]-b[i +2];
			for ( i = 1; i <= n; i+=2 )
				b[i]=-b[i];
			r[0]=0;
			for ( i = n; i >= 0; i-- )
				r[0]=r[0]+b[i]*c[i];
			// r[0] comes from the alternating weights b, built from the end, with b[n]=b[n-1]=1;
			// the remaining offsets follow by forward recurrence.
			r[0]=n==1 ? c[0]/2 : r[0]/(b[0]+b[1]);
			r[1] = c[0]- r[0];
			for ( i = 1; i < n; i++ )
				r[i + 1] = c[i] - 4 * r[i ]-r[i - 1];
			return r;

		}
	}

	/// <summary>
	/// Closed variant of the fitted cubic segment, the curve wraps from the last point back to the first.
	/// </summary>
	internal class ClosedFitCubicSegment : OpenFitCubicSegment
	{
		public ClosedFitCubicSegment(gPoints controlPoints,int nperSegment)
		{
			FillControPoints(controlPoints);
			nPerSegment=nperSegment;
		}
		/// <summary>
		/// Periodic version of the solve: the matrix wraps, so the first and last rows are coupled.
		/// It returns n+1 cubics, the last one joining x[n] back to x[0]. n must be at least 2,
		/// because x[n-1] and beta[n] are read.
		/// </summary>
		protected override Cubic[] calcNaturalCubic(int n, double[] x) 
		{
			double[] alpha = new double[n+1];
			double[] beta = new double[n+1];
			double[] rhs = new double[n+1];
			double[] deriv = new double[n+1];
			double factor, lastRhs, lastFactor, lastDiag;
			int i;

			factor = 0.25;
			alpha[1] = 0.25;
			beta[1] = 0.25;
			rhs[0] = factor*3*(x[1]-x[n]);
			lastDiag = 4;
			lastRhs = 3*(x[0]-x[n-1]);
			lastFactor = 1;
			for (i = 1; i < n; i++)
			{
				factor = 1/(4-beta[i]);
				beta[i+1] = factor;
				alpha[i+1] = -factor*alpha[i];
				rhs[i] = factor*(3*(x[i+1]-x[i-1])-rhs[i-1]);
				// lastDiag, lastRhs and lastFactor carry the elimination of the corner entry in
				// the bottom row, which the wrap adds to a plain tridiagonal system.
				lastDiag -= lastFactor*alpha[i];
				lastRhs -= lastFactor*rhs[i-1];
				lastFactor = -beta[i]*lastFactor;
			}
			lastDiag -= (lastFactor+1)*(beta[n]+alpha[n]);
			rhs[n] = lastRhs - (lastFactor+1)*rhs[n-1];

			// back substitution gives the derivatives at the knots
			deriv[n] = rhs[n]/lastDiag;
			deriv[n-1] = rhs[n-1] - (beta[n]+alpha[n])*deriv[n];
			for (i = n-2; i >= 0; i--)
				deriv[i] = rhs[i] - beta[i+1]*deriv[i+1] - alpha[i+1]*deriv[n];

			// now compute the coefficients of the cubics 
			Cubic[] c = new Cubic[n+1];
			for (i = 0; i < n; i++)
				c[i] = new Cubic(x[i], deriv[i], 3*(x[i+1]-x[i]) - 2*deriv[i] - deriv[i+1], 2*(x[i]-x[i+1]) + deriv[i] + deriv[i+1]);
			// This extra cubic closes the loop from the last point back to the first, using
			// deriv[0] as its end slope.
			c[n] = new Cubic(x[n], deriv[n], 3*(x[0]-x[n]) - 2*deriv[n] - deriv[0], 2*(x[n]-x[0]) + deriv[n] + deriv[0]);
			return c;
		}
	}

	/// <summary>
	///Summary description for FitCubicHermit.
	/// </summary>
	internal class OpenFitCubicSegment : BaseObject
	{
		protected	gPoints	mControlPoints;
		protected	gPoints	mSamplePoints=new gPoints();
		protected	int nPerSegment=8;
		public OpenFitCubicSegment()
		{
			mControlPoints=new gPoints ();
		}
		public OpenFitCubicSegment(gPoints controlPoints,int nperSegment)
		{
			FillControPoints(controlPoints);
			nPerSegment=nperSegment;
		}
		protected void FillControPoints(gPoints controlPoints)
		{
			mControlPoints=new gPoints();

			int ii=0;
			mControlPoints.Add(new gPoint(controlPoints[0]));
			for (int n=1;n<controlPoints.Count;n++)
			{
				if (mControlPoints[ii].AreEqual (controlPoints[n],Globals.DefaultPointEquality))
				{
					continue;
				}
				mControlPoints.Add(new gPoint(controlPoints[n]));
				ii++;
			}
		}

		public gPoints GetSamplePoints()
		{
			int i;
			if ( mControlPoints.Count >= 2)
			{ 
				double[]  x=new double[mControlPoints.Count];
				double[]  y=new double[mControlPoints.Count];
				
				for (i = 0; i < mControlPoints.Count; i++)
				{
					x[i]=mControlPoints[i].x ;
					y[i]=mControlPoints[i].y ;

				}
				// Passing Count-1 means n is the index of the last point, so for n+1 points the
				// open solve gives n cubics and the closed override gives n+1.
				Cubic[] cX = calcNaturalCubic(mControlPoints.Count - 1, x);
				Cubic[] cY = calcNaturalCubic(mControlPoints.Count - 1, y);

				// The curve's first point is added once; each span then adds only u in (0,1], so
				// neighbouring spans never repeat their shared knot.
				mSamplePoints.Add(new gPoint(cX[0].eval(0),cY[0].eval(0),0));
				// very crude technique - just break each segment 
				// up into steps lines
				for (i = 0; i < cX.Length; ++i)
				{
					for (int j = 1; j <= nPerSegment; j++)
					{
						// u is computed in float, so it carries single precision even though eval
						// takes a double.
						float u = (float)j / (float)nPerSegment;
						mSamplePoints.Add(new gPoint(cX[i].eval(u),cY[i].eval(u),0));
					}
				}	
			}
			return mSamplePoints;


		}
		/// <summary>
		/// Solves the tridiagonal system below for the derivative at each knot with end rows 2 1
		/// and 1 2, then turns each interval into a Cubic. x must hold n+1 values and n must be at
		/// least 1; the result holds n cubics, one per interval.
		/// </summary>
		protected virtual Cubic[] calcNaturalCubic(int n, double[] x) 
		{
			double[] gamma = new double[n+1];
			double[] delta = new double[n+1];
			double[] d = new double[n+1];
			int i;
		/*
			 We solve the equation
			[2 1       ] [D[0]]   [3(x[1] - x[0])  ]
			|1 4 1     | |D[1]|   |3(x[2] - x[0])  |
			|  1 4 1   | | .  | = |      .         |
			|    ..    | | .  |   |      .         |
			|     1 4 1| | .  |   |3(x[n] - x[n-2])|
			[       1 2] [D[n]]   [3(x[n] - x[n-1])]
			
			by using row operations to convert the matrix to upper triangular
			and then back sustitution.  The D[i] are the derivatives at the knots.
			*/

			gamma[0] = 0.5;
			for (i = 1; i < n; i++)
				gamma[i] = 1/(4-gamma[i-1]);
			// The last row of the matrix has 2 on the diagonal instead of 4, so its pivot uses 2.
			gamma[n] = 1/(2-gamma[n-1]);
		
			delta[0] = 3*(x[1]-x[0])*gamma[0];
			for (i = 1; i < n; i++)
				delta[i] = (3*(x[i+1]-x[i-1])-delta[i-1])*gamma[i];
			delta[n] = (3*(x[n]-x[n-1])-delta[n-1])*gamma[n];
		
			d[n] = delta[n];
			for (i = n-1; i >= 0; i--)
				d[i] = delta[i] - gamma[i]*d[i+1];
		
			// now compute the coefficients of the cubics 
			Cubic[] c = new Cubic[n];
			// With end values x[i], x[i+1] and end slopes d[i], d[i+1], these coefficients make
			// the cubic reach x[i+1] at u=1 with slope d[i+1]. For example x 0 to 3 with both
			// slopes 0 gives c=9 and d=-6, and eval(1)=0+0+9-6=3.
			for (i = 0; i < n; i++)
				c[i] = new Cubic((float)x[i], d[i], 3*(x[i+1]-x[i]) - 2*d[i] - d[i+1], 2*(x[i]-x[i+1]) + d[i] + d[i+1]);
			return c;
		}
	}

	/// <summary>
	/// Represents a Cubic Object
	/// </summary>
	internal class Cubic:MiviTro.Serialize.BaseObject
	{
		/// <summary>
		/// Coefficients of a + b*u + c*u^2 + d*u^3 over one span, with u in [0,1]; a is the start
		/// value and b the start derivative.
		/// </summary>
		private double a, b, c, d;         /* a + b*u + c*u^2 +d*u^3 */

		public Cubic(double a, double b, double c, double d)
		{
			this.a = a;
			this.b = b;
			this.c = c;
			this.d = d;
		}
    
		/** evaluate cubic */
		public double eval(double u)
		{
			// Horner form of the cubic, so eval(0) returns a and eval(1) returns a+b+c+d.
			return (((d*u) + c)*u + b)*u + a;
		}
	}
	/// <summary>
	/// This class can convert values of a certain type to values of another 
	/// type.
	/// </summary>
	public class VectorTypeConverter : TypeConverter
	{
		protected virtual LUnits getLunits(LUnits inputUnits)
		{
			return inputUnits;
		}
		/// <summary>
		/// Gets a value indicating whether this converter can convert an 
		/// object in the given source type to the native type of the converter
		/// using the context.
		/// </summary>
		/// <param name="context">An ITypeDescriptorContext that provides a format context.</param>
		/// <param name="destinationType">A Type that represents the type you want to convert to.</param>
		/// <returns></returns>
		public override bool CanConvertTo(ITypeDescriptorContext context, Type destinationType)
		{
			if(context == null)
				return false;

			if(destinationType == typeof(string)) 
			{
				return true;
			}
			return base.CanConvertTo(context, destinationType);
		}

		/// <summary>
		/// Converts the given object to the native type of the converter. 
		/// </summary>
		/// <param name="context">An ITypeDescriptorContext that provides a format context.</param>
		/// <param name="culture">The CultureInfo to use as the current culture.</param>
		/// <param name="value">The Object to convert.</param>
		/// <param name="destinationType">The Type to convert the value parameter to.</param>
		/// <returns>object</returns>
		public override object ConvertTo(ITypeDescriptorContext context, CultureInfo culture, object value, Type destinationType)
		{
			string sVal;
			if (value is Vector)
			{
				try
				{
					Vector vec=(Vector)value;
					IUnits ii;
					// When several objects are selected, context.Instance is an array, and the
					// units of the first object are used.
					if (context.Instance is Array )
					{
						ii=((object[])context.Instance)[0] as IUnits;
					}
					else
					{
						ii=context.Instance as IUnits;
					}
					if (ii!=null && ii.lunits!=null)
					{
						LUnits	lunits=getLunits(ii.lunits);
						// Writes the three lengths separated by commas; ConvertFrom reads the same
						// format back.
						sVal=lunits.FormatLength(vec.x)+","+lunits.FormatLength(vec.y)+","+lunits.FormatLength(vec.z);
					}
					else
					{
						LUnits	lunits=getLunits(LUnits.DefaultTypeConverter); 
						sVal=lunits.FormatLength(vec.x)+","+lunits.FormatLength(vec.y)+","+lunits.FormatLength(vec.z);
					}
				}
				catch
				{
					throw new System.ArgumentException("Can not convert '" + value +
						"' to type Box");
				}
			}
			else
			{
				return base.ConvertTo(context, culture, value, destinationType);
			}
			return sVal;

		}

		/// <summary>
		/// Gets a value indicating whether this converter can convert an object of the given type to the native type of the converter.
		/// </summary>
		/// <param name="context">An ITypeDescriptorContext that provides a format context.</param>
		/// <param name="sourceType"> A Type that represents the type you want to convert from.</param>
		/// <returns></returns>
		public override bool CanConvertFrom(ITypeDescriptorContext context, Type sourceType)
		{
			if(context == null)
				return false;

			if(sourceType == typeof(string)) 
			{
				return true;
			}
			return base.CanConvertFrom(context, sourceType);
		}

		/// <summary>
		/// Converts the given value object to the native type of the converter. 
		/// </summary>
		/// <param name="context">An ITypeDescriptorContext that provides a format context.</param>
		/// <param name="culture">The CultureInfo to use as the current culture.</param>
		/// <param name="value">The Object to convert.</param>
		/// <returns>object</returns>
		public override object ConvertFrom(ITypeDescriptorContext context, CultureInfo culture,object value)
		{
			if(value is string)
			{
				try
				{
					Vector	retVal=new Vector();
					IUnits ii;
					if (context.Instance is Array )
					{
						ii=((object[])context.Instance)[0] as IUnits; 
					}
					else
					{
						ii=context.Instance as IUnits;
					}
					if (ii!=null &&ii.lunits!=null)
					{
						LUnits	lunits=getLunits(ii.lunits);
						// Missing fields leave the components at their default values, so "1,2"
						// sets only x and y.
						string[] insArr=((string)value).Split(new char[]{','});
						if (insArr.Length>0)
						{
							retVal.x=lunits.LengthFromString(insArr[0]);
						}
						if (insArr.Length>1)
						{
							retVal.y=lunits.LengthFromString(insArr[1]);
						}
						if (insArr.Length>2)
						{
							retVal.z=lunits.LengthFromString(insArr[2]);
						}
					}
					else
					{
						LUnits	lunits=getLunits(LUnits.DefaultTypeConverter);
						string[] insArr=((string)value).Split(new char[]{','});
						if (insArr.Length>0)
						{
							retVal.x=lunits.LengthFromString(insArr[0]);
						}
						if (insArr.Length>1)
						{
							retVal.y=lunits.LengthFromString(insArr[1]);
						}
						if (insArr.Length>2)
						{
							retVal.z=lunits.LengthFromString(insArr[2]);
						}
					}
					return retVal;
				}
				catch
				{
					throw new System.NotSupportedException("Can not convert '" + (string)value +
						"' to type Vector");
				}
			}
			else
			{
				return base.ConvertFrom(context, culture, value);
			}
		}

	}

}
