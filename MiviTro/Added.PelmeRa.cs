using System;

namespace MiviTro.Serialize
{
    public partial class Activator : IDisposable
    {
        /// <summary>
        /// Empties the type table once a stream has been written or read (the schematics drop their
        /// activators after each serialization).
        /// </summary>
        public void Dispose()
        {
            mRecords.Clear();
            mOrder.Clear();
        }
    }
}
