/*
 * A circular doubly linked list of Gvertex with a movable head, used as the working outline of an
 * offset. An open polyline is stored with First and Last flagged as end points, so the link from
 * Last back to First is a gap, not an edge, and Break and the split search skip it. The list moves
 * all vertices to their landing points, removes vertices after edge events, and splits itself
 * where a vertex touches another edge.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using MiviTro.Generics;

namespace MiviTro.Geometry.Offset
{
	public static partial class OffsetLines
	{
		class GvertexList : IEnumerable
		{
			#region Data start
			private Gvertex head;
			internal int count;

			#endregion
			#region private
			public override string ToString()
			{
				return Count.ToString();
			}
			#endregion

			#region constructors

			public GvertexList()
			{
			}
			/// <summary>
			/// A closed input repeats its first point, so the last one is skipped: five points of a
			/// closed square give four vertices. Open input flags both ends.
			/// </summary>
			public GvertexList(gPoints pts)
			{
				bool closed = pts.IsClosed();
				int cnt = pts.Count;
				if (closed)
					cnt--;
				for (int i = 0; i < cnt; i++)
				{
					AddLast(pts[i]);
				}
				if (!closed)
				{
					First.isEndPoint = true;
					Last.isEndPoint = true;
				}
				Fix(PointEquality);
			}
			#endregion

			/// <summary>
			/// Shoelace formula; the loop already includes the wrap term; the sign follows
			/// winding.
			/// </summary>
			public double Area()
			{
				if (Count < 3)
					return 0.0;
				double area = 0.0;
				double area2 = 0.0;
				foreach (Gvertex vertex in this)
				{
					area += vertex.Point.x * vertex.next.Point.y;
					area2 += vertex.Point.y * vertex.next.Point.x;
				}
				// Example: (0,0),(1,0),(1,1),(0,1) give area 2 and area2 0, so the result is -1;
				// counter-clockwise rings are negative.
				return (area2 - area) / 2.0;
			}
			public Box BoundingBox()
			{
				Box box = new Box();
				foreach (Gvertex vertex in this)
				{
					box.AddPoint(vertex.Point);
				}
				return box;
			}
			public gPoints TogPoints(double elevation)
			{
				gPoints gp = new gPoints();
				foreach (Gvertex vertex in this)
				{
					gp.Add(new gPoint(vertex.Point.x, vertex.Point.y, elevation));
				}
				return gp;
			}
			public bool ContainsEndPoint()
			{
				foreach (Gvertex vertex in this)
				{
					if (vertex.isEndPoint)
						return true;
				}
				return false;
			}
			/// <summary>
			/// True unless both ends are end points at different positions; an empty list counts as
			/// closed.
			/// </summary>
			public bool isClosed
			{
				get
				{
					if (First == null || Last == null || !First.isEndPoint || !Last.isEndPoint)
						return true;
					return First.Point.AreEqual(Last.Point, PointEquality);
				}
			}


			public Gvertex[] ToArray()
			{
				Gvertex[] array = new Gvertex[Count];
				int i = 0;
				Gvertex node = First;
				do
				{
					array[i] = node.Copy();
					i++;
					node = node.next;
				}
				while (node != First);
				return array;
			}
			public GvertexList Clone()
			{
				GvertexList list = new GvertexList();
				foreach (Gvertex vertex in this)
				{
					list.AddLast(vertex.Copy());
				}
				return list;
			}

			/// <summary>
			/// Moves head to the first end point found walking forward from First, with First
			/// itself checked last. If the new ends coincide, the flags are cleared and the list
			/// becomes closed.
			/// </summary>
			public void ShiftListToEndPoints()
			{
				if (First != null)
				{
					Gvertex v = First;
					do
					{
						v = v.next;
						if (v.isEndPoint)
						{
							head = v;
							break;
						}
					} while (v != First);
					if (First.Point.AreEqual(Last.Point, PointEquality))
					{
						First.isEndPoint = false;
						Last.isEndPoint = false;
					}
				}
			}

			/// <summary>
			/// All landing points are computed before any vertex moves, since each depends on the
			/// neighbours' current positions; vertices with no landing point stay put. Head is then
			/// reset so the end-point pair sits at Last and First again.
			/// </summary>
			public void Offset(double offset)
			{
				foreach (Gvertex v in this)
				{
					v.bisectorEndPt = v.CalculateBisectorEndPoint(offset, v.Bisector);
				}
				Gvertex ep = null;
				foreach (Gvertex v in this)
				{
					if (v.bisectorEndPt != null)
						v.SetPoint(v.bisectorEndPt);
					if (v.isEndPoint)
						ep = v;
				}
				if (ep != null)
				{
					if (ep.next.isEndPoint)
						head = ep.next;
					else
						head = ep;
				}
			}
			/// <summary>
			/// For each edge event VertexA is removed and VertexB stays at the shared point. B
			/// becomes visible if either was, inherits an end-point flag, and loses its bisector so
			/// it is recomputed.
			/// </summary>
			public static void RemoveNodes(vdArray<OffsetEvent> events)
			{
				if (events != null)
				{
					foreach (OffsetLines.OffsetEvent evt in events)
					{
						if (evt.EventType == psEvent.EdgeEvent)
						{
							if (evt.VertexA.visible)
							{
								evt.VertexB.visible = true;
							}
							if (evt.VertexB.visible)
							{
								evt.VertexA.visible = true;
							}

							evt.VertexA.list.Remove(evt.VertexA);
							evt.VertexB.Bisector = null;
							if (evt.VertexA.isEndPoint)
								evt.VertexB.isEndPoint = true;
						}
					}
				}
			}

			static bool CheckIfExist(vdArray<GvertexList> array, GvertexList list)
			{
				bool exist = false;
				foreach (GvertexList temp in array)
				{
					if (temp == list)
					{
						exist = true;
						break;
					}
				}
				return exist;
			}

			/// <summary>
			/// Looks for a vertex v1 lying on a non-adjacent edge; each hit cuts off a new list
			/// that is broken further by recursion. Lists of three or fewer are added as they are;
			/// otherwise only lists that took part in a split are added, once each.
			/// </summary>
			public static void Break(GvertexList list, vdArray<GvertexList> array)
			{
				if (list.Count <= 3)
				{
					if (!CheckIfExist(array, list))
						array.AddItem(list);
					return;
				}
				vdArray<Gvertex> breakedNodes = new vdArray<Gvertex>();
				Gvertex v1 = list.First;
				do
				{
					Gvertex vn = v1.next;
					do
					{
						if (vn.isEndPoint && vn.next.isEndPoint)
						{
							vn = vn.next.next;
							if (vn == v1)
								break;
							continue;
						}
						if (PointOnLine(vn.Point, vn.next.Point, v1.Point, PointOnLineEquality))
						{
							breakedNodes.AddItem(v1);
							Gvertex retval = list.Split(v1, vn, vn.next);
							breakedNodes.AddItem(retval);
							Break(retval.list, array);
							break;
						}
						vn = vn.next;
					} while (vn != v1.prev);
					v1 = v1.next;
				} while (v1 != list.First);
				foreach (Gvertex node in breakedNodes)
				{
					if (!CheckIfExist(array, node.list))
						array.AddItem(node.list);
				}
			}

			/// <summary>
			/// node touches the edge nodeP to nodeN. The original keeps node linked straight to
			/// nodeN, and a copy of node plus the run after it up to nodeP forms the new list.
			/// Example: A..F with node A, nodeP D and nodeN E leave A,E,F and make A',B,C,D, with
			/// count 6 - 3 = 3.
			/// </summary>
			public Gvertex Split(Gvertex node, Gvertex nodeP, Gvertex nodeN)
			{
				GvertexList list = new GvertexList();
				Gvertex nodeO = node.next;
				head = node.prev;
				node.next = nodeN;
				nodeN.prev = node;
				if (node.prev.visible)
					node.visible = true;
				else
					node.visible = nodeP.visible;
				Gvertex vCopy = node.Copy();
				list.AddLast(vCopy);
				do
				{
					Gvertex temp = nodeO.next;
					// AddLast rejects attached nodes and rewrites next, so the successor is saved
					// first.
					nodeO.list = null;
					list.AddLast(nodeO);
					nodeO = temp;
				} while (nodeO != nodeN);
				count -= (list.count - 1);
				vCopy.Bisector = null;
				nodeN.Bisector = null;
				nodeP.Bisector = null;
				node.Bisector = null;
				list.ShiftListToEndPoints();
				return vCopy;
			}

			private void InternalInsertNodeToEmptyList(Gvertex newNode)
			{
				newNode.next = newNode;
				newNode.prev = newNode;
				head = newNode;
				count++;
			}

			private void InternalInsertNodeBefore(Gvertex node, Gvertex newNode)
			{
				newNode.next = node;
				newNode.prev = node.prev;
				node.prev.next = newNode;
				node.prev = newNode;
				count++;
			}
			/// <summary>
			/// Moves head on if it is the removed node; Invalidate clears the links but not list.
			/// </summary>
			internal void InternalRemoveNode(Gvertex node)
			{
				if (node.next == node)
				{
					head = null;
				}
				else
				{
					node.next.prev = node.prev;
					node.prev.next = node.next;
					if (head == node)
					{
						head = node.next;
					}
				}
				node.Invalidate();
				count--;
			}
			public void AddLast(Gvertex node)
			{
				ValidateNewNode(node);
				if (head == null)
				{
					InternalInsertNodeToEmptyList(node);
				}
				else
				{
					InternalInsertNodeBefore(head, node);
				}
				node.list = this;
			}
			public void AddLast(gPoint value)
			{
				Gvertex vertex = new Gvertex(this, value);
				if (head == null)
				{
					InternalInsertNodeToEmptyList(vertex);
				}
				else
				{
					InternalInsertNodeBefore(head, vertex);
				}
			}

			/// <summary>
			/// First removes interior vertices within equality of a neighbour. Then, unless
			/// TryKeepInLinePoints is set, it removes vertices whose distance to the chord of their
			/// neighbours is below DistanceEquality but above a tenth of it. Closer ones, including
			/// exactly collinear vertices, stay.
			/// </summary>
			public void Fix(double equality)
			{
				foreach (Gvertex v in this)
				{
					if(!v.isEndPoint)
					{
						if (Globals.AreEqual(v.Point.Distance2D(v.next.Point), 0.0, equality) ||
							Globals.AreEqual(v.Point.Distance2D(v.prev.Point), 0.0, equality))
						{
							Remove(v);
						}
					}
				}
				if((OffsetStatic.OffsetFlags & OffsetStatic.OffsetFlag.TryKeepInLinePoints) != 0)
					return;
				foreach (Gvertex v in this)
				{
					if (!v.isEndPoint)
					{
						double dist=DistPointFromLine(v.Point, v.prev.Point, v.next.Point);
						if (dist < DistanceEquality && dist> DistanceEquality/10)
						{
							Remove(v);
						}
					}
				}

			}
			public void Remove(Gvertex node)
			{
				ValidateNode(node);
				InternalRemoveNode(node);
			}

			internal void ValidateNewNode(Gvertex node)
			{
				if (node == null)
				{
					throw new ArgumentNullException("node");
				}
				if (node.list != null)
				{
					throw new InvalidOperationException("CircularLinkedListNode Is Attached");
				}
			}

			internal void ValidateNode(Gvertex node)
			{
				if (node == null)
				{
					throw new ArgumentNullException("node");
				}
				if (node.list != this)
				{
					throw new InvalidOperationException("External CircularLinkedListNode");
				}
			}

			#region properties
			public Gvertex First { get { return head; } }
			public Gvertex Last { get { return head == null ? null : (head.prev); } }
			public int Count { get { return count; } }
			#endregion

			IEnumerator IEnumerable.GetEnumerator()
			{
				return new Enumerator(this);
			}
			public struct Enumerator : IDisposable, IEnumerator
			{
				private GvertexList list;
				private Gvertex node;
				private Gvertex current;
				private int index;

				internal Enumerator(GvertexList list)
				{
					this.list = list;
					this.node = list.head;
					this.current = null;
					this.index = 0;
				}
				/// <summary>
				/// node has already moved on before Current is returned, so removing Current inside
				/// a foreach does not break the walk. The stop test reads list.head each time, so
				/// moving head changes where the walk ends.
				/// </summary>
				public bool MoveNext()
				{
					if (node == null)
					{
						index = list.Count + 1;
						return false;
					}
					index++;
					this.current = node;
					node = node.next;
					if (node == list.head)
					{
						node = null;
					}
					return true;
				}

				void IEnumerator.Reset()
				{
					this.current = null;
					this.node = list.head;
					this.index = 0;
				}
				public Gvertex Current { get { return current; } }
				object IEnumerator.Current { get { return current; } }

				public void Dispose() { }
			}

		}
	}
}
