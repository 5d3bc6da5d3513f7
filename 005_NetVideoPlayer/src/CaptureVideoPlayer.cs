/*
 * Holds the playback state, frame width, height and pitch, and a memory counter of a video player
 * class. It exposes these through accessor methods, forwards a short frame-grab overload, and
 * tears down through the Dispose pattern.
 */
using System;
using System.Windows.Forms;
using Microsoft.Win32;

/// <summary>
/// Uninitialized is 0, so a new player's m_State starts as Uninitialized until SetState runs.
/// </summary>
public enum PLAYER_STATE
{
    PLAYER_STATE_Uninitialized = 0,
    PLAYER_STATE_Graph_Stopped1 = 1,
    PLAYER_STATE_Graph_Stopped2 = 2,
    PLAYER_STATE_Nav_Stopped = 3,
    PLAYER_STATE_Playing = 4,
    PLAYER_STATE_Graph_Paused = 5,
    PLAYER_STATE_Nav_Paused = 6,
    PLAYER_STATE_Scanning = 7
};

namespace NetVideoPlayer{
public partial class CaptureVideoPlayer : IDisposable
{
    public PLAYER_STATE m_State;

    public int FrameCount;
    public unsafe sbyte* pBuffer;
    public int cntgrabs;
    public bool m_bFirstPlay;

    public String lastfile;
    public bool lastaudio;
    unsafe private C* pC;
    long LastMem;
    public bool GrabSampleToMemory(int buf,int l)
    {
        // Forwards to the three-argument overload with false as the last argument.
        bool b = GrabSampleToMemory(buf, l, false);
        return b;
    }
    public int VideoWidth()
    {
        return W;
    }
    public int VideoHeight()
    {
        return H;
    }
    public int VideoPitch(){
        return pitch;
    }
    public void InternalCleanup()
    {
       // Playback is stopped first, then the interfaces are released.
       Stop();
       ReleaseInterfaces();
    }
    public PLAYER_STATE State()
    {
        return m_State;
    }
    
    private void SetState(PLAYER_STATE state)
    {
	    m_State = state;
    }
    
    private unsafe void MyDeleteMediaType(_AMMediaType *pmt)
    {
    }
    unsafe private tagVIDEOINFOHEADER* pVih;
    private int W;
    private int H;
    private int pitch;
    
    protected virtual void Dispose(bool disposing)
    {
        // With false, nothing is released.
        if (disposing) {
            nu();
            return;
        }
    }
    
    public void Dispose()
    {
        Dispose(true);
        // The work is done, so the garbage collector need not finalize this object.
        GC.SuppressFinalize(this);
    }
}
}
