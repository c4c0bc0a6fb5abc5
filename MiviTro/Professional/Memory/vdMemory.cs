using System;

namespace MiviTro.Professional.Memory
{
	/// <summary>
	/// Summary description for vdMemory.
	/// </summary>
	public static class vdMemory
	{
        /// <summary>
        /// Forces a garbage collection and waits for pending finalizers.
        /// </summary>
        public static void Collect()
        {
            // Collect first, then wait, so objects freed by finalizers become collectable; a
            // second Collect would be needed to reclaim them as well.
            System.GC.Collect();
            System.GC.WaitForPendingFinalizers();
        }
	}
}
