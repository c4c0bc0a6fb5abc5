/*
 * A list of offset events kept sorted by distance, nearest first, used as a priority queue,
 * together with the event record it holds. Peak and Dequeue throw on an empty queue, so callers
 * check Count first.
 */
using System;
using System.Collections;
using MiviTro.Generics;

namespace MiviTro.Geometry.Offset
{
	public static partial class OffsetLines
	{
		class SortedEventQueue : IEnumerable
		{
			private vdArray<OffsetEvent> mArray;

			public SortedEventQueue()
			{
				mArray = new vdArray<OffsetEvent>();
			}
			public OffsetEvent Peak()
			{
				if (mArray.Count == 0)
				{
					throw new Exception("SortedEventQueue Empty");
				}
				return mArray[0];
			}
			/// <summary>
			/// Inserting from the back keeps ascending order and places an equal distance after
			/// existing ones. Example: for distances 1, 3, 3 and a new 2, the scan stops at index 0
			/// (1 &lt;= 2), so 2 goes in at index 1.
			/// </summary>
			public void Enqueue(OffsetEvent item)
			{
				if (mArray.Count == 0)
				{
					mArray.AddItem(item);
					return;
				}
				if (item.Distance >= mArray[mArray.Count - 1].Distance)
				{
					mArray.AddItem(item);
					return;
				}
				for (int i = mArray.Count - 1; i >= 0; i--)
				{
					if (item.Distance >= mArray[i].Distance)
					{
						mArray.InsertAt(i + 1, item);
						return;
					}
				}
				mArray.InsertAt(0, item);
			}
			public int Count { get { return mArray.Count; } }
			public OffsetEvent Dequeue()
			{
				if (mArray.Count == 0)
				{
					throw new Exception("SortedEventQueue Empty");
				}
				OffsetEvent item = mArray[0];
				mArray.RemoveAt(0);
				return item;
			}
			public IEnumerator GetEnumerator()
			{
				return mArray.GetEnumerator();
			}
		}
		enum psEvent
		{
			SplitEvent,
			EdgeEvent,
			RemoveArc,
			Fillet,
		}

		class OffsetEvent
		{
			/// <summary>
			/// Split events record the hit edge in splitV1 and splitV2. Distance is settable
			/// because ReflexBisectorIntersection rewrites it to the distance from that edge.
			/// </summary>
			public Gvertex splitV1;
			public Gvertex splitV2;
			private gPoint intersection;
			private double distance;
			private psEvent eventType;
			private Gvertex vertexA;
			private Gvertex vertexB;
			public Gvertex VertexA { get { return vertexA; } }
			public Gvertex VertexB { get { return vertexB; } }
			public gPoint Intersection { get { return intersection; } }
			public double Distance { get { return distance; } set { distance = value; } }
			public psEvent EventType { get { return eventType; } }

			public OffsetEvent(gPoint pt, double dist, psEvent type, Gvertex vert1, Gvertex vert2)
			{
				intersection = new gPoint(pt);
				distance = dist;
				eventType = type;
				vertexA = vert1;
				vertexB = vert2;
			}

		}


	}
}
