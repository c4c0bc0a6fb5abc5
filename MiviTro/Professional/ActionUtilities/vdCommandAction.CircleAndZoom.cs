/*
 * Adds two circle-creation commands and a set of zoom shortcuts to the command-action class.
 * CmdCircle3Tan takes three curves, either from its arguments or picked by the user. It turns
 * points into zero-radius circles and arcs into circles, and sorts the mix into one of four
 * line/circle cases. It then asks the Apollonius solver for candidate tangent circles, keeps those
 * that touch each input exactly once, and adds the one whose touch points lie nearest a reference
 * point. CmdCircleDiameter builds a circle from a center and a diameter with undo recording pushed
 * off during setup. The zoom helpers each create a fresh command action on the document and
 * forward a mode string to Zoom.
 */
using MiviTro.Actions;
using MiviTro.Generics;
using MiviTro.Geometry;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdPrimaries;

namespace MiviTro.Professional.ActionUtilities;

public sealed partial class vdCommandAction :
    MiviTro.Serialize.BaseObject, IvdCommandAction
{
    /// <summary>
    /// A true result from RaiseActionStart makes the command quit before any prompt. Success raises
    /// RaiseActionEnd. Every failure path runs through label L0 and raises RaiseActionError.
    /// </summary>
    public bool CmdCircle3Tan(object curve1, object curve2, object curve3)
    {

        if (Document != null)
            if (Document.RaiseActionStart("CmdCircle3Tan")) return false;

        vdFigure user_Fig1;
        MiviTro.Professional.vdFigures.vdCurve fig1 = curve1 as MiviTro.Professional.vdFigures.vdCurve;
        MiviTro.Professional.vdFigures.vdCurve fig2 = curve2 as MiviTro.Professional.vdFigures.vdCurve;
        MiviTro.Professional.vdFigures.vdCurve fig3 = curve3 as MiviTro.Professional.vdFigures.vdCurve;
        // checkIfPoint replaces the plain casts above it. A vdPoint becomes a zero-radius circle,
        // so points enter the solver as degenerate circles. Any other non-curve becomes null,
        // which forces an interactive pick below.
        fig1 = checkIfPoint(curve1);
        fig2 = checkIfPoint(curve2);
        fig3 = checkIfPoint(curve3);
        gPoint mPickPoint1 = null;
        gPoint mPickPoint2 = null;
        gPoint mPickPoint3 = null;
        gPoint mPick = null;
        gPoint Center = null;
        double Radius = 0.0;
        vdArray<Apollonius.ApolloniusCircle> ApolloniusCircles = new vdArray<Apollonius.ApolloniusCircle>();
        // Case stays -1 unless the three figures form a supported combination: 1 for three
        // circles, 2 for one line and two circles, 3 for two lines and one circle, 4 for three
        // lines.
        int Case = -1;

        {
            // The user is prompted when the argument asks for user input or did not yield a curve
            // or point.
            if (IsObjectUser(curve1) || fig1 == null)
            {
                this.Prompt("Select Curve 1 (Circle, Arc or Line) or vdPoint:");
                // get user input
                do
                {
                    // Any status other than Success, such as a cancelled pick, abandons the
                    // command through L0. The pick point is kept, because it later steers which
                    // candidate circle is chosen.
                    if (Document.ActionUtility.getUserEntity(out user_Fig1, out mPickPoint1) != MiviTro.Actions.StatusCode.Success)
                        goto L0;
                    fig1 = user_Fig1 as MiviTro.Professional.vdFigures.vdCurve;
                    // A picked entity that is neither a curve nor a point leaves fig1 null, so the
                    // loop asks again.
                    if (fig1 == null)
                        fig1 = this.checkIfPoint(user_Fig1);
                } while (fig1 == null);
                this.Prompt(null); // no more prompt text
            }

            if (this.IsObjectUser(curve2) || fig2 == null)
            {
                this.Prompt("Select Curve 2 (Circle, Arc or Line) or vdPoint:");
                // get user input
                do
                {
                    vdFigure user_Fig2;
                    if (Document.ActionUtility.getUserEntity(out user_Fig2, out mPickPoint2) != MiviTro.Actions.StatusCode.Success) goto L0;
                    fig2 = user_Fig2 as vdCurve;
                    if (fig2 == null)
                        fig2 = this.checkIfPoint(user_Fig2);
                } while (fig2 == null);
                this.Prompt(null); // no more prompt text
            }
            if (this.IsObjectUser(curve3) || fig3 == null)
            {
                this.Prompt("Select Curve 3 (Circle, Arc or Line) or vdPoint:");
                // get user input
                do
                {
                    vdFigure user_Fig3;
                    if (Document.ActionUtility.getUserEntity(out user_Fig3, out mPickPoint3) != MiviTro.Actions.StatusCode.Success) goto L0;
                    fig3 = user_Fig3 as MiviTro.Professional.vdFigures.vdCurve;
                    if (fig3 == null)
                        fig3 = this.checkIfPoint(user_Fig3);
                } while (fig3 == null);
                this.Prompt(null); // no more prompt text
            }
            // A reference point is built from picks only when all three figures were picked. The
            // third pick gets half the weight and the other two a quarter each. For example, picks
            // (0,0), (4,0) and (0,8) give (2,0) first, then (1,4).
            if (mPickPoint1 != null && mPickPoint2 != null && mPickPoint3 != null)
                mPick = gPoint.MidPoint(mPickPoint3, gPoint.MidPoint(mPickPoint1, mPickPoint2));

            // Picking the same figure twice skips the whole solve and ends in the error path.
            if (!fig1.Equals(fig2) && !fig1.Equals(fig3) && !fig2.Equals(fig3))
            {
                // Arcs are swapped for the circle from ArcToCircle, so the type tests below treat
                // them as circles.
                if (fig1 is vdArc)
                    fig1 = this.ArcToCircle(fig1 as vdArc);
                if (fig2 is vdArc)
                    fig2 = this.ArcToCircle(fig2 as vdArc);
                if (fig3 is vdArc)
                    fig3 = this.ArcToCircle(fig3 as vdArc);

                if (fig1 is vdCircle && fig2 is vdCircle && fig3 is vdCircle)
                    Case = 1;
                else if (fig1 is vdLine && fig2 is vdLine && fig3 is vdLine)
                    Case = 4;
                else if ((fig1 is vdLine) ^ (fig2 is vdLine) ^ (fig3 is vdLine))
                    Case = 2;
                else if ((fig1 is vdCircle) ^ (fig2 is vdCircle) ^ (fig3 is vdCircle))
                    Case = 3;
                // This overrides the choice above whenever any figure is neither a line nor a
                // circle. An unsupported curve mixed with two lines would otherwise have passed
                // the XOR test.
                if (!(fig1 is vdLine || fig1 is vdCircle) || !(fig2 is vdLine || fig2 is vdCircle) || !(fig3 is vdLine || fig3 is vdCircle))
                    Case = -1;

                if (Case != -1)
                {
                    vdCircle circle;
                    if (Case == 1)
                    {
                        Apollonius.ApolloniusCircle C1 = new Apollonius.ApolloniusCircle((fig1 as vdCircle).Center, (fig1 as vdCircle).Radius);
                        Apollonius.ApolloniusCircle C2 = new Apollonius.ApolloniusCircle((fig2 as vdCircle).Center, (fig2 as vdCircle).Radius);
                        Apollonius.ApolloniusCircle C3 = new Apollonius.ApolloniusCircle((fig3 as vdCircle).Center, (fig3 as vdCircle).Radius);
                        ApolloniusCircles = Apollonius.CCC(C1, C2, C3);
                        // Without picks the reference point is three quarters of the way toward
                        // C1's center from C2's. For example, centers (0,0) and (8,0) give (2,0).
                        // C3 plays no part.
                        if (mPick == null)
                            mPick = gPoint.MidPoint(C1.Center, gPoint.MidPoint(C1.Center, C2.Center));
                        Apollonius.ApolloniusCircle result = this.ChooseCircle(ApolloniusCircles, C1, C2, C3, mPick);
                        if (result != null)
                        {
                            Center = result.Center;
                            Radius = result.Radius;
                        }
                    }
                    else if (Case == 2)
                    {
                        Apollonius.ApolloniusLine AL;
                        Apollonius.ApolloniusCircle li1, li2;
                        // The single line goes into AL wherever it sits among the arguments, and
                        // the two circles keep their argument order as li1 and li2.
                        if (fig1 is vdLine)
                        {
                            AL = new Apollonius.ApolloniusLine((fig1 as vdLine).StartPoint, (fig1 as vdLine).EndPoint);
                            li1 = new Apollonius.ApolloniusCircle((fig2 as vdCircle).Center, (fig2 as vdCircle).Radius);
                            li2 = new Apollonius.ApolloniusCircle((fig3 as vdCircle).Center, (fig3 as vdCircle).Radius);
                        }
                        else
                        {
                            li1 = new Apollonius.ApolloniusCircle((fig1 as vdCircle).Center, (fig1 as vdCircle).Radius);
                            vdLine line = fig2 is vdLine ? fig2 as vdLine : fig3 as vdLine;
                            AL = new Apollonius.ApolloniusLine(line.StartPoint, line.EndPoint);
                            vdCircle circ3 = fig2 is vdCircle ? fig2 as vdCircle : fig3 as vdCircle;
                            li2 = new Apollonius.ApolloniusCircle(circ3.Center, circ3.Radius);

                        }
                        ApolloniusCircles = Apollonius.LCC(AL, li1, li2);
                        if (mPick == null)
                            mPick = gPoint.MidPoint(AL.MidPoint, gPoint.MidPoint(li1.Center, li2.Center));
                        Apollonius.ApolloniusCircle result = this.ChooseCircle(ApolloniusCircles, AL, li1, li2, mPick);
                        if (result != null)
                        {
                            Center = result.Center;
                            Radius = result.Radius;
                        }
                    }
                    else if (Case == 3)
                    {
                        Apollonius.ApolloniusLine l1, l2;
                        Apollonius.ApolloniusCircle tanC;
                        // Mirrors Case 2 with the roles swapped: the lone circle becomes tanC, and
                        // the two lines become l1 and l2 in argument order.
                        if (fig1 is vdCircle)
                        {
                            tanC = new Apollonius.ApolloniusCircle((fig1 as vdCircle).Center, (fig1 as vdCircle).Radius);
                            l1 = new Apollonius.ApolloniusLine((fig2 as vdLine).StartPoint, (fig2 as vdLine).EndPoint);
                            l2 = new Apollonius.ApolloniusLine((fig3 as vdLine).StartPoint, (fig3 as vdLine).EndPoint);
                        }
                        else
                        {
                            l1 = new Apollonius.ApolloniusLine((fig1 as vdLine).StartPoint, (fig1 as vdLine).EndPoint);
                            vdLine tL = fig2 is vdLine ? fig2 as vdLine : fig3 as vdLine;
                            l2 = new Apollonius.ApolloniusLine(tL.StartPoint, tL.EndPoint);
                            vdCircle tC = fig2 is vdCircle ? fig2 as vdCircle : fig3 as vdCircle;
                            tanC = new Apollonius.ApolloniusCircle(tC.Center, tC.Radius);
                        }

                        ApolloniusCircles = Apollonius.LLC(l1, l2, tanC);
                        if (mPick == null)
                            mPick = gPoint.MidPoint(l1.MidPoint, gPoint.MidPoint(tanC.Center, l2.MidPoint));
                        Apollonius.ApolloniusCircle result = this.ChooseCircle(ApolloniusCircles, l1, l2, tanC, mPick);
                        if (result != null)
                        {
                            Center = result.Center;
                            Radius = result.Radius;
                        }
                    }
                    else if (Case == 4)
                    {
                        Apollonius.ApolloniusLine l1 = new Apollonius.ApolloniusLine((fig1 as vdLine).StartPoint, (fig1 as vdLine).EndPoint);
                        Apollonius.ApolloniusLine l2 = new Apollonius.ApolloniusLine((fig2 as vdLine).StartPoint, (fig2 as vdLine).EndPoint);
                        Apollonius.ApolloniusLine l3 = new Apollonius.ApolloniusLine((fig3 as vdLine).StartPoint, (fig3 as vdLine).EndPoint);
                        ApolloniusCircles = Apollonius.LLL(l1, l2, l3);
                        if (mPick == null)
                            mPick = gPoint.MidPoint(l1.MidPoint, gPoint.MidPoint(l3.MidPoint, l2.MidPoint));
                        Apollonius.ApolloniusCircle result = this.ChooseCircle(ApolloniusCircles, l1, l2, l3, mPick);
                        if (result != null)
                        {
                            Center = result.Center;
                            Radius = result.Radius;
                        }
                    }
                    //create circle with center point and radius
                    if (Center != null)
                    {
                        // The new circle is added to the action layout's entities and drawn. This
                        // is the only place the command reports success.
                        circle = new vdCircle(Document, Center, Radius);
                        Document.ActionLayout.Entities.AddItem(circle);
                        Document.ActionDrawFigure(circle);
                        if (Document != null)
                            Document.RaiseActionEnd("CmdCircle3Tan");
                        return true;
                    }
                }//Case != -1

            }
        }

    // Reached on a cancelled pick, a repeated figure, an unsupported figure type, or an empty
    // solution.
    L0: Document.Prompt(null); // no more prompt text
        if (Document != null)
            Document.RaiseActionError("CmdCircle3Tan");
        return false;
    }
    /// <summary>
    /// A point is wrapped in a new circle with no document and radius 0.0 at the point's insertion
    /// point. Anything else is cast to vdCurve, which gives null for non-curves.
    /// </summary>
    private vdCurve checkIfPoint(object fig1)
    {
        if (fig1 is vdPoint)
        {
            return new vdCircle(null, (fig1 as vdPoint).InsertionPoint, 0.0);
        }
        else
            return fig1 as vdCurve;
    }
    /// <summary>
    /// Picks the candidate for three lines. Only circles that pass CheckIntersects are considered.
    /// For each one it takes the touch point on every line and combines them with the same
    /// half/quarter/quarter weighting used for mPick. The candidate whose combined point is closest
    /// to mPick wins. The result is null when no candidate passes.
    /// </summary>
    private Apollonius.ApolloniusCircle ChooseCircle(vdArray<Apollonius.ApolloniusCircle> circles, Apollonius.ApolloniusLine l1, Apollonius.ApolloniusLine l2, Apollonius.ApolloniusLine l3, gPoint mPick)
    {
        Apollonius.ApolloniusCircle result = null;
        gPoint sp1 = new gPoint(), sp2 = new gPoint(), sp3 = new gPoint();
        gPoint min = null;
        foreach (Apollonius.ApolloniusCircle circle in circles)
            if (this.CheckIntersects(circle, l1, l2, l3))
            {
                // sp1 is passed for both output slots. CheckIntersects has already required a
                // single intersection, so one point per line is enough. The same scratch points
                // are reused on each pass.
                Globals.IntersectionLC2D(l1.StartPoint, l1.EndPoint, circle.Center, circle.Radius, sp1, sp1);
                Globals.IntersectionLC2D(l2.StartPoint, l2.EndPoint, circle.Center, circle.Radius, sp2, sp2);
                Globals.IntersectionLC2D(l3.StartPoint, l3.EndPoint, circle.Center, circle.Radius, sp3, sp3);

                gPoint mpoint = gPoint.MidPoint(sp3, gPoint.MidPoint(sp1, sp2));
                // The first passing candidate seeds the minimum and is then compared against
                // itself, which changes nothing.
                if (result == null)
                {
                    result = circle;
                    min = mpoint;
                }
                // The strict comparison means the earlier candidate is kept when two are equally
                // close.
                if (min.Distance2D(mPick) > mpoint.Distance2D(mPick))
                {
                    result = circle;
                    min = mpoint;
                }
            }
        return result;
    }
    /// <summary>
    /// IntersectionLC2D must return exactly 1 for every line, meaning the candidate meets each line
    /// at a single point. Two points or none reject it. sp1 and sp2 are discarded scratch.
    /// </summary>
    private bool CheckIntersects(Apollonius.ApolloniusCircle c, Apollonius.ApolloniusLine l1, Apollonius.ApolloniusLine l2, Apollonius.ApolloniusLine l3)
    {
        gPoint sp1 = new gPoint(), sp2 = new gPoint();
        if (Globals.IntersectionLC2D(l1.StartPoint, l1.EndPoint, c.Center, c.Radius, sp1, sp2) != 1) return false;
        if (Globals.IntersectionLC2D(l2.StartPoint, l2.EndPoint, c.Center, c.Radius, sp1, sp2) != 1) return false;
        if (Globals.IntersectionLC2D(l3.StartPoint, l3.EndPoint, c.Center, c.Radius, sp1, sp2) != 1) return false;
        return true;
    }

    /// <summary>
    /// The two-lines-and-one-circle version of the selection. The circle's touch point comes from
    /// IntersectionCC2D and gets the half weight.
    /// </summary>
    private Apollonius.ApolloniusCircle ChooseCircle(vdArray<Apollonius.ApolloniusCircle> circles, Apollonius.ApolloniusLine l1, Apollonius.ApolloniusLine l2, Apollonius.ApolloniusCircle cir, gPoint mPick)
    {
        Apollonius.ApolloniusCircle result = null;
        gPoint sp1 = new gPoint(), sp2 = new gPoint(), sp3 = new gPoint();
        gPoint min = null;
        foreach (Apollonius.ApolloniusCircle circle in circles)
            if (this.CheckIntersects(circle, l1, l2, cir))
            {
                Globals.IntersectionLC2D(l1.StartPoint, l1.EndPoint, circle.Center, circle.Radius, sp1, sp1);
                Globals.IntersectionLC2D(l2.StartPoint, l2.EndPoint, circle.Center, circle.Radius, sp2, sp2);
                Globals.IntersectionCC2D(cir.Center, cir.Radius, circle.Center, circle.Radius, sp3, sp3);

                gPoint mpoint = gPoint.MidPoint(sp3, gPoint.MidPoint(sp1, sp2));
                if (result == null)
                {
                    result = circle;
                    min = mpoint;
                }
                if (min.Distance2D(mPick) > mpoint.Distance2D(mPick))
                {
                    result = circle;
                    min = mpoint;
                }
            }
        return result;
    }
    /// <summary>
    /// The candidate must meet each of the two lines and the fixed circle at exactly one point.
    /// </summary>
    private bool CheckIntersects(Apollonius.ApolloniusCircle tanC, Apollonius.ApolloniusLine l1, Apollonius.ApolloniusLine l2, Apollonius.ApolloniusCircle cir)
    {
        gPoint sp1 = new gPoint(), sp2 = new gPoint();
        if (Globals.IntersectionLC2D(l1.StartPoint, l1.EndPoint, tanC.Center, tanC.Radius, sp1, sp2) != 1) return false;
        if (Globals.IntersectionLC2D(l2.StartPoint, l2.EndPoint, tanC.Center, tanC.Radius, sp1, sp2) != 1) return false;
        if (Globals.IntersectionCC2D(cir.Center, cir.Radius, tanC.Center, tanC.Radius, sp1, sp2) != 1) return false;
        return true;
    }
    /// <summary>
    /// The one-line-two-circles version. The line's touch point is sp1, and the circles' points are
    /// sp2 and sp3, with cir2's point weighted half.
    /// </summary>
    private Apollonius.ApolloniusCircle ChooseCircle(vdArray<Apollonius.ApolloniusCircle> circles, Apollonius.ApolloniusLine l1, Apollonius.ApolloniusCircle cir1, Apollonius.ApolloniusCircle cir2, gPoint mPick)
    {
        Apollonius.ApolloniusCircle result = null;
        gPoint sp1 = new gPoint(), sp2 = new gPoint(), sp3 = new gPoint();
        gPoint min = null; ;
        foreach (Apollonius.ApolloniusCircle circle in circles)
            if (this.CheckIntersects(circle, l1, cir1, cir2))
            {
                Globals.IntersectionLC2D(l1.StartPoint, l1.EndPoint, circle.Center, circle.Radius, sp1, sp1);
                Globals.IntersectionCC2D(cir1.Center, cir1.Radius, circle.Center, circle.Radius, sp2, sp2);
                Globals.IntersectionCC2D(cir2.Center, cir2.Radius, circle.Center, circle.Radius, sp3, sp3);

                gPoint mpoint = gPoint.MidPoint(sp3, gPoint.MidPoint(sp1, sp2));
                if (result == null)
                {
                    result = circle;
                    min = mpoint;
                }
                if (min.Distance2D(mPick) > mpoint.Distance2D(mPick))
                {
                    result = circle;
                    min = mpoint;
                }
            }
        return result;
    }
    /// <summary>
    /// The candidate must meet the line and both fixed circles at exactly one point each.
    /// </summary>
    private bool CheckIntersects(Apollonius.ApolloniusCircle tanC, Apollonius.ApolloniusLine l1, Apollonius.ApolloniusCircle cir1, Apollonius.ApolloniusCircle cir2)
    {
        gPoint sp1 = new gPoint(), sp2 = new gPoint();
        if (Globals.IntersectionLC2D(l1.StartPoint, l1.EndPoint, tanC.Center, tanC.Radius, sp1, sp2) != 1) return false;
        if (Globals.IntersectionCC2D(cir1.Center, cir1.Radius, tanC.Center, tanC.Radius, sp1, sp2) != 1) return false;
        if (Globals.IntersectionCC2D(cir2.Center, cir2.Radius, tanC.Center, tanC.Radius, sp1, sp2) != 1) return false;
        return true;
    }
    /// <summary>
    /// The three-circle version. Every touch point comes from IntersectionCC2D, and cir3's point
    /// gets the half weight.
    /// </summary>
    private Apollonius.ApolloniusCircle ChooseCircle(vdArray<Apollonius.ApolloniusCircle> circles, Apollonius.ApolloniusCircle cir1, Apollonius.ApolloniusCircle cir2, Apollonius.ApolloniusCircle cir3, gPoint mPick)
    {
        Apollonius.ApolloniusCircle result = null;
        gPoint sp1 = new gPoint(), sp2 = new gPoint(), sp3 = new gPoint();
        gPoint min = null;
        foreach (Apollonius.ApolloniusCircle circle in circles)
            if (this.CheckIntersects(circle, cir1, cir2, cir3))
            {
                Globals.IntersectionCC2D(cir1.Center, cir1.Radius, circle.Center, circle.Radius, sp1, sp1);
                Globals.IntersectionCC2D(cir2.Center, cir2.Radius, circle.Center, circle.Radius, sp2, sp2);
                Globals.IntersectionCC2D(cir3.Center, cir3.Radius, circle.Center, circle.Radius, sp3, sp3);

                gPoint mpoint = gPoint.MidPoint(sp3, gPoint.MidPoint(sp1, sp2));
                if (result == null)
                {
                    result = circle;
                    min = mpoint;
                }
                if (min.Distance2D(mPick) > mpoint.Distance2D(mPick))
                {
                    result = circle;
                    min = mpoint;
                }
            }
        return result;
    }
    /// <summary>
    /// Unlike the other checks, this one runs with a fixed tolerance, so circle pairs that are
    /// almost tangent still count as a single intersection.
    /// </summary>
    private bool CheckIntersects(Apollonius.ApolloniusCircle tanC, Apollonius.ApolloniusCircle cir1, Apollonius.ApolloniusCircle cir2, Apollonius.ApolloniusCircle cir3)
    {
        double equality = Globals.DefaultLinearEquality;
        // DefaultLinearEquality is global state. Any other code reading it before the finally
        // block runs sees 0.0001.
        Globals.DefaultLinearEquality = 0.0001;
        try
        {
            gPoint sp1 = new gPoint(), sp2 = new gPoint();
            if (Globals.IntersectionCC2D(cir1.Center, cir1.Radius, tanC.Center, tanC.Radius, sp1, sp2) != 1) return false;
            if (Globals.IntersectionCC2D(cir2.Center, cir2.Radius, tanC.Center, tanC.Radius, sp1, sp2) != 1) return false;
            if (Globals.IntersectionCC2D(cir3.Center, cir3.Radius, tanC.Center, tanC.Radius, sp1, sp2) != 1) return false;
            return true;
        }
        finally
        {
            // The finally block restores the previous tolerance even when one of the early returns
            // leaves the try block.
            Globals.DefaultLinearEquality = equality;
        }
    }
    /// <summary>
    /// The center comes from a user point or from a gPoint argument. The diameter comes from an
    /// interactive ActionCircle or from a boxed double argument. The circle is set up with undo
    /// recording pushed off, then added and drawn.
    /// </summary>
    public bool CmdCircleDiameter(object CenterPoint, object Diameter)
    {
        if (Document != null)
            if (Document.RaiseActionStart("CmdCircleDiameter")) return false;

        vdDocument doc = Document;

        Vector pNormal = new Vector();

        gPoint mPoint;
        double dRadius;

        if (this.IsObjectUser(CenterPoint))
        {
            this.Prompt("CenterPoint: ");
            object mpoint = doc.ActionUtility.getUserPoint();
            this.Prompt(null);
            // A cancelled or non-point answer goes to the error path.
            if (mpoint == null || !(mpoint is gPoint))
                goto L0;

            mPoint = (gPoint)mpoint;
        }
        else
        {
            // A non-null argument that is not a gPoint also goes to the error path.
            mPoint = CenterPoint as gPoint;

            if (mPoint == null)
                goto L0;

        }
        if (this.IsObjectUser(Diameter))
        {
            // The ActionCircle is anchored at the chosen center and added to the document.
            // ActionWaitToFinish then blocks until it ends with a status.
            MiviTro.Professional.CommandActions.ActionCircle curAction = new MiviTro.Professional.CommandActions.ActionCircle(mPoint, Document.ActiveLayOut, true);
            Document.ActionAdd(curAction);

            this.Prompt("Diameter:");

            MiviTro.Actions.StatusCode hr; hr = Document.ActionWaitToFinish(curAction, true);

            this.Prompt(null);

            if (hr != MiviTro.Actions.StatusCode.Success)
                goto L0;

            // The action's Value is read as a diameter and halved. For example, 10.0 gives a
            // radius of 5.0.
            dRadius = (double)curAction.Value / (double)2;

        }
        else
            if (Diameter is double == false)
            throw new MiviTro.Professional.Exceptions.vdGeneralException("Wrong input value.");
        else
            dRadius = (double)Diameter / 2;

        vdCircle circle = new vdCircle();

        // Property setup and the transform run with undo recording pushed off. PopEnable restores
        // the previous state before the circle is added to the layout.
        doc.UndoHistory.PushEnable(false);
        // The circle is tied to the document without registering it, so setDocumentDefaults can
        // apply the document's current settings.
        circle.SetUnRegisterDocument(doc);
        circle.InitializeProperties();
        circle.setDocumentDefaults();
        circle.Center = mPoint;
        circle.Radius = dRadius;

        // The extrusion is set from a freshly constructed Vector. The circle, center included, is
        // then mapped through the document's User2WorldMatrix.
        circle.ExtrusionVector = pNormal;
        circle.Transformby(doc.User2WorldMatrix);

        doc.UndoHistory.PopEnable();

        doc.ActionLayout.Entities.AddItem(circle);

        doc.ActionDrawFigure(circle);
        return true;

    L0:
        if (Document != null)
            Document.RaiseActionError("CmdCircleDiameter");
        return false;

    }

    /// <summary>
    /// Zoom to extends
    /// </summary>
    public static void ZoomE_Ex(MiviTro.Professional.vdObjects.vdDocument doc)
    {
        // Each zoom helper builds a short-lived command action for the document and hands Zoom a
        // mode string plus optional arguments. This one passes "e".
        vdCommandAction my = new vdCommandAction(doc);
        my.Zoom("e", null, null);
    }
    /// <summary>
    /// Zoom to all
    /// </summary>
    public static void ZoomA_Ex(MiviTro.Professional.vdObjects.vdDocument doc)
    {
        // Same pattern with mode "a".
        vdCommandAction my = new vdCommandAction(doc);
        my.Zoom("a", null, null);
    }
    /// <summary>
    /// Zoom to scale
    /// </summary>
    public static void ZoomS_Ex(MiviTro.Professional.vdObjects.vdDocument doc)
    {
        // Same pattern with mode "s" and no second argument.
        vdCommandAction my = new vdCommandAction(doc);
        my.Zoom("s", null, null);
    }
    /// <summary>
    /// Zoom to previous view
    /// </summary>
    public static void ZoomP_Ex(MiviTro.Professional.vdObjects.vdDocument doc)
    {
        // Same pattern with mode "p".
        vdCommandAction my = new vdCommandAction(doc);
        my.Zoom("p", null, null);
    }
    /// <summary>
    /// Zoom to window
    /// </summary>
    public static void ZoomW_Ex(MiviTro.Professional.vdObjects.vdDocument doc)
    {
        // Same pattern with mode "w".
        vdCommandAction my = new vdCommandAction(doc);
        my.Zoom("w", null, null);
    }
    /// <summary>
    /// Zoom in
    /// </summary>
    public static void ZoomIn_Ex(MiviTro.Professional.vdObjects.vdDocument doc)
    {
        vdCommandAction my = new vdCommandAction(doc);
        // Uses the same "s" mode as ZoomS_Ex but passes 1.2 as the second argument.
        my.Zoom("s", 1.2, null);
    }
    /// <summary>
    /// Zoom out
    /// </summary>
    public static void ZoomOut_Ex(MiviTro.Professional.vdObjects.vdDocument doc)
    {
        vdCommandAction my = new vdCommandAction(doc);
        // Uses the same "s" mode with 0.8 as the second argument.
        my.Zoom("s", 0.8, null);
    }

    /// <summary>
    /// Asks the user for the zoom type and zooms accordingly
    /// </summary>
    public static void ZoomEx(MiviTro.Professional.vdObjects.vdDocument doc)
    {
        // This instance is used only for the prompt and the fallback Zoom call. The named choices
        // go through the static helpers, which each create their own instance.
        vdCommandAction my = new vdCommandAction(doc);
        my.Prompt("Select Zoom Type [Extends,All,Scale,Previous,Window]<Extends>:");
        // Each accepted entry lists a full keyword, then its short forms, separated by semicolons.
        // "Extends" is the default answer.
        doc.ActionUtility.SetAcceptedStringValues(
            new string[] { "Extends;E;e",
                          "All;A;a",
                          "Scale;S;s",
                          "Previous;P;p",
                          "Window;W;w"}, "Extends");
        string ret_str = doc.ActionUtility.getUserString();
        my.Prompt(null);
        // A null or empty answer leaves the view unchanged.
        if (ret_str == null || ret_str == "")
            return;
        // Matching is case-insensitive through the invariant culture. For example, "Window"
        // becomes "window" and runs ZoomW_Ex.
        switch (ret_str.ToLower(System.Globalization.CultureInfo.InvariantCulture))
        {
            case "extends":
                vdCommandAction.ZoomE_Ex(doc);
                break;
            case "all":
                vdCommandAction.ZoomA_Ex(doc);
                break;
            case "scale":
                vdCommandAction.ZoomS_Ex(doc);
                break;
            case "previous":
                vdCommandAction.ZoomP_Ex(doc);
                break;
            case "window":
                vdCommandAction.ZoomW_Ex(doc);
                break;
            default:
                // Any string that matches none of the full names is handed to Zoom unchanged,
                // letting Zoom interpret it.
                my.Zoom(ret_str, null, null);
                break;
        }

    }
    /// <summary>
    /// Zoom to a specified objects
    /// </summary>
    public static void ZoomToObject_Ex(MiviTro.Professional.vdObjects.vdDocument doc)
    {
        vdCommandAction my = new vdCommandAction(doc);
        // Same pattern with mode "o".
        my.Zoom("o", null, null);
    }
    /// <summary>
    /// Zoom to selection
    /// </summary>
    public static void ZoomToSelection_Ex(MiviTro.Professional.vdObjects.vdDocument doc)
    {
        vdCommandAction my = new vdCommandAction(doc);
        // Same pattern with mode "sel".
        my.Zoom("sel", null, null);
    }
}
