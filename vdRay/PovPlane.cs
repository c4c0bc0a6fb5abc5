/*
 * Holds plane coefficients A, B, C and D for the clipping output, computed once in the constructor
 * from a direction and a point on the plane.
 */
using System;
using MiviTro.Geometry;

namespace vdRay
{
	class PovPlane
	{
        private double m_a;
        private double m_b;
        private double m_c;
        private double m_d;

        public double A
        {
            get { return m_a; }
            set { m_a = value; }
        }

        public double B
        {
            get { return m_b; }
            set { m_b = value; }
        }
        
        public double C
        {
            get { return m_c; }
            set { m_c = value; }
        }

        public double D
        {
            get { return m_d; }
            set { m_d = value; }
        }

        /// <summary>
        /// Each coefficient is the negation of its source, and the direction's y and z swap places
        /// between B and C. For example, direction (1, 2, 3) through point (1, 1, 1) gives d = 6,
        /// so A = -1, B = -3, C = -2 and D = -6.
        /// </summary>
        public PovPlane(Vector direction, gPoint position)
        {
            Vector gPoint = new Vector(direction);
            Vector _position = new Vector(position);

            //the normal  must be normalized
            gPoint.Normalize();

            //Compute the D part in 
            //'ax + by + cz + d = 0'
            double d = direction.Dot(_position);

            //get the 'abcd' values.
            m_a = -direction.x;
            m_b = -direction.z;
            m_c = -direction.y;
            m_d = -d;

            
        }    
	}
}
