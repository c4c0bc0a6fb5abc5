/*
 * Keeps an empty method, InitParallelLoops, only so that existing callers still compile; it has no
 * effect when called.
 */
using System;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdCollections;

namespace ixvoTo
{
    public class IFCGlobals
    {
        [ObsoleteAttribute("This method is no longer in use.Parallel Loops automatically initialized for applications use .Net Framework 4.x and up", false)]
        public void InitParallelLoops(bool bEnable)
        {
        }
    }
}
