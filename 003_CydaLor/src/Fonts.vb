Imports System.Drawing.Font
Imports System.Drawing.Text
Imports System.Runtime.InteropServices
Imports System.Reflection.Assembly

Module Fonts

    Private cm_emu As PrivateFontCollection = Nothing
    Private cm_emu_Memory As IntPtr = IntPtr.Zero

    ' *****************************************
    ' Retrieves The Emulogic Font
    ' *****************************************
    Public ReadOnly Property EmuLogic(ByVal Size As Single, Optional ByVal Style As System.Drawing.FontStyle = FontStyle.Regular) As System.Drawing.Font
        Get
            ' Ensure The Font Is Loaded
            If cm_emu Is Nothing Then Load_EmuLogic()
            ' Return The Font In The New Size
            Return New System.Drawing.Font(cm_emu.Families(0), Size, Style)
        End Get
    End Property


    ' *****************************************
    ' Measures The Dimensions Of A String With The Emulogic Font
    ' *****************************************
    Public Function Measure_EmuLogic(ByVal Text_Using As String, ByVal Font_Size As Integer, ByVal Font_Style As System.Drawing.FontStyle) As SizeF
        Dim B As New Bitmap(1, 1)
        Dim G As Graphics = Graphics.FromImage(B)
        Dim MSZ As New SizeF

        ' Measure The String With The Specified Font
        Dim F As System.Drawing.Font = EmuLogic(Font_Size, Font_Style)
        MSZ = G.MeasureString(Text_Using, F)
        F.Dispose()
        G.Dispose()
        B.Dispose()

        ' Return The Size
        Return MSZ
    End Function

    ' *****************************************
    ' Loads The Emulogic Font
    ' *****************************************
    Private Sub Load_EmuLogic()
        Try
            ' Create The Private Font Collection
            cm_emu = New PrivateFontCollection
            ' Create The Memory To Store The Font
            Dim Font_Memory As IntPtr = Marshal.AllocCoTaskMem(My.Resources.Font_01.Length)
            ' Copy The Font To The Collection
            Marshal.Copy(My.Resources.Font_01, 0, Font_Memory, My.Resources.Font_01.Length)
            ' Add The Font To The Collection
            cm_emu.AddMemoryFont(Font_Memory, My.Resources.Font_01.Length)
            ' Keep The Memory For As Long As The Collection Uses It
            cm_emu_Memory = Font_Memory
        Catch ex As Exception : End Try
    End Sub


End Module
