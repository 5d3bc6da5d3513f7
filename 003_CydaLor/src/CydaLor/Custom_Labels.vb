' Holds the caption text shown next to game, jukebox, high-score and attract-mode details, and
' callers can replace any caption at run time. Each private shared field stores one caption. The
' nested structures only expose those fields through shared properties, so they act as named
' groups and are never created as values. Because every field is shared, a setter changes the
' caption for every later reader in the process. Only another assignment brings a caption back to
' its starting text.
Namespace CydaLor
Public Class Custom_Labels

#Region " Declare Variables "

    ''' <summary>
    ''' Starting text for the Game group. Each Game property reads and writes exactly one of these
    ''' fields.
    ''' </summary>
    Private Shared GamePlaying As String = "PLAYING"
    Private Shared GameSystem As String = "SYSTEM"
    Private Shared GameDeveloper As String = "DEV"
    Private Shared GameCategory As String = "TYPE"
    Private Shared GamePlayers As String = "PLAYERS"
    Private Shared GameLastRun As String = "LAST RUN"
    Private Shared GameOverall As String = "OVERALL"
    Private Shared GameAttractInfo As String = "NOW PLAYING!"

    ''' <summary>
    ''' Starting text for the Jukebox group. JukePlaying is a separate field from GamePlaying, so
    ''' setting Jukebox.Playing leaves Game.Playing unchanged, even though both start with the same
    ''' word.
    ''' </summary>
    Private Shared JukePlaying As String = "PLAYING"
    Private Shared JukeArtist As String = "ARTIST"
    Private Shared JukeAlbum As String = "ALBUM"
    Private Shared JukeSongBio As String = "SONG BIO"
    Private Shared JukeAlbumBio As String = "ALBM BIO"
    Private Shared JukeArtistBio As String = "BAND BIO"

    ''' <summary>
    ''' The only caption in the HiScore group.
    ''' </summary>
    Private Shared HiScoreStandings As String = "CURRENT STANDINGS"

    ''' <summary>
    ''' Starting text for the Attract_Info group. These fields are separate from the Game fields of
    ''' similar meaning, so Game.System and Attract_Info.System can hold different text.
    ''' </summary>
    Private Shared AttractInfoSystem As String = "SYSTEM"
    Private Shared AttractInfoDeveloper As String = "DEVELOPER"
    Private Shared AttractInfoCategory As String = "CATEGORY"
    Private Shared AttractInfoReleased As String = "RELEASED"
    Private Shared AttractInfoLastPlayed As String = "LAST PLAYED"
    Private Shared AttractInfoOverall As String = "TIME PLAYED"

#End Region

#Region " Game Labels "
    ''' <summary>
    ''' All members are shared, so code reads them as Custom_Labels.Game.Playing and never needs an
    ''' instance.
    ''' </summary>
    Public Structure Game

        ''' <summary>
        ''' Visual Basic requires a structure to declare at least one instance member, and every
        ''' property here is shared, so this byte exists only to meet that rule. Nothing reads or
        ''' writes it.
        ''' </summary>
        Private Reserved As Byte

#Region " Playing "

        ''' <summary>
        ''' The setter stores whatever it is given, including Nothing, without any check. Every
        ''' Game, Jukebox, HiScore and Attract_Info property follows this same pattern.
        ''' </summary>
        Public Shared Property Playing() As String
            Get
                Return GamePlaying
            End Get
            Set(ByVal Value As String)
                GamePlaying = Value
            End Set
        End Property

#End Region

#Region " System "

        Public Shared Property System() As String
            Get
                Return GameSystem
            End Get
            Set(ByVal Value As String)
                GameSystem = Value
            End Set
        End Property

#End Region

#Region " Developer "

        Public Shared Property Developer() As String
            Get
                Return GameDeveloper
            End Get
            Set(ByVal Value As String)
                GameDeveloper = Value
            End Set
        End Property

#End Region

#Region " Category "

        Public Shared Property Category() As String
            Get
                Return GameCategory
            End Get
            Set(ByVal Value As String)
                GameCategory = Value
            End Set
        End Property

#End Region

#Region " Players "

        Public Shared Property Players() As String
            Get
                Return GamePlayers
            End Get
            Set(ByVal Value As String)
                GamePlayers = Value
            End Set
        End Property

#End Region

#Region " Last Run "

        Public Shared Property Last_Run() As String
            Get
                Return GameLastRun
            End Get
            Set(ByVal Value As String)
                GameLastRun = Value
            End Set
        End Property

#End Region

#Region " Overall "

        ''' <summary>
        ''' The attract group has its own caption for the same idea, under the name Time_Played.
        ''' Changing one leaves the other as it was.
        ''' </summary>
        Public Shared Property Overall() As String
            Get
                Return GameOverall
            End Get
            Set(ByVal Value As String)
                GameOverall = Value
            End Set
        End Property

#End Region

#Region " Attract Info Header "

        ''' <summary>
        ''' This caption is stored in GameAttractInfo and belongs to the Game group, so no
        ''' Attract_Info property reads or changes it.
        ''' </summary>
        Public Shared Property Attract_Info_Header() As String
            Get
                Return GameAttractInfo
            End Get
            Set(ByVal Value As String)
                GameAttractInfo = Value
            End Set
        End Property

#End Region

    End Structure
#End Region

#Region " Jukebox Labels "
    ''' <summary>
    ''' Uses the same shared-property pattern as Game.
    ''' </summary>
    Public Structure Jukebox

        ''' <summary>
        ''' Present only because a structure must have an instance member, as in Game.
        ''' </summary>
        Private Reserved As Byte

#Region " Playing "

        Public Shared Property Playing() As String
            Get
                Return JukePlaying
            End Get
            Set(ByVal Value As String)
                JukePlaying = Value
            End Set
        End Property

#End Region

#Region " Artist "

        Public Shared Property Artist() As String
            Get
                Return JukeArtist
            End Get
            Set(ByVal Value As String)
                JukeArtist = Value
            End Set
        End Property

#End Region

#Region " Album "

        Public Shared Property Album() As String
            Get
                Return JukeAlbum
            End Get
            Set(ByVal Value As String)
                JukeAlbum = Value
            End Set
        End Property

#End Region

#Region " Song Bio "

        Public Shared Property Song_Bio() As String
            Get
                Return JukeSongBio
            End Get
            Set(ByVal Value As String)
                JukeSongBio = Value
            End Set
        End Property

#End Region

#Region " Album Bio "

        Public Shared Property Album_Bio() As String
            Get
                Return JukeAlbumBio
            End Get
            Set(ByVal Value As String)
                JukeAlbumBio = Value
            End Set
        End Property

#End Region

#Region " Artist Bio "

        Public Shared Property Artist_Bio() As String
            Get
                Return JukeArtistBio
            End Get
            Set(ByVal Value As String)
                JukeArtistBio = Value
            End Set
        End Property

#End Region

    End Structure
#End Region

#Region " HiScore Labels "
    ''' <summary>
    ''' Inside Custom_Labels the name HiScore means this structure, not the CydaLor.HiScore class,
    ''' so code in this class that needs the class must qualify it.
    ''' </summary>
    Public Structure HiScore

        ''' <summary>
        ''' Present only because a structure must have an instance member, as in Game.
        ''' </summary>
        Private Reserved As Byte

#Region " Standings "

        ''' <summary>
        ''' Outside this class this is reached as Custom_Labels.HiScore.Standings.
        ''' </summary>
        Public Shared Property Standings() As String
            Get
                Return HiScoreStandings
            End Get
            Set(ByVal Value As String)
                HiScoreStandings = Value
            End Set
        End Property

#End Region

    End Structure
#End Region

#Region " Attract Info Labels "
    Public Structure Attract_Info

        ''' <summary>
        ''' Present only because a structure must have an instance member, as in Game.
        ''' </summary>
        Private Reserved As Byte

#Region " System "

        ''' <summary>
        ''' Reads and writes AttractInfoSystem, not GameSystem.
        ''' </summary>
        Public Shared Property System() As String
            Get
                Return AttractInfoSystem
            End Get
            Set(ByVal Value As String)
                AttractInfoSystem = Value
            End Set
        End Property

#End Region

#Region " Developer "

        Public Shared Property Developer() As String
            Get
                Return AttractInfoDeveloper
            End Get
            Set(ByVal Value As String)
                AttractInfoDeveloper = Value
            End Set
        End Property

#End Region

#Region " Category "

        Public Shared Property Category() As String
            Get
                Return AttractInfoCategory
            End Get
            Set(ByVal Value As String)
                AttractInfoCategory = Value
            End Set
        End Property

#End Region

#Region " Released "

        Public Shared Property Released() As String
            Get
                Return AttractInfoReleased
            End Get
            Set(ByVal Value As String)
                AttractInfoReleased = Value
            End Set
        End Property

#End Region

#Region " Last Played "

        Public Shared Property Last_Played() As String
            Get
                Return AttractInfoLastPlayed
            End Get
            Set(ByVal Value As String)
                AttractInfoLastPlayed = Value
            End Set
        End Property

#End Region

#Region " Overall "

        ''' <summary>
        ''' The property name and the field name differ: Time_Played returns AttractInfoOverall,
        ''' whose default is TIME PLAYED.
        ''' </summary>
        Public Shared Property Time_Played() As String
            Get
                Return AttractInfoOverall
            End Get
            Set(ByVal Value As String)
                AttractInfoOverall = Value
            End Set
        End Property

#End Region

    End Structure
#End Region

End Class
End Namespace
