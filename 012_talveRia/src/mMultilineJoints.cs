/*
 * Pairs a multiline with its joints data; the multiline can be replaced later through its
 * property, while the joints are set only at construction and are read-only after.
 */
using MiviTro.Generics;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.vdObjects;



namespace talveRia
{
    internal class mMultilineJoints
    {
        private vdMultiline mMulti;
        private MultiLineJoints mJoints;
        public mMultilineJoints(vdMultiline multi, MultiLineJoints joints)
        {
            Multiline = multi;
            mJoints = joints;
        }
        public vdMultiline Multiline
        {
            get { return mMulti; }
            set { mMulti = value; }
        }
        public MultiLineJoints Joints
        {
            get { return mJoints; }
        }
    }
}
