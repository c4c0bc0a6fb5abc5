using System;
using MiviTro.Serialize;
namespace vdxFcnv.Resources
{
    static class ResourcesEx
    {
        /// <summary>
        /// Passed alongside the file name when the field below is initialized.
        /// </summary>
        const String ResorcePath = "vdrawcore6.ProfessionalLogic.vdxFcnv.Resources";
        
        /// <summary>
        /// Set once, during static type initialization, before any first use of the class.
        /// </summary>
        public static Byte[] acad_ctb = vdResourceManager.GetResourceBytes(typeof(vdxFcnv.Resources.ResourcesEx), "acad.ctb", ResorcePath);
        
    }
}
