using System;
using System.Reflection;
using System.Runtime.InteropServices;
using NetVideoPlayer;
using Xunit;

public class CaptureVideoPlayerTests
{
    // GrabSampleToMemory takes a 32-bit address: map a page below 2 GiB to copy into.
    [DllImport("libc")] static extern IntPtr mmap(IntPtr addr, UIntPtr len, int prot, int flags, int fd, IntPtr off);
    [DllImport("libc")] static extern int munmap(IntPtr addr, UIntPtr len);

    [Fact]
    public unsafe void Grab_CopiesAtMostTheFrame_AndDisposeFreesIt()
    {
        var player = new CaptureVideoPlayer();
        IntPtr page = mmap((IntPtr)0x30000000, (UIntPtr)4096, 3, 0x22, -1, IntPtr.Zero);
        Assert.True((long)page > 0 && (long)page < int.MaxValue);
        try
        {
            Assert.False(player.GrabSampleToMemory((int)page, 16));
            player.pBuffer = (sbyte*)Marshal.AllocHGlobal(4);
            for (int i = 0; i < 4; i++) player.pBuffer[i] = (sbyte)(i + 1);
            typeof(CaptureVideoPlayer).GetField("LastMem", BindingFlags.NonPublic | BindingFlags.Instance).SetValue(player, 4L);
            byte* dest = (byte*)page;
            dest[4] = 99;
            Assert.True(player.GrabSampleToMemory((int)page, 16));
            Assert.Equal(new byte[] { 1, 2, 3, 4, 99 }, new[] { dest[0], dest[1], dest[2], dest[3], dest[4] });
            Assert.Equal(1, player.cntgrabs);

            player.m_State = PLAYER_STATE.PLAYER_STATE_Playing;
            player.Dispose();
            Assert.True(player.pBuffer == null);
            Assert.Equal(PLAYER_STATE.PLAYER_STATE_Uninitialized, player.State());
            Assert.Equal(0, player.VideoWidth() + player.VideoHeight() + player.VideoPitch());
            Assert.False(player.GrabSampleToMemory((int)page, 16));
        }
        finally { munmap(page, (UIntPtr)4096); }
    }
}
