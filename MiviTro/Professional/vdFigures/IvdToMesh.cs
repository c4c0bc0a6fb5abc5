/*
 * Declares a one-method COM contract that converts a figure to a vdPolyface.
 */
using System;
using System.Runtime.InteropServices;
using MiviTro.Serialize;
using MiviTro.Geometry;
using MiviTro.Professional.Constants;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Render;

namespace MiviTro.Professional.vdFigures
{
    [ComVisible(true), Guid("BF2E7907-0E4F-4B50-BEEB-DDB8C494D821")]
    public interface IvdToMesh
    {
        /// <summary>
        /// IvdPolyhatch declares the same signature, so one method can satisfy both.
        /// </summary>
        vdPolyface ToMesh(int CurveResolution);
    }
}
