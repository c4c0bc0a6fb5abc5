/*
 * Declares the COM contract of an image definition: raw bytes, size, color count, file name and
 * embedding, frames, interpolation mode, and transfer to a bitmap handle or a data object, plus
 * rotation and flips and color effects.
 */
using System;
using System.Drawing;
using System.Runtime.InteropServices;
using MiviTro.Geometry;
using MiviTro.Professional.vdObjects;
using MiviTro.Render;

namespace MiviTro.Professional.vdPrimaries
{
  [ComVisible(true), Guid("0B8D7185-F694-4FAA-A84A-5291706FE54D")]
  public interface IvdImageDef : IvdPrimary
  {
    ByteArray Bytes { get; }
    int Height { get; }
    void InternalSetBytes(ByteArray bytes);
    string Name { get; set; }
    string FileName { get; set; }
    int NumColors { get; }
    Color Transparency { get; set; }
    int Width { get; }
    ByteArray InternalGetBytes();
    IntPtr GetHbitmap();
    /// <summary>
    /// The argument is marshalled as an IUnknown pointer, so a COM client may pass any COM object
    /// here.
    /// </summary>
    bool SetImageFromDataObject([MarshalAs(UnmanagedType.IUnknown)] object dataobject);
    IntPtr ImageAsDataObject();
    bool IsImageValid();
    bool IsEmbeded { get; }
    void Save(string filename);
    ImageBind Image { get; }
    void EmbedImage();
    bool VisibleOnForms { get; set; }
    void ApplyRotationFlip(vdRotateFlipTypeEnum type);
    /// <summary>
    /// Takes on and off flags for gray scale, sepia and invert, int brightness, contrast and
    /// per-channel color levels, and double per-channel gamma values.
    /// </summary>
    void ApplyEffects(bool Grayscale, bool Sepia, bool Invert, int brightness, int contrast, int ColorsRed, int ColorsGreen, int ColorsBlue, double GammaRed, double GammaGreen, double GammaBlue);
    int FrameCount { get; }
    int ActiveFrame { get; set; }
    ImageBind.ImageInterpolationMode InterpolationMode { get; set; }
    /// <summary>
    /// This overload adds a limit in bytes on the image memory.
    /// </summary>
    IntPtr ImageAsDataObject(int maxImageMemBytes);
    Vector PDFImageSize { get; }
  }
}
