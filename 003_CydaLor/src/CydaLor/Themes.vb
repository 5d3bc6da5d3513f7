' Holds the active theme's images, text colours and name/author in private shared fields of the
' class, and exposes them through shared properties grouped in three nested structures. Each image
' getter returns the image a caller assigned, otherwise a built-in resource, except two
' backgrounds that return Nothing when unset. Each area-specific colour getter falls back to the
' general font colour until its own colour is assigned. Convert_To_Image returns Nothing for a
' missing file, so its result can go straight into a setter and the built-in default then applies.
' All state is process-wide, and a later assignment simply replaces an earlier one.
Imports System.IO
Imports Microsoft.Win32
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text

Namespace CydaLor
Public Class Themes

#Region "Images"

    'Game Info
    Private Shared Game_NoImg As Image = Nothing
    Private Shared Game_BG As Image = Nothing

    'Attract
    Private Shared Attr_BG As Image = Nothing
    Private Shared Attr_Logo As Image = Nothing

    'Jukebox
    Private Shared Juke_BG As Image = Nothing
    Private Shared Juke_LFM_BG As Image = Nothing
    Private Shared Juke_NoImg As Image = Nothing
    Private Shared Juke_Loading As Image = Nothing

    'Dialogs
    Private Shared Diag_Img As Image = Nothing
    Private Shared Diag_Logo As Image = Nothing
    Private Shared CP_Bak As Image = Nothing

    'Games Info
    Private Shared Info_Bak As Image = Nothing
    Private Shared Info_Marquee As Image = Nothing

    'High Score
    Private Shared HiScore_BG As Image = Nothing
    Private Shared HiScore_Logo As Image = Nothing

#End Region

#Region "Fonts"

    'General
    Private Shared Fnt_Path As String = Nothing
    ''' <summary>
    ''' Base colour for all text; any area colour that has not been assigned reads through to this
    ''' value, so unset text is drawn white until Font_Color is changed.
    ''' </summary>
    Private Shared Fnt_Color As Color = Color.White

    'Attract Mode
    Private Shared Fnt_Attr_Header_Color As Color
    Private Shared Fnt_Attr_GameName_Color As Color
    Private Shared Fnt_Attr_Info1_Color As Color
    Private Shared Fnt_Attr_Info2_Color As Color
    Private Shared Fnt_Attr_Info3_Color As Color
    Private Shared Fnt_Attr_Info4_Color As Color
    Private Shared Fnt_Attr_Info5_Color As Color
    Private Shared Fnt_Attr_Info6_Color As Color

    'Game Info
    Private Shared Fnt_GI_Info1_Color As Color
    Private Shared Fnt_GI_Info2_Color As Color
    Private Shared Fnt_GI_Info3_Color As Color
    Private Shared Fnt_GI_Info4_Color As Color
    Private Shared Fnt_GI_Info5_Color As Color
    Private Shared Fnt_GI_Time_Color As Color

    'Jukebox
    Private Shared Fnt_Juke_Info1_Color As Color
    Private Shared Fnt_Juke_Info2_Color As Color
    Private Shared Fnt_Juke_Info3_Color As Color
    Private Shared Fnt_Juke_Info4_Color As Color

    'Dialogs
    Private Shared Fnt_Diag_Info1_Color As Color
    Private Shared Fnt_Diag_Info2_Color As Color
    Private Shared Fnt_Diag_Info3_Color As Color

#End Region

#Region "Info"

    'Theme Info
    Private Shared Theme_Nm As String = Nothing
    Private Shared Theme_Au As String = Nothing

#End Region

    ''' <summary>
    ''' It is an instance method that reads no fields, so callers need a Themes object only to reach
    ''' it. A missing path gives Nothing, which the image setters turn into the built-in default.
    ''' </summary>
    Public Function Convert_To_Image(ByVal Image_Path As String) As Image

        ' Existence is checked on the path as passed, and the load then uses the same path with
        ' backslashes turned into forward slashes, which Windows accepts as the same location. A
        ' file that exists but is not a readable image makes Image.FromFile throw instead of
        ' returning Nothing, and the returned image keeps the file open until it is disposed.
        If File.Exists(Image_Path) Then
            Return Image.FromFile(Image_Path.Replace("\", "/"))
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Holds only shared properties over the class fields, so every use of Themes.Images reads and
    ''' writes the same theme state.
    ''' </summary>
    Public Structure Images

#Region "Defaults"

        ''' <summary>
        ''' For example, before anything is assigned this returns the noimg resource; after
        ''' Game_No_Image is set to a loaded picture it returns that picture until Nothing is
        ''' assigned again.
        ''' </summary>
        Public Shared Property Game_No_Image() As Image
            Get
                'Game No Image
                If Game_NoImg IsNot Nothing Then
                    Return Game_NoImg
                Else
                    Return My.Resources.noimg
                End If
            End Get
            Set(ByVal value As Image)
                Game_NoImg = value
            End Set
        End Property

        Public Shared Property Game_BG_Image() As Image
            Get
                'Background Image
                If Game_BG IsNot Nothing Then
                    Return Game_BG
                Else
                    Return My.Resources.BG_Img
                End If
            End Get
            Set(ByVal value As Image)
                Game_BG = value
            End Set
        End Property

        ''' <summary>
        ''' There is no built-in fallback, so this returns Nothing until a theme image is assigned,
        ''' and drawing code must handle the missing background.
        ''' </summary>
        Public Shared Property Attract_BG_Image() As Image
            Get
                'Attract BG Image
                If Attr_BG IsNot Nothing Then
                    Return Attr_BG
                End If
                Return Nothing
            End Get
            Set(ByVal value As Image)
                Attr_BG = value
            End Set
        End Property

        ''' <summary>
        ''' When unset this uses the same GameEx_Logo resource as Attract_Info_Marquee, so both show
        ''' the same logo unless a theme overrides them.
        ''' </summary>
        Public Shared Property Attract_Logo_Image() As Image
            Get
                'Attract Logo Image
                If Attr_Logo IsNot Nothing Then
                    Return Attr_Logo
                Else
                    Return My.Resources.GameEx_Logo
                End If
            End Get
            Set(ByVal value As Image)
                Attr_Logo = value
            End Set
        End Property

        ''' <summary>
        ''' The Last.fm setting is read on every get, so changing Jukebox.Settings.Use_LastFM
        ''' switches between the two built-in backgrounds without any new assignment; an assigned
        ''' Juke_BG wins whatever the setting is.
        ''' </summary>
        Public Shared Property Jukebox_BG_Image() As Image
            Get
                'Jukebox Background Image
                If Juke_BG IsNot Nothing Then
                    Return Juke_BG
                ElseIf Jukebox.Settings.Use_LastFM = True Then
                    Return My.Resources.JB_LFM_Img
                Else
                    Return My.Resources.JB_Img
                End If
            End Get
            Set(ByVal value As Image)
                Juke_BG = value
            End Set
        End Property

        ''' <summary>
        ''' Three-step chain: its own image, then the general jukebox image, then JB_Img. For
        ''' example, a theme that sets only Jukebox_BG_Image gets that same picture from both
        ''' properties. The final fallback is JB_Img whatever the Last.fm setting is, unlike
        ''' Jukebox_BG_Image.
        ''' </summary>
        Public Shared Property Jukebox_LFM_BG_Image() As Image
            Get
                'Jukebox Background Image
                If Juke_LFM_BG IsNot Nothing Then
                    Return Juke_LFM_BG
                ElseIf Juke_BG IsNot Nothing Then
                    Return Juke_BG
                Else
                    Return My.Resources.JB_Img
                End If
            End Get
            Set(ByVal value As Image)
                Juke_LFM_BG = value
            End Set
        End Property

        ''' <summary>
        ''' Uses the same noimg resource as Game_No_Image, but the two are stored separately, so
        ''' setting one leaves the other on its default.
        ''' </summary>
        Public Shared Property Jukebox_No_Image() As Image
            Get
                'Jukebox No Image
                If Juke_NoImg IsNot Nothing Then
                    Return Juke_NoImg
                Else
                    Return My.Resources.noimg
                End If
            End Get
            Set(ByVal value As Image)
                Juke_NoImg = value
            End Set
        End Property

        Public Shared Property Jukebox_Loading_Image() As Image
            Get
                'Jukebox Loading
                If Juke_Loading IsNot Nothing Then
                    Return Juke_Loading
                Else
                    Return My.Resources.Art_Loading
                End If
            End Get
            Set(ByVal value As Image)
                Juke_Loading = value
            End Set
        End Property

        ''' <summary>
        ''' When unset this returns the Diag_BG resource, while Dialog_Logo below falls back to the
        ''' round logo resource, not the attract logo.
        ''' </summary>
        Public Shared Property Dialog_Image() As Image
            Get
                'Dialogs Image
                If Diag_Img IsNot Nothing Then
                    Return Diag_Img
                Else
                    Return My.Resources.Diag_BG
                End If
            End Get
            Set(ByVal value As Image)
                Diag_Img = value
            End Set
        End Property

        Public Shared Property Dialog_Logo() As Image
            Get
                'Dialogs Logo
                If Diag_Logo IsNot Nothing Then
                    Return Diag_Logo
                Else
                    Return My.Resources.GameEx_Logo_Round
                End If
            End Get
            Set(ByVal value As Image)
                Diag_Logo = value
            End Set
        End Property

        ''' <summary>
        ''' Like Attract_BG_Image, it has no built-in fallback and yields Nothing when unset.
        ''' </summary>
        Public Shared Property CP_Background() As Image
            Get
                'Control Panel Background
                If CP_Bak IsNot Nothing Then
                    Return CP_Bak
                End If
                Return Nothing
            End Get
            Set(ByVal value As Image)
                CP_Bak = value
            End Set
        End Property

        ''' <summary>
        ''' When unset this uses the ai_def resource; the field is separate from Attr_BG, so the
        ''' attract background and this info background can differ.
        ''' </summary>
        Public Shared Property Attract_Info_Background() As Image
            Get
                If Info_Bak IsNot Nothing Then
                    Return Info_Bak
                Else
                    Return My.Resources.ai_def
                End If
            End Get
            Set(ByVal value As Image)
                Info_Bak = value
            End Set
        End Property

        Public Shared Property Attract_Info_Marquee() As Image
            Get
                If Info_Marquee IsNot Nothing Then
                    Return Info_Marquee
                Else
                    Return My.Resources.GameEx_Logo
                End If
            End Get
            Set(ByVal value As Image)
                Info_Marquee = value
            End Set
        End Property

        ''' <summary>
        ''' Both high-score properties follow the same rule: the assigned image if any, else the
        ''' hs_bg or Leaderboard_logo_v2 resource.
        ''' </summary>
        Public Shared Property HiScore_Info_BG() As Image
            Get
                If HiScore_BG IsNot Nothing Then
                    Return HiScore_BG
                Else
                    Return My.Resources.hs_bg
                End If
            End Get
            Set(ByVal value As Image)
                HiScore_BG = value
            End Set
        End Property

        Public Shared Property HiScore_Info_Logo() As Image
            Get
                If HiScore_Logo IsNot Nothing Then
                    Return HiScore_Logo
                Else
                    Return My.Resources.Leaderboard_logo_v2
                End If
            End Get
            Set(ByVal value As Image)
                HiScore_Logo = value
            End Set
        End Property

#End Region

    End Structure

    ''' <summary>
    ''' Inside Themes the name Font refers to this structure, so code in this class that needs
    ''' System.Drawing.Font has to qualify it.
    ''' </summary>
    Public Structure Font

        ''' <summary>
        ''' The only colour without a fallback; it always returns Fnt_Color, which the other getters
        ''' use when their own colour is still unset.
        ''' </summary>
        Public Shared Property Font_Color() As Color
            Get
                Return Fnt_Color
            End Get
            Set(ByVal value As Color)
                Fnt_Color = value
            End Set
        End Property

        ''' <summary>
        ''' Comparing with Nothing compares against Color.Empty. For example, with Fnt_Color left
        ''' white and no header colour set, this returns white; after setting Color.Yellow it
        ''' returns yellow, and setting Color.Empty makes it follow Fnt_Color again.
        ''' </summary>
        Public Shared Property Attract_Header_Font_Color() As Color
            Get
                If Fnt_Attr_Header_Color <> Nothing Then
                    Return Fnt_Attr_Header_Color
                Else
                    Return Fnt_Color
                End If
            End Get
            Set(ByVal value As Color)
                Fnt_Attr_Header_Color = value
            End Set
        End Property

        Public Shared Property Attract_Game_Name_Font_Color() As Color
            Get
                If Fnt_Attr_GameName_Color <> Nothing Then
                    Return Fnt_Attr_GameName_Color
                Else
                    Return Fnt_Color
                End If
            End Get
            Set(ByVal value As Color)
                Fnt_Attr_GameName_Color = value
            End Set
        End Property

        Public Shared Property Attract_Info1_Font_Color() As Color
            Get
                If Fnt_Attr_Info1_Color <> Nothing Then
                    Return Fnt_Attr_Info1_Color
                Else
                    Return Fnt_Color
                End If
            End Get
            Set(ByVal value As Color)
                Fnt_Attr_Info1_Color = value
            End Set
        End Property

        Public Shared Property Attract_Info2_Font_Color() As Color
            Get
                If Fnt_Attr_Info2_Color <> Nothing Then
                    Return Fnt_Attr_Info2_Color
                Else
                    Return Fnt_Color
                End If
            End Get
            Set(ByVal value As Color)
                Fnt_Attr_Info2_Color = value
            End Set
        End Property

        Public Shared Property Attract_Info3_Font_Color() As Color
            Get
                If Fnt_Attr_Info3_Color <> Nothing Then
                    Return Fnt_Attr_Info3_Color
                Else
                    Return Fnt_Color
                End If
            End Get
            Set(ByVal value As Color)
                Fnt_Attr_Info3_Color = value
            End Set
        End Property

        Public Shared Property Attract_Info4_Font_Color() As Color
            Get
                If Fnt_Attr_Info4_Color <> Nothing Then
                    Return Fnt_Attr_Info4_Color
                Else
                    Return Fnt_Color
                End If
            End Get
            Set(ByVal value As Color)
                Fnt_Attr_Info4_Color = value
            End Set
        End Property

        Public Shared Property Attract_Info5_Font_Color() As Color
            Get
                If Fnt_Attr_Info5_Color <> Nothing Then
                    Return Fnt_Attr_Info5_Color
                Else
                    Return Fnt_Color
                End If
            End Get
            Set(ByVal value As Color)
                Fnt_Attr_Info5_Color = value
            End Set
        End Property

        Public Shared Property Attract_Info6_Font_Color() As Color
            Get
                If Fnt_Attr_Info6_Color <> Nothing Then
                    Return Fnt_Attr_Info6_Color
                Else
                    Return Fnt_Color
                End If
            End Get
            Set(ByVal value As Color)
                Fnt_Attr_Info6_Color = value
            End Set
        End Property

        ''' <summary>
        ''' The game-info colours, including the time colour, use the same rule: their own colour
        ''' when assigned, else Fnt_Color read at the moment of the get.
        ''' </summary>
        Public Shared Property GI_Info1_Font_Color() As Color
            Get
                If Fnt_GI_Info1_Color <> Nothing Then
                    Return Fnt_GI_Info1_Color
                Else
                    Return Fnt_Color
                End If
            End Get
            Set(ByVal value As Color)
                Fnt_GI_Info1_Color = value
            End Set
        End Property

        Public Shared Property GI_Info2_Font_Color() As Color
            Get
                If Fnt_GI_Info2_Color <> Nothing Then
                    Return Fnt_GI_Info2_Color
                Else
                    Return Fnt_Color
                End If
            End Get
            Set(ByVal value As Color)
                Fnt_GI_Info2_Color = value
            End Set
        End Property

        Public Shared Property GI_Info3_Font_Color() As Color
            Get
                If Fnt_GI_Info3_Color <> Nothing Then
                    Return Fnt_GI_Info3_Color
                Else
                    Return Fnt_Color
                End If
            End Get
            Set(ByVal value As Color)
                Fnt_GI_Info3_Color = value
            End Set
        End Property

        Public Shared Property GI_Info4_Font_Color() As Color
            Get
                If Fnt_GI_Info4_Color <> Nothing Then
                    Return Fnt_GI_Info4_Color
                Else
                    Return Fnt_Color
                End If
            End Get
            Set(ByVal value As Color)
                Fnt_GI_Info4_Color = value
            End Set
        End Property

        Public Shared Property GI_Info5_Font_Color() As Color
            Get
                If Fnt_GI_Info5_Color <> Nothing Then
                    Return Fnt_GI_Info5_Color
                Else
                    Return Fnt_Color
                End If
            End Get
            Set(ByVal value As Color)
                Fnt_GI_Info5_Color = value
            End Set
        End Property

        Public Shared Property GI_Time_Font_Color() As Color
            Get
                If Fnt_GI_Time_Color <> Nothing Then
                    Return Fnt_GI_Time_Color
                Else
                    Return Fnt_Color
                End If
            End Get
            Set(ByVal value As Color)
                Fnt_GI_Time_Color = value
            End Set
        End Property

        ''' <summary>
        ''' Jukebox colours follow the same fallback, so changing Font_Color later also recolours
        ''' every jukebox line that has no colour of its own.
        ''' </summary>
        Public Shared Property Juke_Info1_Font_Color() As Color
            Get
                If Fnt_Juke_Info1_Color <> Nothing Then
                    Return Fnt_Juke_Info1_Color
                Else
                    Return Fnt_Color
                End If
            End Get
            Set(ByVal value As Color)
                Fnt_Juke_Info1_Color = value
            End Set
        End Property

        Public Shared Property Juke_Info2_Font_Color() As Color
            Get
                If Fnt_Juke_Info2_Color <> Nothing Then
                    Return Fnt_Juke_Info2_Color
                Else
                    Return Fnt_Color
                End If
            End Get
            Set(ByVal value As Color)
                Fnt_Juke_Info2_Color = value
            End Set
        End Property

        Public Shared Property Juke_Info3_Font_Color() As Color
            Get
                If Fnt_Juke_Info3_Color <> Nothing Then
                    Return Fnt_Juke_Info3_Color
                Else
                    Return Fnt_Color
                End If
            End Get
            Set(ByVal value As Color)
                Fnt_Juke_Info3_Color = value
            End Set
        End Property

        Public Shared Property Juke_Info4_Font_Color() As Color
            Get
                If Fnt_Juke_Info4_Color <> Nothing Then
                    Return Fnt_Juke_Info4_Color
                Else
                    Return Fnt_Color
                End If
            End Get
            Set(ByVal value As Color)
                Fnt_Juke_Info4_Color = value
            End Set
        End Property

        ''' <summary>
        ''' Dialog colours share the same fallback and are independent of the attract and jukebox
        ''' colours of the same number.
        ''' </summary>
        Public Shared Property Dialog_Info1_Font_Color() As Color
            Get
                If Fnt_Diag_Info1_Color <> Nothing Then
                    Return Fnt_Diag_Info1_Color
                Else
                    Return Fnt_Color
                End If
            End Get
            Set(ByVal value As Color)
                Fnt_Diag_Info1_Color = value
            End Set
        End Property

        Public Shared Property Dialog_Info2_Font_Color() As Color
            Get
                If Fnt_Diag_Info2_Color <> Nothing Then
                    Return Fnt_Diag_Info2_Color
                Else
                    Return Fnt_Color
                End If
            End Get
            Set(ByVal value As Color)
                Fnt_Diag_Info2_Color = value
            End Set
        End Property

        Public Shared Property Dialog_Info3_Font_Color() As Color
            Get
                If Fnt_Diag_Info3_Color <> Nothing Then
                    Return Fnt_Diag_Info3_Color
                Else
                    Return Fnt_Color
                End If
            End Get
            Set(ByVal value As Color)
                Fnt_Diag_Info3_Color = value
            End Set
        End Property

    End Structure

    ''' <summary>
    ''' Plain shared accessors for the theme's descriptive text, with no validation or defaults.
    ''' </summary>
    Public Structure Info

        ''' <summary>
        ''' Returns whatever was last assigned, or Nothing if the name was never set, so display
        ''' code has to handle Nothing.
        ''' </summary>
        Public Shared Property Theme_Name() As String
            Get
                Return Theme_Nm
            End Get
            Set(ByVal value As String)
                Theme_Nm = value
            End Set
        End Property

        Public Shared Property Theme_Author() As String
            Get
                Return Theme_Au
            End Get
            Set(ByVal value As String)
                Theme_Au = value
            End Set
        End Property

    End Structure

End Class
End Namespace
