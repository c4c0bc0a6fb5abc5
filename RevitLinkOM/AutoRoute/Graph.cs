using System;
using System.Collections.Generic;
using Autodesk.Revit.DB;

namespace RevitLinkOM.AutoRoute
{
    // The nodes, edges and segments of the containment graph.
    internal class Node
    {
        public int Index;
        public XYZ Point;
        public ElementId Element;            // The containment it belongs to.
        public readonly List<Edge> Edges = new List<Edge>();
    }

    internal class Edge
    {
        /// <summary>
        /// Edges are directed; a two-way link needs an edge in each node's list.
        /// </summary>
        public Node To;
        public double Length;                // Feet, along the containment.
        public ElementId Element;            // Null where the edge is not itself containment.
    }

    // One straight span of containment between two nodes.
    internal class Segment
    {
        /// <summary>
        /// A candidate is found on a segment, so every segment's element must pass the usability
        /// test.
        /// </summary>
        public ElementId Element;
        public Line Line;
        public Node A, B;
        /// <summary>
        /// Feet; a candidate's T is measured along this from A, so it must match the line's length.
        /// </summary>
        public double Length;
    }
}
