// The other half of CaptureVideoPlayer: the native structs and the members that
// CaptureVideoPlayer.cs calls. The DirectShow filter graph itself (capture device, sample
// grabber, renderer) is not here: these members work on the player's own fields only, so a
// frame reaches pBuffer only where something else puts it there.
using System;
using System.Runtime.InteropServices;

namespace NetVideoPlayer
{
    [StructLayout(LayoutKind.Sequential)]
    public struct _AMMediaType
    {
        public Guid majortype;
        public Guid subtype;
        public int bFixedSizeSamples;
        public int bTemporalCompression;
        public uint lSampleSize;
        public Guid formattype;
        public IntPtr pUnk;
        public uint cbFormat;
        public IntPtr pbFormat;
    }

    [StructLayout(LayoutKind.Sequential)]
    public struct tagVIDEOINFOHEADER
    {
        public int rcSourceLeft, rcSourceTop, rcSourceRight, rcSourceBottom;
        public int rcTargetLeft, rcTargetTop, rcTargetRight, rcTargetBottom;
        public uint dwBitRate;
        public uint dwBitErrorRate;
        public long AvgTimePerFrame;
        public uint biSize;
        public int biWidth;
        public int biHeight;
        public ushort biPlanes;
        public ushort biBitCount;
        public uint biCompression;
        public uint biSizeImage;
        public int biXPelsPerMeter;
        public int biYPelsPerMeter;
        public uint biClrUsed;
        public uint biClrImportant;
    }

    /// <summary>The grabber's connection: the media type it was given.</summary>
    [StructLayout(LayoutKind.Sequential)]
    public unsafe struct C
    {
        public _AMMediaType mt;
    }

    public partial class CaptureVideoPlayer
    {
        /// <summary>Leaves the player stopped.</summary>
        public void Stop()
        {
            if (m_State != PLAYER_STATE.PLAYER_STATE_Uninitialized)
                SetState(PLAYER_STATE.PLAYER_STATE_Graph_Stopped1);
        }

        /// <summary>Frees the media type and video header memory and resets the frame size.</summary>
        public unsafe void ReleaseInterfaces()
        {
            if (pC != null)
            {
                MyDeleteMediaType(&pC->mt);
                Marshal.FreeHGlobal((IntPtr)pC);
                pC = null;
            }
            if (pVih != null)
            {
                Marshal.FreeHGlobal((IntPtr)pVih);
                pVih = null;
            }
            W = 0;
            H = 0;
            pitch = 0;
        }

        /// <summary>Cleans up for Dispose: stops, releases, and drops the last frame.</summary>
        public unsafe void nu()
        {
            InternalCleanup();
            if (pBuffer != null)
            {
                Marshal.FreeHGlobal((IntPtr)pBuffer);
                pBuffer = null;
            }
            LastMem = 0;
            SetState(PLAYER_STATE.PLAYER_STATE_Uninitialized);
        }

        /// <summary>
        /// Copies at most l bytes of the last grabbed frame (pBuffer, LastMem bytes) to the address
        /// buf and counts the grab; false when there is no frame. With no graph there is no new
        /// sample to wait for, so wait changes nothing.
        /// </summary>
        public unsafe bool GrabSampleToMemory(int buf, int l, bool wait)
        {
            if (pBuffer == null || buf == 0 || l <= 0) return false;
            Buffer.MemoryCopy(pBuffer, (void*)buf, l, Math.Min(l, LastMem));
            cntgrabs++;
            return true;
        }
    }
}
