using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.Linq;

using Autodesk.Revit.DB;
using Autodesk.Revit.UI;
using Autodesk.Revit.UI.Selection;

internal static class ContainmentPath
{
    //----------------------------------------------------------------------
    private enum PieceKind { Curve, Fitting, Point };

    private class Port { public XYZ Origin, Inward; };

    private class Piece
    {
        public PieceKind Kind;
        public Element Element;
        public Curve Curve;            // PieceKind.Curve
        public List<Port> Ports;       // PieceKind.Fitting
        public XYZ Point;              // PieceKind.Point
    };

    // Points closer together than this, in feet, count as one point.
    private const double JoinTolerance = 0.01;

    // How far apart two lines may pass and still be taken to meet.
    private const double MeetTolerance = 0.02;

    // Bends: span between points, in feet, and the range of their count.
    private const double BendStep = 0.05;
    private const int MinBendSegments = 6;
    private const int MaxBendSegments = 64;
    private const int CurveSegments = 16;

    // The most elements a search for a connecting run visits.
    private const int MaxSearch = 2000;

    // Stair steps: the length of one, and the most of them any stair may hold.
    private const double StepLength = 0.05;
    private const int MaxSteps = 100;
    //----------------------------------------------------------------------

    public static List<ElementId> CategoryIds(bool fittings)
    {
        var list = new List<ElementId>
        {
            new ElementId(BuiltInCategory.OST_CableTray),
            new ElementId(BuiltInCategory.OST_Conduit),
        };

        if (fittings)
        {
            list.Add(new ElementId(BuiltInCategory.OST_CableTrayFitting));
            list.Add(new ElementId(BuiltInCategory.OST_ConduitFitting));
        }

        return list;
    }

    public static List<XYZ> Build(
        Document doc, IEnumerable<Reference> picks, View view, XYZ device, XYZ panel)
    {
        // References that no longer resolve to an element are skipped.
        return Build(picks.Select(r => doc.GetElement(r)).Where(e => e != null),
            view, device, panel);
    }

    public static List<XYZ> Build(
        IEnumerable<Element> elements, View view, XYZ device, XYZ panel)
    {
        return Build(Pieces(elements, view), view, device, panel);
    }

    // The pieces are chained starting from the one nearest the device: every next
    // piece is the one lying nearest to the last one.
    public static List<XYZ> BuildFromSet(
        IEnumerable<Element> elements, View view, XYZ device, XYZ panel)
    {
        List<Piece> candidates = Pieces(elements, view);
        List<Piece> chained    = new List<Piece>();

        if (candidates.Count > 0)
        {
            var last = (device != null
                ? candidates.OrderBy(p => Distance(p, device)).First()
                : candidates[0]);

            while (last != null)
            {
                chained.Add(last);
                candidates.Remove(last);

                var previous = last;

                // A greedy nearest-next chain, so each step scans every remaining candidate. Gap
                // measures from the last chained piece, not from the device.
                last = candidates.OrderBy(p => Gap(previous, p)).FirstOrDefault();
            }
        }

        return Build(chained, view, device, panel);
    }

    private static double Gap(Piece a, Piece b)
    {
        var joint = NearestTowards(a, b);

        return joint.DistanceTo(Nearest(b, joint));
    }

    private static List<Piece> Pieces(IEnumerable<Element> elements, View view)
    {
        var pieces = new List<Piece>();

        foreach (var element in elements)
        {
            var piece = MakePiece(element, view);

            if (piece != null)
            {
                pieces.Add(piece);
            }
        }

        return pieces;
    }

    private static List<XYZ> Build(
        List<Piece> pieces, View view, XYZ device, XYZ panel)
    {
        var path = new List<XYZ>();

        if (pieces.Count == 0)
        {
            return path;
        }

        // The run is walked from the end nearest the device.
        int near = pieces.Count;

        // Reversal is chosen by total end distance. For example, if the first piece lies 1 ft from
        // the device and the last lies 2 ft from the panel, dd=3. If the reversed order gives 10
        // ft and 8 ft, rd=18, and the order is kept.
        if (near > 1 && device != null && panel != null)
        {
            var dd = Distance(pieces[0],      device) + Distance(pieces[near - 1], panel);
            var rd = Distance(pieces[near - 1], device) + Distance(pieces[0],     panel);

            if (rd < dd)
            {
                pieces.Reverse();
            }
        }

        // Connected runs are inserted only after the direction is settled, so each run is found
        // from the earlier pick towards the later one.
        pieces = WithConnectedRuns(pieces, view);

        near              = pieces.Count;
        XYZ previous = null;

        for (int i = 0; i < near; i++)
        {
            Piece piece = pieces[i];

            // The first piece is entered where it comes closest to the device. Every later piece
            // is entered closest to where the previous one was left.
            var entry = (i > 0
                ? Nearest(piece, previous)
                : device != null ? Nearest(piece, device) : null);

            var exit = (i < near - 1
                ? NearestTowards(piece, pieces[i + 1])
                : panel != null ? Nearest(piece, panel) : null);

            if (entry == null && exit == null)
            {
                // Neither a device nor a panel to go by.
                entry = Ends(piece)[0];
            }

            if (entry == null)
            {
                // With only one end known, the walk takes the whole piece by leaving from its
                // farthest end.
                entry = Farthest(piece, exit);
            }

            if (exit == null)
            {
                exit = Farthest(piece, entry);
            }

            var route = Route(piece, entry, exit);

            Append(path, route);

            previous = exit;
        }

        return path;
    }

    //----------------------------------------------------------------------
    // Between every two consecutive picks, the containment connecting them on
    // the model is found and its elements are put in between.
    //----------------------------------------------------------------------
    private static List<Piece> WithConnectedRuns(List<Piece> picked, View view)
    {
        var pickedIds = new HashSet<ElementId>(picked.Select(p => p.Element.Id));
        var pieces    = new List<Piece>();

        for (int i = 0; i < picked.Count; i++)
        {
            if (i > 0)
            {
                var run = ConnectedRun(picked[i - 1].Element, picked[i].Element);

                if (run != null)
                {
                    // Elements that were picked themselves are left out, so no element appears
                    // twice in the result.
                    foreach (var e in run.Where(r => !pickedIds.Contains(r.Id)))
                    {
                        var piece = MakePiece(e, view);

                        if (piece != null)
                        {
                            pieces.Add(piece);
                        }
                    }
                }
            }

            pieces.Add(picked[i]);
        }

        return pieces;
    }

    // The elements lying between two of the picks along connected containment, or
    // null when no connection is found within the search limit.
    private static List<Element> ConnectedRun(Element from, Element to)
    {
        if (from.Id == to.Id)
        {
            return new List<Element>();
        }

        // A breadth-first search, so the run found is the one with the fewest elements. The map
        // doubles as the visited set. from maps to null, which ends the walk back.
        var previous = new Dictionary<ElementId, Element> { { from.Id, null } };
        var queue    = new Queue<Element>();

        queue.Enqueue(from);

        // The limit counts every element reached so far, not only those dequeued. When it is hit,
        // the search gives up and returns null.
        while (queue.Count > 0 && previous.Count < MaxSearch)
        {
            Element current = queue.Dequeue();

            foreach (var next in ConnectedContainment(current))
            {
                if (previous.ContainsKey(next.Id))
                {
                    continue;
                }

                previous[next.Id] = current;

                if (next.Id == to.Id)
                {
                    // The chain starts at the element that reached "to" and walks back to "from".
                    // Neither end is included, since both are already among the picks.
                    var chain = new List<Element>();
                    Element step = current;

                    while (step.Id != from.Id)
                    {
                        chain.Add(step);
                        step = previous[step.Id];
                    }

                    chain.Reverse();

                    return chain;
                }

                queue.Enqueue(next);
            }
        }

        return null;
    }

    private static IEnumerable<Element> ConnectedContainment(Element element)
    {
        var mep = element as MEPCurve;

        var manager = mep?.ConnectorManager ??
            (element as FamilyInstance)?.MEPModel?.ConnectorManager;
        if (manager == null)
        {
            yield break;
        }

        foreach (Connector connector in manager.Connectors)
        {
            if (connector.Domain != Domain.DomainCableTrayConduit || !connector.IsConnected)
            {
                continue;
            }

            foreach (Connector linked in connector.AllRefs)
            {
                var owner = linked.Owner;
                if (owner == null || owner.Id == element.Id ||
                    linked.Domain != Domain.DomainCableTrayConduit)
                {
                    continue;
                }

                yield return owner;
            }
        }
    }

    private static Piece MakePiece(Element e, View view)
    {
        var connectors = (e as FamilyInstance)?.MEPModel?.ConnectorManager?.Connectors;

        if (connectors != null)
        {
            var ports = new List<Port>();

            foreach (Connector c in connectors)
            {
                // Only the end connectors of the cable tray and conduit domain.
                if (c.ConnectorType == Autodesk.Revit.DB.ConnectorType.End &&
                    c.Domain        == Autodesk.Revit.DB.Domain.DomainCableTrayConduit)
                {
                    ports.Add(new Port
                    {
                        Origin  = c.Origin,
                        Inward  = c.CoordinateSystem.BasisZ.Negate().Normalize(),
                    });
                }
            }

            // A family instance with fewer than two such connectors is not taken as a fitting, and
            // falls through to the curve, box and location checks below.
            if (ports.Count >= 2)
            {
                return new Piece
                {
                    Kind  = PieceKind.Fitting,
                    Element = e,
                    Ports = ports,
                };
            }
        }

        // A run drawn along a bound curve.
        if (e.Location as LocationCurve is LocationCurve lc &&
            lc.Curve != null && lc.Curve.IsBound)
        {
            return new Piece { Kind = PieceKind.Curve, Element = e, Curve = lc.Curve };
        }

        var box = e.get_BoundingBox(view) ?? e.get_BoundingBox(null);

        if (box != null)
        {
            // Without a bound location curve, the centre of the bounding box stands for the
            // element. The box in the view is preferred, then the model box.
            return new Piece { Kind = PieceKind.Point, Element = e, Point = (box.Min + box.Max) / 2 };
        }

        if (Util.GetElementLocation(out XYZ location, e))
        {
            return new Piece { Kind = PieceKind.Point, Element = e, Point = location };
        }

        return null;
    }

    private static List<XYZ> Ends(Piece piece)
    {
        switch (piece.Kind)
        {
            case PieceKind.Curve:
                return new List<XYZ> { piece.Curve.GetEndPoint(0), piece.Curve.GetEndPoint(1) };
                    
            case PieceKind.Fitting:
                return piece.Ports.Select(p => p.Origin).ToList();
        }

        return new List<XYZ> { piece.Point };
    }

    private static XYZ Nearest(Piece piece, XYZ p)
    {
        if (piece.Kind == PieceKind.Curve)
        {
            var projection = piece.Curve.Project(p);

            if (projection != null)
            {
                return projection.XYZPoint;
            }
        }

        return Ends(piece).OrderBy(q => q.DistanceTo(p)).First();
    }

	
    // How far the nearest point of a piece stands from a given point.
    private static double Distance(Piece piece, XYZ p)
	{
        return Nearest(piece, p).DistanceTo(p);
	}


    private static XYZ Farthest(Piece piece, XYZ p)
    {
        return Ends(piece).OrderByDescending(q => q.DistanceTo(p)).First();
    }

    // The point of this piece that gets closest to the next one.
    private static XYZ NearestTowards(Piece piece, Piece next)
    {
        XYZ best = null;
        double gap2 = double.MaxValue;

        // Ends of the next piece are projected onto this piece, and then this piece's ends onto
        // the next one. Projection from one side alone can miss the closest pair, for example when
        // the next piece is a curve lying alongside this one.
        foreach (var q in Ends(next))
        {
            var joint = Nearest(piece, q);
            var d2    = joint.DistanceTo(q);

            if (d2 < gap2)
            {
                gap2  = d2;
                best  = joint;
            }
        }

        // Then this piece's own ends, against the nearest point of the next one.
        foreach (var p in Ends(piece))
        {
            var d2 = p.DistanceTo(Nearest(next, p));

            if (d2 < gap2)
            {
                gap2  = d2;
                best  = p;
            }
        }

        return best;
    }

    private static List<XYZ> Route(Piece piece, XYZ entry, XYZ exit)
    {
        switch (piece.Kind)
        {
            case PieceKind.Curve:   return RouteCurve(piece.Curve, entry, exit);
            case PieceKind.Fitting: return RouteFitting(piece, entry, exit);
        }

        return new List<XYZ> { piece.Point };
    }

    //----------------------------------------------------------------------
    // A line is followed straight from entry to exit; any other curve is
    // sampled between the parameters of the two points.
    //----------------------------------------------------------------------
    private static List<XYZ> RouteCurve(Curve curve, XYZ entry, XYZ exit)
    {
        // Entry and exit within JoinTolerance give a single point. This avoids a zero-length
        // segment.
        if (entry.DistanceTo(exit) < JoinTolerance)
        {
            return new List<XYZ> { entry };
        }

        if (curve is Line)
        {
            return new List<XYZ> { entry, exit };
        }

        // The parameters are used unnormalized and stepped from entry to exit. The samples
        // therefore follow the direction of travel even when that runs against the curve's own
        // direction.
        double from = curve.Project(entry).Parameter;
        double to   = curve.Project(exit).Parameter;

        var points = new List<XYZ>();

        for (int i = 0; i <= CurveSegments; i++)
        {
            points.Add(curve.Evaluate(from + (to - from) * i / CurveSegments, false));
        }

        return points;
    }

    private static List<XYZ> RouteFitting(Piece fitting, XYZ entry, XYZ exit)
    {
        // The ports nearest to the entry and to the exit.
        Port ein  = fitting.Ports.OrderBy(p => p.Origin.DistanceTo(entry)).First();
        Port eout = fitting.Ports.OrderBy(p => p.Origin.DistanceTo(exit)).First();

        if (ein == eout)
        {
            return new List<XYZ> { ein.Origin };
        }

        // Ports whose axes do not meet are joined directly.
        if (!TryMeet(ein.Origin, ein.Inward, eout.Origin, eout.Inward, out XYZ meet))
        {
            return new List<XYZ> { ein.Origin, eout.Origin };
        }

        // A fitting with exactly two ports is followed round as a bend.
        if (fitting.Ports.Count == 2 && TryBend(ein.Origin, meet, eout.Origin, out List<XYZ> bend))
        {
            return bend;
        }

        // Otherwise the path goes through the point where the port axes meet.
        return new List<XYZ> { ein.Origin, meet, eout.Origin };
    }

    // Where two lines meet - the middle of their closest approach - or false where
    // they are near parallel, pass too far apart, or meet behind either start point.
    private static bool TryMeet(XYZ p, XYZ u, XYZ q, XYZ v, out XYZ meet)
    {
        meet = null;

        var r = p - q;

        var a = u.DotProduct(u);
        var b = u.DotProduct(v);
        var c = v.DotProduct(v);

        var d = u.DotProduct(r);
        var e = v.DotProduct(r);

        var det = a * c - b * b;

        // Near parallel, relative to the lengths of the directions.
        if (det < 1e-9 * a * c)
        {
            return false;
        }

        // s and t are the parameters of the closest points along u and v. For example, p=(0,0,0),
        // u=(1,0,0), q=(1,1,0) and v=(0,-1,0) give det=1 and s=t=1, so both closest points are
        // (1,0,0).
        var s = (b * e - c * d) / det;
        var t = (a * e - b * d) / det;

        var pm = p + u * s;
        var qn = q + v * t;

        // The lines pass too far apart.
        if (pm.DistanceTo(qn) > MeetTolerance)
        {
            return false;
        }

        // The meeting point must lie ahead of both start points.
        if (s * u.GetLength() < JoinTolerance || t * v.GetLength() < JoinTolerance)
        {
            return false;
        }

        meet = (pm + qn) / 2;

        return true;
    }

    // The arc a bend takes between its two ports, given the corner where their
    // axes meet; false where the arms differ in length or the turn is degenerate.
    private static bool TryBend(XYZ a, XYZ corner, XYZ b, out List<XYZ> bend)
    {
        bend = null;

        double la = a.DistanceTo(corner);
        double lb = b.DistanceTo(corner);

        // Both arms about the corner must be about the same length.
        if (Math.Abs(la - lb) > MeetTolerance * Math.Max(la, lb))
        {
            return false;
        }

        XYZ ua = (a - corner).Normalize();
        XYZ ub = (b - corner).Normalize();

		// Half the angle between the two arms.
        double turn = Math.Acos(Math.Max(-1, Math.Min(1, ua.DotProduct(ub)))) / 2;

        // Half-angles near zero or near a right angle are rejected. Near zero the arms almost
        // coincide; near a right angle the arms are almost opposite and the bend is nearly
        // straight.
        if (turn < 0.001 || turn > Math.PI / 2 - 0.001)
        {
            return false;
        }

        double rise = (la + lb) / 2;

        XYZ axis = (ua + ub).Normalize();

        // The centre lies on the bisector of the two arms, on the inner side of the corner.
        // Arc.Create then runs through a and b about this centre.
        XYZ center = corner + axis * (rise / Math.Cos(turn) - rise * Math.Tan(turn));

        // If Arc.Create throws for these points, the caller falls back to the straight corner
        // route.
        try
        {
            Arc arc = Arc.Create(a, b, center);

            // For example, an arc 1 ft long gives ceil(1/0.05)=20 segments. The count is clamped
            // to the range 6 to 64.
            int segs = Math.Max(
                MinBendSegments,
                Math.Min(MaxBendSegments, (int)Math.Ceiling(arc.Length / BendStep)));

            bend = new List<XYZ>();

            for (int i = 0; i <= segs; i++)
            {
                bend.Add(arc.Evaluate((double)i / segs, true));
            }

            // The arc's direction is not known in advance, so it is made to start at a.
            if (bend[0].DistanceTo(a) > bend[0].DistanceTo(b))
            {
                bend.Reverse();
            }

            return true;
        }
        catch (Exception)
        {
            return false;
        }
    }

    private static void Append(List<XYZ> path, List<XYZ> route)
    {
        if (path.Count > 0 && route.Count > 0)
        {
            var last  = path[path.Count - 1];
            var first = route[0];

            if (last.DistanceTo(first) > JoinTolerance)
            {
                // Where the path so far and the next route head towards a common
                // point, that corner is added; otherwise a change of level is
                // bridged by a vertical step.
                XYZ din = path.Count     >= 2 ? last -  path[path.Count - 2] : null;
                XYZ dn  = route.Count    >= 2 ? route[1] - first             : null;

                // The route's first direction is negated, so TryMeet looks for a point ahead of
                // the path's last point and behind the route's first one. That is the corner both
                // would reach.
                if (din != null && dn != null && !din.IsZeroLength() && !dn.IsZeroLength() &&
                    TryMeet(last, din.Normalize(), first, dn.Normalize().Negate(), out XYZ corner))
                {
                    AddPoint(path, corner);
                }
                else if (Math.Abs(last.Z - first.Z) >= JoinTolerance)
                {
                    // The vertical step is taken at the path's last X and Y. Any remaining
                    // horizontal gap is closed by the route's own first point.
                    AddPoint(path, new XYZ(last.X, last.Y, first.Z));
                }
            }
        }

        foreach (var p in route)
        {
            AddPoint(path, p);
        }
    }

    // The path turned into level and vertical legs only; a leg that both moves
    // across and changes level becomes a stair.
    public static List<XYZ> ToCircuitPath(List<XYZ> path)
    {
        var result = new List<XYZ>();

        foreach (var p in path)
        {
            if (result.Count == 0)
            {
                result.Add(p);
                continue;
            }

            var last = result[result.Count - 1];

            double across = new XYZ(p.X - last.X, p.Y - last.Y, 0).GetLength();

            // A level leg keeps the previous Z, so small level differences under the tolerance do
            // not build up along the path.
            if (Math.Abs(p.Z - last.Z) <= JoinTolerance)
            {
                AddPoint(result, new XYZ(p.X, p.Y, last.Z));
            }
            else if (across <= JoinTolerance)
            {
                AddPoint(result, new XYZ(last.X, last.Y, p.Z));
            }
            else
            {
                AddStair(result, last, p, across);
            }
        }

        return result;
    }

    // Steps from one point to another in alternating level and vertical legs, the
    // first and last half a step high.
    private static void AddStair(List<XYZ> result, XYZ last, XYZ p, double across)
    {
        double levelGap = Math.Abs(p.Z - last.Z);

        // Steps are capped by MaxSteps, by a minimum rise of 0.04 ft, and by a minimum run of
        // MeetTolerance. For example, across 0.5 and a rise of 0.2 give ceil(0.5/0.05)=10,
        // floor(0.2/0.04)=5 and floor(0.5/0.02)=25, so there are 5 steps of 0.04 ft. The first and
        // last vertical legs are 0.02 ft each.
        int segments = (int)Math.Ceiling(Math.Max(across, levelGap) / StepLength);

        segments = Math.Min(segments, MaxSteps);
        segments = Math.Min(segments, (int)Math.Floor(levelGap / 0.04));
        segments = Math.Min(segments, (int)Math.Floor(across / MeetTolerance));

        // Too small for even one step, the leg becomes a single level move followed by one
        // vertical move at the end point.
        if (segments < 1)
        {
            AddPoint(result, new XYZ(p.X, p.Y, last.Z));
            AddPoint(result, p);

            return;
        }

        double rise = (p.Z - last.Z) / segments;
        double z    = last.Z + rise / 2;

        AddPoint(result, new XYZ(last.X, last.Y, z));

        for (int i = 1; i <= segments; i++)
        {
            // The last step lands exactly on p, so rounding in the fractions leaves no gap.
            double ex = (i == segments ? p.X : last.X + (p.X - last.X) * i / segments);
            double ey = (i == segments ? p.Y : last.Y + (p.Y - last.Y) * i / segments);

            AddPoint(result, new XYZ(ex, ey, z));

            z = (i == segments ? p.Z : z + rise);

            AddPoint(result, new XYZ(ex, ey, z));
        }
    }

    private static void AddPoint(List<XYZ> path, XYZ p)
    {
        // Points within JoinTolerance of the last one are dropped. This keeps consecutive routes
        // from repeating their shared joint.
        if (path.Count == 0 || path[path.Count - 1].DistanceTo(p) > JoinTolerance)
        {
            path.Add(p);
        }
    }

    private static string Format(XYZ p)
    {
        return p == null ? "-" : "(" + Math.Round(p.X, 3) + ", " + Math.Round(p.Y, 3) + ", " + Math.Round(p.Z, 3) + ")";
    }

    //----------------------------------------------------------------------
    // Diagnostics - written to the debugger output, in DEBUG builds only.
    //----------------------------------------------------------------------
    [Conditional("DEBUG")]
    private static void Trace(string text)
    {
        Debug.WriteLine("[CONT] " + text);
    }
}
