' Stand-in for System.Drawing.Text.PrivateFontCollection under Mono, compiled into Game Info (003)
' only off Windows. Debian's libgdiplus (built with Pango) loads a font into a private collection
' but draws it as boxes and measures it at random heights; an installed family of the same name
' draws and measures right. So the font is still added to the framework's own collection, which
' names its family, and the installed family of that name is handed out.
Namespace System.Drawing.Text

    Public Class PrivateFontCollection

        Private ReadOnly Loaded As Object = Activator.CreateInstance(GetType(FontFamily).Assembly.GetType("System.Drawing.Text.PrivateFontCollection"))

        Public Property Families As FontFamily() = {}

        Public Sub AddMemoryFont(ByVal Memory As IntPtr, ByVal Length As Integer)
            Loaded.AddMemoryFont(Memory, Length)
            Families = {New FontFamily(CStr(Loaded.Families(0).Name))}
        End Sub

    End Class

End Namespace
