using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.Linq;
using Autodesk.Revit.DB;

namespace RevitLinkOM.AutoRoute
{
    /// <summary>
    /// The containment in a document as a graph.  A node is an end connector of a cable tray or
    /// conduit piece or fitting.  A straight piece links its two connectors at its length, and a
    /// fitting links every pair of its connectors through the fitting.  Connectors that are
    /// connected link at zero length, and free connectors that touch are joined last at the gap
    /// between them.
    /// </summary>
    internal class ContainmentGraph
    {
        /// <summary>
        /// Node.Index is always its position in this list, which Pair relies on to name a link the
        /// same either way round.
        /// </summary>
        public readonly List<Node> Nodes = new List<Node>();
        public readonly List<Segment> Segments = new List<Segment>();

        /// <summary>Every element in the graph, by id, so the route can be turned back into elements.</summary>
        public readonly Dictionary<ElementId, Element> Elements = new Dictionary<ElementId, Element>();

        /// <summary>
        /// Longest gap, in feet, treated as containment that touches.  0.08 ft is about an inch.
        /// </summary>
        private const double JoinGap = 0.025 / 0.3048;

        /// <summary>
        /// Only end connectors in the cable tray and conduit domain become nodes, and an element
        /// with fewer than two of them is left out of the graph and of Elements.
        /// </summary>
        public static ContainmentGraph Build(Document doc)
        {
            Stopwatch clock = Stopwatch.StartNew();

            ContainmentGraph graph = new ContainmentGraph();
            // Keyed by element id and connector id together, because connector ids repeat from one
            // element to the next.
            Dictionary<string, Node> byConnector = new Dictionary<string, Node>();
            // Kept in step with Nodes, one entry per node in the same order, so the connected pass
            // below can find each node again.
            List<Connector> connectors = new List<Connector>();

            IEnumerable<Element> all = new FilteredElementCollector(doc)
                .WherePasses(new ElementMulticategoryFilter(ContainmentPath.CategoryIds(true)))
                .WhereElementIsNotElementType();

            foreach (Element element in all)
            {
                // MEPCurve covers straight containment; FamilyInstance keeps its connectors in
                // an MEPModel of its own, which is nearly all of the bends, tees and junction boxes.
                var manager = (element as MEPCurve)?.ConnectorManager;
                // A piece that is neither an MEPCurve nor a family instance with an MEPModel has
                // no connectors to offer and is skipped.
                if (manager == null) manager = (element as FamilyInstance)?.MEPModel?.ConnectorManager;
                if (manager == null) continue;

                // End connectors of cable tray and conduit only.
                List<Connector> ends = manager.Connectors.Cast<Connector>()
                    .Where(c => c.ConnectorType == ConnectorType.End && c.Domain == Domain.DomainCableTrayConduit)
                    .ToList();

                // A piece with a single end connector is a dead end, and a route has nothing to
                // run through it.
                if (ends.Count < 2) continue;

                graph.Elements[element.Id] = element;

                List<Node> mine = new List<Node>();
                foreach (Connector c in ends)
                {
                    Node node = new Node { Index = graph.Nodes.Count, Point = c.Origin, Element = element.Id };
                    graph.Nodes.Add(node);
                    byConnector[Key(element.Id, c.Id)] = node;
                    mine.Add(node);
                    connectors.Add(c);
                }

                // Straight containment keeps its own geometry.
                Line line = (element.Location as LocationCurve)?.Curve as Line;
                // Only a straight piece with exactly two ends gets a Segment; anything else that
                // is an MEPCurve falls through to the fitting case below.
                if (element is MEPCurve && line != null && mine.Count == 2)
                {
                    // The node nearest the curve's start becomes A, so the segment runs A to B in
                    // the same direction as its Line.
                    Node a = mine.OrderBy(n => n.Point.DistanceTo(line.GetEndPoint(0))).First();
                    Node b = mine.First(n => n != a);
                    Link(a, b, line.Length, element.Id);
                    graph.Segments.Add(new Segment { Element = element.Id, Line = line, A = a, B = b, Length = line.Length });
                    continue;
                }

                // An MEPCurve without a straight line or with more than two ends gets no internal
                // links at all.
                if (!(element is FamilyInstance)) continue;

                // A bend or a junction box has no straight run of its own, but its connectors are
                // still joined through it.
                for (int i = 0; i < ends.Count; i++)
                    for (int j = i + 1; j < ends.Count; j++)
                        Link(mine[i], mine[j], Through(ends[i], ends[j]), element.Id);
            }

            // Each connection is reported from both of its ends, and this set keeps it to one pair
            // of edges; JoinTouching shares it so touching connectors that are already connected
            // are not linked twice.
            HashSet<string> joined = new HashSet<string>();
            foreach (Connector c in connectors)
            {
                if (!c.IsConnected) continue;

                Node node = byConnector[Key(c.Owner.Id, c.Id)];
                foreach (Connector other in c.AllRefs)
                {
                    // A reference back to the same element is one of its own connectors and is
                    // skipped.
                    if (other.Owner == null || other.Owner.Id == c.Owner.Id) continue;

                    Node far;
                    // The connector at the other end may belong to something that is not in the
                    // graph, such as equipment; that connection is dropped.
                    if (!byConnector.TryGetValue(Key(other.Owner.Id, other.Id), out far)) continue;
                    if (joined.Add(Pair(node, far))) Link(node, far, 0, null);
                }
            }

            // Runs last because it treats a node as free only when it has no zero-length connected
            // edge, which needs every connection already linked.
            JoinTouching(graph, joined);

            Trace($"graph: {graph.Nodes.Count} nodes, {graph.Segments.Count} segments, {clock.ElapsedMilliseconds} ms");

            return graph;
        }

        [Conditional("DEBUG")]
        private static void Trace(string text) { }

        /// <summary>
        /// Containment that finishes where another begins without being connected to it is joined:
        /// free connectors of different elements within <see cref="JoinGap"/> of each other link at
        /// the gap between them.  A grid through the graph keeps this linear however much
        /// containment there is.
        /// </summary>
        private static void JoinTouching(ContainmentGraph g, HashSet<string> joined)
        {
            // Free here means a node with no edge whose Element is null, so a node already
            // connected, or already joined across a gap, is not joined again.
            List<Node> free = g.Nodes.Where(n => !n.Edges.Any(e => e.Element == null)).ToList();
            Dictionary<long, List<Node>> grid = new Dictionary<long, List<Node>>();
            foreach (Node n in free)
            {
                long cell = Cell(n.Point);
                List<Node> bucket;
                if (!grid.TryGetValue(cell, out bucket)) grid[cell] = bucket = new List<Node>();
                bucket.Add(n);
            }

            foreach (Node n in free)
            {
                // Cells are JoinGap wide, so any node within JoinGap of this one lies in one of
                // the 27 cells around its own.
                long x = (long)Math.Floor(n.Point.X / JoinGap);
                long y = (long)Math.Floor(n.Point.Y / JoinGap);
                long z = (long)Math.Floor(n.Point.Z / JoinGap);
                for (long a = -1; a <= 1; a++)
                for (long b = -1; b <= 1; b++)
                for (long d = -1; d <= 1; d++)
                {
                    List<Node> bucket;
                    if (!grid.TryGetValue(CellKey(x + a, y + b, z + d), out bucket)) continue;

                    foreach (Node other in bucket)
                    {
                        // Connectors of the same element are never joined, because they are
                        // already linked through the element itself.
                        if (other.Element == n.Element || other.Point.DistanceTo(n.Point) > JoinGap) continue;
                        if (joined.Add(Pair(n, other))) Link(n, other, other.Point.DistanceTo(n.Point), null);
                    }
                }
            }
        }

        private static long Cell(XYZ p)
        {
            return CellKey((long)Math.Floor(p.X / JoinGap), (long)Math.Floor(p.Y / JoinGap), (long)Math.Floor(p.Z / JoinGap));
        }

        private static long CellKey(long x, long y, long z)
        {
            // Several cells can hash to the same key, and this does no harm, because the distance
            // test still throws out any node that is too far away.
            return x * 73856093L ^ y * 19349663L ^ z * 83492791L;
        }

        /// <summary>
        /// The length through a fitting between two of its connectors: along each connector's axis
        /// to where the two axes meet, or straight across where they do not.
        /// </summary>
        private static double Through(Connector a, Connector b)
        {
            XYZ p = a.Origin, q = b.Origin;
            // The negated BasisZ points from the connector into the fitting, so the axes are
            // followed inward.
            XYZ u = a.CoordinateSystem.BasisZ.Negate(), v = b.CoordinateSystem.BasisZ.Negate();
            XYZ d = p - q;

            double aa = u.DotProduct(u), ab = u.DotProduct(v), bb = v.DotProduct(v);
            double ad = u.DotProduct(d), bd = v.DotProduct(d);
            double det = aa * bb - ab * ab;

            // When det is close to zero the two axes are parallel, and the length falls back to
            // straight across.
            if (det > 1e-9)
            {
                // The nearest points on the two axes are p + s·u and q + v·t. For a right-angle
                // bend whose ends sit 1 ft from the corner, s = t = 1 and the length is 2 ft,
                // where straight across would give about 1.41 ft.
                double s = (ab * bd - bb * ad) / det;
                double t = (aa * bd - ab * ad) / det;
                XYZ on1 = p + u * s, on2 = q + v * t;

                // A negative s or t means the axes meet behind a connector, and a gap of 0.02 ft
                // or more means they pass each other without meeting; both fall back to the
                // straight distance.
                if (s > 0 && t > 0 && on1.DistanceTo(on2) < 0.02)
                    return p.DistanceTo(on1) + on2.DistanceTo(q);
            }

            return p.DistanceTo(q);
        }

        /// <summary>
        /// Every link adds an edge each way, so the graph is undirected. A null element marks a
        /// join between pieces and not a run through one.
        /// </summary>
        private static void Link(Node a, Node b, double length, ElementId element)
        {
            a.Edges.Add(new Edge { To = b, Length = length, Element = element });
            b.Edges.Add(new Edge { To = a, Length = length, Element = element });
        }

        private static string Key(ElementId element, int connector)
        {
            return element + ":" + connector;
        }

        private static string Pair(Node a, Node b)
        {
            return Math.Min(a.Index, b.Index) + "-" + Math.Max(a.Index, b.Index);
        }
    }
}
