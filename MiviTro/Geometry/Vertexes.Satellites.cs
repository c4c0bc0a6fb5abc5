namespace MiviTro.Geometry
{
    public partial class Vertexes
    {
        /// <summary>Makes room for this many vertexes before they are added.</summary>
        public int Capacity
        {
            set { marr.EnsureCapacity(value); }
        }
    }
}
