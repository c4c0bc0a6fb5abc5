/*
 * Declares the dispatch interface through which COM clients drive the ray tracing component. It
 * covers the document to render and the output size, the antialiasing, lens, radiosity and sky
 * settings, and the switches that freeze events. It also holds the render calls, which hand their
 * images back typed as plain object, and the calls that write, open and play VdVideo clips.
 */
using System;
using System.Runtime.InteropServices;

namespace vdRay;

/// <summary>
/// The automation interface of IvdRayComponent: the members that vdRayComponent offers to COM clients.
/// </summary>
[ComVisible(true)]
[InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
public interface IvdRayComponent
{
    string ResourcesDllName { get; set; }
    MiviTro.Professional.vdObjects.vdDocument Document { get; set; }
    int RenderWidth { get; set; }
    int RenderHeight { get; set; }
    bool AutoFitBitmap { get; set; }
    object CurrentImage { get; }
    bool Antialiasing { get; set; }
    int AntialiasDepth { get; set; }
    double AntialiasThreshold { get; set; }
    bool KeepFiles { get; set; }
    vdRay.vdRayComponent.RenderFlagsEnum RenderFlags { get; set; }
    double FocalLength { get; set; }
    double LensAngle { get; set; }
    bool AutoRegen { get; set; }
    bool FreezeEvents { get; set; }
    bool FreezeRefreshEvents { get; set; }
    vdRay.Radiosity Radiosity { get; set; }
    System.Drawing.Bitmap SkyImage { get; set; }
    vdRay.vdRayComponent.SkyImageTypeEnum SkyImageType { get; set; }
    double SkyTwist { get; set; }
    MiviTro.Geometry.Vector SkyFront { get; set; }
    void Stop();
    void Play();
    void Pause();
    void Regen();
    object RenderDocumentModel(object inputParams);
    object RenderOrthographic(vdRay.vdPointView pointview, double ViewSize);
    object Render(vdRay.vdPointView pointview);
    string getSaveVideoFileDialog(string defaultVideoFileName);
    bool createVideo(string filename, vdRay.vdPointViews pointViews, bool testVideo);
    /// <summary>
    /// These two overloads have the same parameters as VdVideo.Open(string) and
    /// VdVideo.Open(Stream). A VdVideo read by Open keeps each frame as PNG bytes and returns it as
    /// a new Bitmap from getFrame.
    /// </summary>
    VdVideo OpenVideo(System.IO.Stream stream);
    VdVideo OpenVideo(string videoFileName);
    void PlayVideo(VdVideo Video, int frameRate);
}
