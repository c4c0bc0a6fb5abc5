using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.Linq;
using Autodesk.Revit.DB;

namespace RevitLinkOM.AutoRoute
{
    internal class AutoRouter
    {
        readonly ContainmentGraph graph;
        /// <summary>
        /// Feet, measured in plan only; height plays no part in whether a span is in reach.
        /// </summary>
        public double Reach;

        // An element may be used unless the circuit rejects it or it is blocked.
        bool Usable(ElementId element, HashSet<ElementId> rejected)
            => !rejected.Contains(element) && !Blocked.Contains(element);

        // Elements no circuit is routed through.
        public HashSet<ElementId> Blocked = new HashSet<ElementId>();

        // The search from each panel, by the panel's id, kept for the circuits after it as
        // long as they reject nothing.
        readonly Dictionary<string, Search> fromPanel = new Dictionary<string, Search>();
        /// <summary>
        /// Must be called when the graph or the blocked set changes, since cached searches were
        /// made without regard to them.
        /// </summary>
        public void ForgetSearches() => fromPanel.Clear();

        public AutoRouter(ContainmentGraph graph, double reach)
        {
            this.graph = graph;
            Reach = reach;
        }

        // Every usable span of containment within reach of a point in plan.
        List<Candidate> Candidates(XYZ q, HashSet<ElementId> rejected)
        {
            var reach = new List<Candidate>();
            for (int i = 0; i < graph.Segments.Count; i++)
            {
                Segment s = graph.Segments[i];
                if (!Usable(s.Element, rejected)) continue;
                XYZ a = s.Line.GetEndPoint(0), b = s.Line.GetEndPoint(1);
                // A cheap box test in plan, widened by the reach, that skips spans before the
                // exact distance is worked out.
                if (Math.Min(a.X, b.X) - Reach > q.X || Math.Max(a.X, b.X) + Reach < q.X ||
                    Math.Min(a.Y, b.Y) - Reach > q.Y || Math.Max(a.Y, b.Y) + Reach < q.Y)
                    continue;
                Candidate c = NearestInPlan(s, q);
                if (c.Across <= Reach) reach.Add(c);
            }
            return reach;
        }

        static Candidate NearestInPlan(Segment s, XYZ q)
        {
            XYZ a = s.Line.GetEndPoint(0), d = s.Line.GetEndPoint(1) - a;
            // A span seen end-on in plan, such as a vertical riser, has no plan length, so the
            // point is placed by height instead; a span with no length at all gives its start.
            double t = d.X * d.X + d.Y * d.Y > 1e-9
                ? ((q.X - a.X) * d.X + (q.Y - a.Y) * d.Y) / (d.X * d.X + d.Y * d.Y)
                : Math.Abs(d.Z) > 1e-9 ? (q.Z - a.Z) / d.Z : 0;
            // Clamped so the nearest point never lies beyond either end of the span.
            t = Math.Max(0, Math.Min(1, t));

            // The drop is the distance in plan to the nearest point on the span, plus the
            // height between them.
            XYZ on = a + d * t;
            var across = Math.Sqrt((on.X - q.X) * (on.X - q.X) + (on.Y - q.Y) * (on.Y - q.Y));
            // T is scaled to feet along the span, so that it adds directly to node distances.
            return new Candidate { Segment = s, T = t * s.Length, Across = across,
                Drop = across + Math.Abs(on.Z - q.Z) };
        }

        Candidate Nearest(XYZ q, HashSet<ElementId> rejected)
        {
            Candidate best = null;
            foreach (Segment s in graph.Segments)
            {
                if (!Usable(s.Element, rejected)) continue;
                Candidate c = NearestInPlan(s, q);
                // Compared by distance in plan, not by drop, to match the reach test.
                if (best == null || c.Across < best.Across)
                    best = c;
            }
            return best;
        }

        // Why the points have no containment in reach, and what reach would find the nearest.
        string OutOfReach(string what, IEnumerable<XYZ> points, HashSet<ElementId> rejected)
        {
            // With no usable span anywhere the result is null, and the report says so.
            Candidate near = points.Select(p => Nearest(p, rejected)).Where(c => c != null)
                .OrderBy(c => c.Across).FirstOrDefault();
            string report = "no containment within " + Metres(Reach) + " m of " + what;
            if (near == null)
                return report + "; the model has none to route through";
            // The element may be absent from the graph's map, so its id is shown instead.
            Element e; graph.Elements.TryGetValue(near.Segment.Element, out e);
            return report + "; the nearest, " + (e == null ? near.Segment.Element.ToString() : Name(e)) +
                   ", is " + Metres(near.Across) + " m away in plan: a reach of " +
                   Metres(RoundUp(near.Across)) + " m would use it";
        }

        static double RoundUp(double feet)
        {
            // Up to the next half metre, so that a distance just over one is still reached.
            return Math.Ceiling(feet * 0.3048 * 2 + 1e-6) / 2 / 0.3048;
        }

        // Dijkstra from all the entry points at once: the cost of reaching a node is the
        // least the drop onto a span and the containment after it permit.
        Search Dijkstra(List<Candidate> starts, HashSet<ElementId> rejected)
        {
            int n = graph.Nodes.Count;
            var s = new Search
            {
                Distance = Enumerable.Repeat(double.MaxValue, n).ToArray(),
                Previous = new Node[n],
                Via = new Edge[n],
                Start = new Candidate[n],
                PanelCandidates = starts,
            };
            var queue = new NodeQueue();

            foreach (Candidate c in starts)
            {
                // Each entry span is seeded at both ends, each costing the drop plus the length
                // along the span to that end.
                Seed(s, queue, c.Segment.A, c.Drop + c.T, c);
                Seed(s, queue, c.Segment.B, c.Drop + (c.Segment.Length - c.T), c);
            }

            Node node;
            double distance;
            while (queue.TryDequeue(out node, out distance))
            {
                // The heap has no decrease-key, so older, larger entries for a node are skipped
                // here.
                if (distance > s.Distance[node.Index]) continue;          // stale
                foreach (Edge edge in node.Edges)
                {
                    // An edge without an element is always usable.
                    if (!(edge.Element == null || Usable(edge.Element, rejected))) continue;
                    double dd = distance + edge.Length;
                    // The tolerance stops equal-length paths from rewriting a node and queueing it
                    // again.
                    if (dd < s.Distance[edge.To.Index] - 1e-9)
                    {
                        s.Distance[edge.To.Index] = dd;
                        s.Previous[edge.To.Index] = node;
                        s.Via[edge.To.Index] = edge;
                        // A node reached by an edge is no longer a seed, so the path traced back
                        // ends at a node with a start candidate.
                        s.Start[edge.To.Index] = null;
                        queue.Enqueue(edge.To, dd);
                    }
                }
            }
            return s;
        }

        static void Seed(Search s, NodeQueue queue, Node node, double d, Candidate c)
        {
            // Of several entry spans meeting at a node, only the cheapest is kept as its start.
            if (d >= s.Distance[node.Index]) return;
            s.Distance[node.Index] = d;
            s.Previous[node.Index] = null;
            s.Via[node.Index] = null;
            s.Start[node.Index] = c;
            queue.Enqueue(node, d);
        }

        public void Route(CircuitRoute r)
        {
            // Nothing of an earlier routing survives: the route is built anew, or left empty
            // with the reason in its note.
            r.Sections.Clear();
            r.DeviceOrder.Clear();
            r.WiringPath = null;
            {
                r.Device = null;
                r.ContainmentLength = r.DropAtDevice = r.DropAtPanel = 0;
                r.Note = "";

                if (r.PanelPoint == null)
                { r.Status = RouteStatus.NoPanel; r.Note = "the circuit has no panel"; return; }

                var devices = new List<KeyValuePair<Element, XYZ>>();
                foreach (Element element in r.Devices)
                {
                    // Devices with no location are dropped silently; only when none remain does
                    // the circuit fail.
                    XYZ p; if (Util.GetElementLocation(out p, element)) devices.Add(new KeyValuePair<Element, XYZ>(element, p));
                }
                if (devices.Count == 0)
                { r.Status = RouteStatus.NoDevices; r.Note = "the circuit has no devices with a location"; return; }

                // The search cache is keyed by the panel's id, so circuits on one panel share one
                // search.
                string panelId = r.System.BaseEquipment.Id.ToString();
                Search fromPanel;
                // A circuit that rejects anything searches afresh, since the shared search may use
                // what it rejects.
                if (r.Rejected.Count > 0 || !this.fromPanel.TryGetValue(panelId, out fromPanel))
                {
                    List<Candidate> starts = Candidates(r.PanelPoint, r.Rejected);
                    if (starts.Count == 0)
                    { r.Status = RouteStatus.NoContainmentAtPanel;
                      r.Note = OutOfReach("the panel", new[] { r.PanelPoint }, r.Rejected); return; }
                    fromPanel = Dijkstra(starts, r.Rejected);

                    // Only a search that rejected nothing serves the other circuits.
                    if (r.Rejected.Count == 0) this.fromPanel[panelId] = fromPanel;
                }

                double best = double.MaxValue;
                Element bestDevice = null;
                Candidate bestNear = null, bestFar = null;
                Node bestNode = null;
                bool haveContainment = false;

                foreach (KeyValuePair<Element, XYZ> d in devices)
                foreach (Candidate near in Candidates(d.Value, r.Rejected))
                {
                    haveContainment = true;
                    // The cheapest way onto each span near a device: from the panel through
                    // either end of the span, or along the span itself when the panel is
                    // on it too.
                    double cx = fromPanel.Distance[near.Segment.A.Index] + near.T;
                    double cy = fromPanel.Distance[near.Segment.B.Index] + (near.Segment.Length - near.T);
                    Node via = cx <= cy ? near.Segment.A : near.Segment.B;
                    double dist = Math.Min(cx, cy) + near.Drop;
                    if (dist < best)
                    {
                        best = dist;
                        bestDevice = d.Key;
                        bestNear = near;
                        bestNode = via;
                        bestFar = null;
                    }

                    // Where the panel and the device reach the same span, the cable can run
                    // straight along it without visiting either end node.
                    foreach (Candidate far in fromPanel.PanelCandidates.Where(p => p.Segment == near.Segment))
                    {
                        // For example, a panel 2 ft along, a device 9 ft along and drops of 3 and
                        // 4 give 3 + 7 + 4 = 14.
                        double dd = far.Drop + Math.Abs(far.T - near.T) + near.Drop;
                        if (dd < best)
                        {
                            best = dd;
                            bestDevice = d.Key;
                            bestNear = near;
                            bestNode = null;
                            bestFar = far;
                        }
                    }
                }

                if (!haveContainment)
                {
                    r.Status = RouteStatus.NoContainmentAtDevices;
                    r.Note = OutOfReach(devices.Count == 1 ? "the device" : "any of its devices",
                        devices.Select(d => d.Value), r.Rejected);
                    return;
                }
                // Anything over half of double.MaxValue means the path came through an unreached
                // node.
                if (bestDevice == null || best >= double.MaxValue / 2)
                { r.Status = RouteStatus.NotConnected;
                  r.Note = "the containment at the devices does not connect to the containment at the panel"; return; }

                r.Device = bestDevice;
                r.DropAtDevice = bestNear.Drop;

                if (bestFar != null)
                {
                    Add(r, bestNear.Segment.Element, Math.Abs(bestFar.T - bestNear.T));
                    r.DropAtPanel = bestFar.Drop;
                }
                else
                {
                    // The part of the device's span between the device and the end node the path
                    // came in by.
                    Add(r, bestNear.Segment.Element,
                        bestNode == bestNear.Segment.A ? bestNear.T : bestNear.Segment.Length - bestNear.T);
                    Node node = bestNode;
                    // Walks back from the device end to the seed node, so sections are added
                    // device first and panel last.
                    while (fromPanel.Previous[node.Index] != null)
                    {
                        Edge via = fromPanel.Via[node.Index];
                        if (via.Element != null)
                        {
                            Add(r, via.Element, via.Length);
                        }
                        else r.ContainmentLength += via.Length;
                        node = fromPanel.Previous[node.Index];
                    }
                    // The node where the walk stops is always a seed, so its start candidate is
                    // set.
                    Candidate start = fromPanel.Start[node.Index];
                    Add(r, start.Segment.Element,
                        node == start.Segment.A ? start.T : start.Segment.Length - start.T);
                    r.DropAtPanel = start.Drop;
                }

                // The device the containment reaches comes first, and the rest follow it,
                // each the nearest of the others to the one before.
                r.DeviceOrder.Add(bestDevice);
                // Devices are matched by id, so a device listed twice is placed once.
                var remaining = devices.Where(d => d.Key.Id != bestDevice.Id).ToList();
                XYZ at = devices.First(d => d.Key.Id == bestDevice.Id).Value;
                while (remaining.Count > 0)
                {
                    // Greedy nearest neighbour by straight distance between locations, not along
                    // containment.
                    KeyValuePair<Element, XYZ> next = remaining.OrderBy(d => d.Value.DistanceTo(at)).First();
                    r.DeviceOrder.Add(next.Key);
                    at = next.Value;
                    remaining.Remove(next);
                }

                r.Status = RouteStatus.Routed;
                if (devices.Count > 1)
                    r.Note = "containment to " + Name(bestDevice) + "; " + (devices.Count - 1) +
                             " more device(s) follow on";
            }
        }

        static void Add(CircuitRoute r, ElementId element, double length)
        {
            r.ContainmentLength += length;
            // Only the last section is merged, so a piece used twice apart appears twice.
            if (r.Sections.Count > 0 && r.Sections[r.Sections.Count - 1].Element == element)
                r.Sections[r.Sections.Count - 1].Length += length;
            else
                r.Sections.Add(new RouteSection { Element = element, Length = length });
        }

        public static string Name(Element e)
        {
            var fi = e as FamilyInstance;
            // Only family instances carry the family and id in the name.
            return fi != null ? fi.Symbol.FamilyName + ": " + e.Name + " (" + e.Id + ")" : e.Name;
        }

        public static string Metres(double feet)
            => (feet * 0.3048).ToString("0.##", System.Globalization.CultureInfo.InvariantCulture);

        [Conditional("DEBUG")]
        static void Trace(string text)
        {
            Debug.WriteLine(text);
        }

        // One span of containment and where on it a point comes in: distance along from A,
        // the distance in plan, and the whole drop to the span.
        class Candidate
        {
            public Segment Segment;
            /// <summary>
            /// T is in feet from A; Drop is Across plus the height between the point and the span.
            /// </summary>
            public double T, Across, Drop;
        }

        // What a search from the panel learned: how far each node is from it by way of the
        // containment, which way it came in and how it came down, for tracing the path to a device.
        class Search
        {
            public double[] Distance;
            public Node[] Previous;
            public Edge[] Via;
            public Candidate[] Start;
            /// <summary>
            /// Kept for routes that stay on one entry span without passing through a node.
            /// </summary>
            public List<Candidate> PanelCandidates;
        }
    }

    // A min-heap of nodes keyed by distance - Dijkstra's frontier.
    class NodeQueue
    {
        readonly List<KeyValuePair<double, Node>> heap = new List<KeyValuePair<double, Node>>();

        public void Enqueue(Node node, double distance)
        {
            heap.Add(new KeyValuePair<double, Node>(distance, node));
            int i = heap.Count - 1;
            while (i > 0)
            {
                int parent = (i - 1) / 2;
                // The new entry rises while it is smaller than its parent; equal keys stop it.
                if (heap[parent].Key <= heap[i].Key) break;
                Swap(i, parent);
                i = parent;
            }
        }

        public bool TryDequeue(out Node node, out double distance)
        {
            if (heap.Count == 0)
            {
                node = null;
                distance = 0;
                return false;
            }

            node = heap[0].Value;
            distance = heap[0].Key;

            int last = heap.Count - 1;
            // The last entry fills the root and sinks until both children are no smaller.
            heap[0] = heap[last];
            heap.RemoveAt(last);

            int i = 0;
            while (true)
            {
                int left = 2 * i + 1, right = left + 1, smallest = i;
                if (left < heap.Count && heap[left].Key < heap[smallest].Key) smallest = left;
                if (right < heap.Count && heap[right].Key < heap[smallest].Key) smallest = right;
                if (smallest == i) break;
                Swap(i, smallest);
                i = smallest;
            }
            return true;
        }

        void Swap(int a, int b)
        {
            KeyValuePair<double, Node> t = heap[a];
            heap[a] = heap[b];
            heap[b] = t;
        }
    }
}
