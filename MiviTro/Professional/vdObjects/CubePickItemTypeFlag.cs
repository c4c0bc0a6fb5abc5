/*
 * Names which view cube part a pick hit: cube or compass.
 */
using System.Runtime.InteropServices;



namespace MiviTro.Professional.vdObjects
{
    [ComVisible(true)]
    public enum CubePickItemTypeFlag : int
    {
        Cube = 0,
        Compass = 1
    }
}
