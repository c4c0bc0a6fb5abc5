using System.Collections.Generic;
using Autodesk.Revit.DB;
using Autodesk.Revit.DB.Electrical;

namespace RevitLinkOM.AutoRoute
{
    // One run of cable along one piece of containment: the piece, and how much of it the
    // cable lies in.
    public class RouteSection
    {
        /// <summary>
        /// The piece of containment; consecutive runs on the same piece are merged into one
        /// section.
        /// </summary>
        public ElementId Element;
        /// <summary>
        /// Feet of the piece the cable lies in, not counting the drops.
        /// </summary>
        public double Length;
    }

    // The containment run from a circuit's panel to its device(s), and how it was got.
    public class CircuitRoute
    {
        public ElectricalSystem System;
        public string Reference;
        public string LoadName;
        public string PanelName;
        public XYZ PanelPoint;

        // Every device the circuit feeds.
        public List<Element> Devices = new List<Element>();

        /// <summary>
        /// Not set by the router; kept with the route for the circuits that feed another panel.
        /// </summary>
        public bool FeedsPanel;

        public RouteStatus Status;
        public string Note = "";
        /// <summary>
        /// Not read by the router: a route can be routed and still not accepted.
        /// </summary>
        public bool Accepted = true;

        // Elements this circuit is not to be routed through.
        public readonly HashSet<ElementId> Rejected = new HashSet<ElementId>();

        public List<RouteSection> Sections = new List<RouteSection>();

        // The devices in the order the cable is laid to them: the one the containment
        // reaches first, then each time the nearest of the rest.
        public List<Element> DeviceOrder = new List<Element>();

        /// <summary>
        /// Always cleared by routing and not filled by it.
        /// </summary>
        internal List<XYZ> WiringPath;

        // The device the containment from the panel reaches; the wiring on to the others
        // is not along the containment.
        public Element Device;

        /// <summary>
        /// Feet along the containment, including any connecting edges that belong to no element.
        /// </summary>
        public double ContainmentLength;
        public double DropAtDevice;
        public double DropAtPanel;
        /// <summary>
        /// Feet in all; for example 40 of containment with drops of 6 and 8 gives 54.
        /// </summary>
        public double WireLength => ContainmentLength + DropAtDevice + DropAtPanel;
        public bool Routable => Status == RouteStatus.Routed;
    }
}
