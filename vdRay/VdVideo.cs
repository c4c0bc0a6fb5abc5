using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;

namespace vdRay
{
    /// <summary>
    /// A VdRayVideo (*.vrv) clip: a header (marker, frame size, planned frame count, frame rate), the
    /// frames as length-prefixed PNG images, and a trailer (-1, then the number of frames written).
    /// createVideo writes one frame by frame to a stream; Open reads one back for PlayVideo.
    /// </summary>
    public class VdVideo : IDisposable
    {
        const int Marker = 0x31565256; // "VRV1"
        readonly List<byte[]> mFrames = new List<byte[]>();
        int mWidth, mHeight, mPlannedFrames, mFrameRate = 25, mFrameNum;

        public int Width { get { return mWidth; } }
        public int Height { get { return mHeight; } }
        public int FrameRate { get { return mFrameRate; } }
        /// <summary>Frames written so far (while writing) or held (after Open).</summary>
        public int FrameNum { get { return mFrameNum; } }

        public void Initialize(int width, int height, int frames, int frameRate)
        {
            mWidth = width; mHeight = height; mPlannedFrames = frames; mFrameRate = frameRate; mFrameNum = 0;
            mFrames.Clear();
        }

        public void SaveHeader(Stream stream)
        {
            BinaryWriter w = new BinaryWriter(stream);
            w.Write(Marker); w.Write(mWidth); w.Write(mHeight); w.Write(mPlannedFrames); w.Write(mFrameRate);
            w.Flush();
        }

        public void AddFrame(Bitmap frame, Stream stream)
        {
            MemoryStream ms = new MemoryStream();
            frame.Save(ms, ImageFormat.Png);
            BinaryWriter w = new BinaryWriter(stream);
            w.Write((int)ms.Length); w.Write(ms.ToArray());
            w.Flush();
            mFrameNum++;
        }

        public void Finalize(Stream stream)
        {
            BinaryWriter w = new BinaryWriter(stream);
            w.Write(-1); w.Write(mFrameNum);
            w.Flush();
        }

        public object getFrame(int index)
        {
            if (index < 0 || index >= mFrames.Count) return null;
            return new Bitmap(new MemoryStream(mFrames[index]));
        }

        public static VdVideo Open(string videoFileName)
        {
            using (FileStream fs = File.OpenRead(videoFileName)) return Open(fs);
        }

        /// <summary>Null when the stream holds no VdRayVideo clip.</summary>
        public static VdVideo Open(Stream stream)
        {
            BinaryReader r = new BinaryReader(stream);
            if (r.ReadInt32() != Marker) return null;
            VdVideo v = new VdVideo();
            v.Initialize(r.ReadInt32(), r.ReadInt32(), r.ReadInt32(), r.ReadInt32());
            while (stream.Position < stream.Length)
            {
                int len = r.ReadInt32();
                if (len < 0) break;
                v.mFrames.Add(r.ReadBytes(len));
            }
            v.mFrameNum = v.mFrames.Count;
            return v;
        }

        public void Dispose()
        {
            mFrames.Clear();
        }
    }
}
