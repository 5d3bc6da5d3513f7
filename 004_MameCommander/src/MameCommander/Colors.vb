' Maps a fixed list of 139 named colors between three forms: the Color_Names members, the
' System.Drawing.Color values that Get_Color returns, and the display labels that
' Populate_Color_Box adds to a ComboBox. All three follow one shared order, so a member's numeric
' value, a ComboBox item index and the Case chosen in Get_Color all line up. Get_ComboBox_Color
' turns a selected item index back into a Color by casting the index to Color_Names and passing it
' to Get_Color. Get_Random_Color does the same with a random index, and can redraw to avoid White
' or Black. The only state is one shared Random.
Namespace MameCommander
''' <summary>
''' The methods are instance members, so callers need a Colors object, while the Random field is
''' Shared and so is used by every instance.
''' </summary>
Public Class Colors

    ''' <summary>
    ''' Member order sets each numeric value, counting from zero, so the 139 members run from 0 to
    ''' 138. Get_Random_Color draws a plain integer in that range, and Get_ComboBox_Color casts a
    ''' plain integer to this type. Inserting, removing or reordering a member shifts what those
    ''' numbers mean.
    ''' </summary>
    Public Enum Color_Names
        ''' <summary>
        ''' Alice_Blue is value 0, the lowest number Get_Random_Color can draw and the index of the
        ''' first item Populate_Color_Box adds.
        ''' </summary>
        Alice_Blue
        Antique_White
        Aqua
        Aquamarine
        Azure
        Beige
        Bisque
        ''' <summary>
        ''' Black is value 7, the number Get_Random_Color redraws when No_Black is set, and item
        ''' index 7 in the populated ComboBox.
        ''' </summary>
        Black
        Blanched_Almond
        Blue
        Blue_Violet
        Brown
        Burly_Wood
        Cadet_Blue
        Chartreuse
        Chocolate
        Coral
        Cornflower_Blue
        Corn_Silk
        Crimson
        Cyan
        Dark_Blue
        Dark_Cyan
        Dark_Goldenrod
        Dark_Gray
        Dark_Green
        Dark_Khaki
        Dark_Magenta
        Dark_Olive_Green
        Dark_Orange
        Dark_Orchid
        Dark_Red
        Dark_Salmon
        Dark_Sea_Green
        Dark_Slate_Blue
        Dark_Slate_Gray
        Dark_Turquoise
        Dark_Violet
        Deep_Pink
        Deep_Sky_Blue
        Dim_Gray
        Dodger_Blue
        Firebrick
        Floral_White
        Fuchsia
        Gainsboro
        Ghost_White
        Gold
        Goldenrod
        Gray
        Green
        Green_Yellow
        Honeydew
        Hot_Pink
        Indian_Red
        Indigo
        Ivory
        Khaki
        Lavender
        Lavender_Blush
        Lawn_Green
        Lemon_Chiffon
        Light_Blue
        Light_Coral
        Light_Cyan
        Light_Goldenrod_Yellow
        Light_Gray
        Light_Green
        Light_Pink
        Light_Salmon
        Light_Sea_Green
        Light_Sky_Blue
        Light_Slate_Gray
        Light_Steel_Blue
        Light_Yellow
        Lime
        Lime_Green
        Linen
        Magenta
        Maroon
        Medium_Aquamarine
        Medium_Blue
        Medium_Orchid
        Medium_Purple
        Medium_Sea_Green
        Medium_Slate_Blue
        Medium_Spring_Green
        Medium_Turquoise
        Medium_Violet_Red
        Midnight_Blue
        Mint_Cream
        Misty_Rose
        Moccasin
        Navajo_White
        Navy
        Old_Lace
        Olive
        Olive_Drab
        Orange
        Orange_Red
        Orchid
        Pale_Goldenrod
        Pale_Green
        Pale_Turquoise
        Pale_Violet_Red
        Papaya_Whip
        Peach_Puff
        Peru
        Pink
        Plum
        Powder_Blue
        Purple
        Red
        Rosy_Brown
        Royal_Blue
        Saddle_Brown
        Salmon
        Sandy_Brown
        Sea_Green
        Sea_Shell
        Sienna
        Silver
        Sky_Blue
        Slate_Blue
        Slate_Gray
        Snow
        Spring_Green
        Steel_Blue
        Tan
        Teal
        Thistle
        Tomato
        Turquoise
        Violet
        Wheat
        ''' <summary>
        ''' White is value 135, the number Get_Random_Color redraws when No_White is set, and item
        ''' index 135 in the populated ComboBox.
        ''' </summary>
        White
        White_Smoke
        Yellow
        ''' <summary>
        ''' Yellow_Green is the last member, value 138, which is why the upper bound in
        ''' Get_Random_Color is 139; a member added after it also needs that bound raised before it
        ''' can be drawn.
        ''' </summary>
        Yellow_Green
    End Enum

    ''' <summary>
    ''' Each member has its own Case that returns the matching named System.Drawing.Color property,
    ''' so the member's number is never used as a color itself. A value outside 0 to 138, which a
    ''' CType from Integer can produce, matches no Case, and the function then ends without a
    ''' Return, giving the default Color value rather than an error.
    ''' </summary>
    Function Get_Color(ByVal Color_Name As Color_Names) As Color
        ' Select Case picks by value, so the order of the Cases does not change the result; they
        ' simply follow the enum order.
        Select Case Color_Name
            Case Color_Names.Alice_Blue
                Return Color.AliceBlue
            Case Color_Names.Antique_White
                Return Color.AntiqueWhite
            ' Aqua (2) and Cyan (20) are separate members, but the two Color properties have the
            ' same red, green and blue values, as do Fuchsia (44) and Magenta (78), so those two
            ' shades are twice as likely as the others in Get_Random_Color.
            Case Color_Names.Aqua
                Return Color.Aqua
            Case Color_Names.Aquamarine
                Return Color.Aquamarine
            Case Color_Names.Azure
                Return Color.Azure
            Case Color_Names.Beige
                Return Color.Beige
            Case Color_Names.Bisque
                Return Color.Bisque
            Case Color_Names.Black
                Return Color.Black
            Case Color_Names.Blanched_Almond
                Return Color.BlanchedAlmond
            Case Color_Names.Blue
                Return Color.Blue
            Case Color_Names.Blue_Violet
                Return Color.BlueViolet
            Case Color_Names.Brown
                Return Color.Brown
            Case Color_Names.Burly_Wood
                Return Color.BurlyWood
            Case Color_Names.Cadet_Blue
                Return Color.CadetBlue
            Case Color_Names.Chartreuse
                Return Color.Chartreuse
            Case Color_Names.Chocolate
                Return Color.Chocolate
            Case Color_Names.Coral
                Return Color.Coral
            Case Color_Names.Cornflower_Blue
                Return Color.CornflowerBlue
            ' The member and the label spell this Corn_Silk and Corn Silk, while the returned
            ' property is Color.Cornsilk; only this Case ties them together.
            Case Color_Names.Corn_Silk
                Return Color.Cornsilk
            Case Color_Names.Crimson
                Return Color.Crimson
            Case Color_Names.Cyan
                Return Color.Cyan
            Case Color_Names.Dark_Blue
                Return Color.DarkBlue
            Case Color_Names.Dark_Cyan
                Return Color.DarkCyan
            Case Color_Names.Dark_Goldenrod
                Return Color.DarkGoldenrod
            Case Color_Names.Dark_Gray
                Return Color.DarkGray
            Case Color_Names.Dark_Green
                Return Color.DarkGreen
            Case Color_Names.Dark_Khaki
                Return Color.DarkKhaki
            Case Color_Names.Dark_Magenta
                Return Color.DarkMagenta
            Case Color_Names.Dark_Olive_Green
                Return Color.DarkOliveGreen
            Case Color_Names.Dark_Orange
                Return Color.DarkOrange
            Case Color_Names.Dark_Orchid
                Return Color.DarkOrchid
            Case Color_Names.Dark_Red
                Return Color.DarkRed
            Case Color_Names.Dark_Salmon
                Return Color.DarkSalmon
            Case Color_Names.Dark_Sea_Green
                Return Color.DarkSeaGreen
            Case Color_Names.Dark_Slate_Blue
                Return Color.DarkSlateBlue
            Case Color_Names.Dark_Slate_Gray
                Return Color.DarkSlateGray
            Case Color_Names.Dark_Turquoise
                Return Color.DarkTurquoise
            Case Color_Names.Dark_Violet
                Return Color.DarkViolet
            Case Color_Names.Deep_Pink
                Return Color.DeepPink
            Case Color_Names.Deep_Sky_Blue
                Return Color.DeepSkyBlue
            Case Color_Names.Dim_Gray
                Return Color.DimGray
            Case Color_Names.Dodger_Blue
                Return Color.DodgerBlue
            Case Color_Names.Firebrick
                Return Color.Firebrick
            Case Color_Names.Floral_White
                Return Color.FloralWhite
            Case Color_Names.Fuchsia
                Return Color.Fuchsia
            Case Color_Names.Gainsboro
                Return Color.Gainsboro
            Case Color_Names.Ghost_White
                Return Color.GhostWhite
            Case Color_Names.Gold
                Return Color.Gold
            Case Color_Names.Goldenrod
                Return Color.Goldenrod
            ' The gray members map to the properties spelled Gray, while some ComboBox labels
            ' spell the word Grey; that makes no difference, because labels are never matched
            ' against these names.
            Case Color_Names.Gray
                Return Color.Gray
            Case Color_Names.Green
                Return Color.Green
            Case Color_Names.Green_Yellow
                Return Color.GreenYellow
            Case Color_Names.Honeydew
                Return Color.Honeydew
            Case Color_Names.Hot_Pink
                Return Color.HotPink
            Case Color_Names.Indian_Red
                Return Color.IndianRed
            Case Color_Names.Indigo
                Return Color.Indigo
            Case Color_Names.Ivory
                Return Color.Ivory
            Case Color_Names.Khaki
                Return Color.Khaki
            Case Color_Names.Lavender
                Return Color.Lavender
            Case Color_Names.Lavender_Blush
                Return Color.LavenderBlush
            Case Color_Names.Lawn_Green
                Return Color.LawnGreen
            Case Color_Names.Lemon_Chiffon
                Return Color.LemonChiffon
            Case Color_Names.Light_Blue
                Return Color.LightBlue
            Case Color_Names.Light_Coral
                Return Color.LightCoral
            Case Color_Names.Light_Cyan
                Return Color.LightCyan
            Case Color_Names.Light_Goldenrod_Yellow
                Return Color.LightGoldenrodYellow
            Case Color_Names.Light_Gray
                Return Color.LightGray
            Case Color_Names.Light_Green
                Return Color.LightGreen
            Case Color_Names.Light_Pink
                Return Color.LightPink
            Case Color_Names.Light_Salmon
                Return Color.LightSalmon
            Case Color_Names.Light_Sea_Green
                Return Color.LightSeaGreen
            Case Color_Names.Light_Sky_Blue
                Return Color.LightSkyBlue
            Case Color_Names.Light_Slate_Gray
                Return Color.LightSlateGray
            Case Color_Names.Light_Steel_Blue
                Return Color.LightSteelBlue
            Case Color_Names.Light_Yellow
                Return Color.LightYellow
            Case Color_Names.Lime
                Return Color.Lime
            Case Color_Names.Lime_Green
                Return Color.LimeGreen
            Case Color_Names.Linen
                Return Color.Linen
            Case Color_Names.Magenta
                Return Color.Magenta
            Case Color_Names.Maroon
                Return Color.Maroon
            Case Color_Names.Medium_Aquamarine
                Return Color.MediumAquamarine
            Case Color_Names.Medium_Blue
                Return Color.MediumBlue
            Case Color_Names.Medium_Orchid
                Return Color.MediumOrchid
            Case Color_Names.Medium_Purple
                Return Color.MediumPurple
            Case Color_Names.Medium_Sea_Green
                Return Color.MediumSeaGreen
            Case Color_Names.Medium_Slate_Blue
                Return Color.MediumSlateBlue
            Case Color_Names.Medium_Spring_Green
                Return Color.MediumSpringGreen
            Case Color_Names.Medium_Turquoise
                Return Color.MediumTurquoise
            Case Color_Names.Medium_Violet_Red
                Return Color.MediumVioletRed
            Case Color_Names.Midnight_Blue
                Return Color.MidnightBlue
            Case Color_Names.Mint_Cream
                Return Color.MintCream
            Case Color_Names.Misty_Rose
                Return Color.MistyRose
            Case Color_Names.Moccasin
                Return Color.Moccasin
            Case Color_Names.Navajo_White
                Return Color.NavajoWhite
            Case Color_Names.Navy
                Return Color.Navy
            Case Color_Names.Old_Lace
                Return Color.OldLace
            Case Color_Names.Olive
                Return Color.Olive
            Case Color_Names.Olive_Drab
                Return Color.OliveDrab
            Case Color_Names.Orange
                Return Color.Orange
            Case Color_Names.Orange_Red
                Return Color.OrangeRed
            Case Color_Names.Orchid
                Return Color.Orchid
            Case Color_Names.Pale_Goldenrod
                Return Color.PaleGoldenrod
            Case Color_Names.Pale_Green
                Return Color.PaleGreen
            Case Color_Names.Pale_Turquoise
                Return Color.PaleTurquoise
            Case Color_Names.Pale_Violet_Red
                Return Color.PaleVioletRed
            Case Color_Names.Papaya_Whip
                Return Color.PapayaWhip
            Case Color_Names.Peach_Puff
                Return Color.PeachPuff
            Case Color_Names.Peru
                Return Color.Peru
            Case Color_Names.Pink
                Return Color.Pink
            Case Color_Names.Plum
                Return Color.Plum
            Case Color_Names.Powder_Blue
                Return Color.PowderBlue
            Case Color_Names.Purple
                Return Color.Purple
            Case Color_Names.Red
                Return Color.Red
            Case Color_Names.Rosy_Brown
                Return Color.RosyBrown
            Case Color_Names.Royal_Blue
                Return Color.RoyalBlue
            Case Color_Names.Saddle_Brown
                Return Color.SaddleBrown
            Case Color_Names.Salmon
                Return Color.Salmon
            Case Color_Names.Sandy_Brown
                Return Color.SandyBrown
            Case Color_Names.Sea_Green
                Return Color.SeaGreen
            Case Color_Names.Sea_Shell
                Return Color.SeaShell
            Case Color_Names.Sienna
                Return Color.Sienna
            Case Color_Names.Silver
                Return Color.Silver
            Case Color_Names.Sky_Blue
                Return Color.SkyBlue
            Case Color_Names.Slate_Blue
                Return Color.SlateBlue
            Case Color_Names.Slate_Gray
                Return Color.SlateGray
            Case Color_Names.Snow
                Return Color.Snow
            Case Color_Names.Spring_Green
                Return Color.SpringGreen
            Case Color_Names.Steel_Blue
                Return Color.SteelBlue
            Case Color_Names.Tan
                Return Color.Tan
            Case Color_Names.Teal
                Return Color.Teal
            Case Color_Names.Thistle
                Return Color.Thistle
            Case Color_Names.Tomato
                Return Color.Tomato
            Case Color_Names.Turquoise
                Return Color.Turquoise
            Case Color_Names.Violet
                Return Color.Violet
            Case Color_Names.Wheat
                Return Color.Wheat
            Case Color_Names.White
                Return Color.White
            Case Color_Names.White_Smoke
                Return Color.WhiteSmoke
            Case Color_Names.Yellow
                Return Color.Yellow
            Case Color_Names.Yellow_Green
                ' Yellow_Green is the final Case; a member added to the enum without its own Case
                ' here would fall through to the default Color.
                Return Color.YellowGreen
        End Select
    End Function

    ' One Random, seeded once, serves every call, so calls made close together still draw
    ' different numbers.
    Private Shared ReadOnly Rnd_Class As New Random()

    ''' <summary>
    ''' Draws a uniformly random member value, redraws while it hits an excluded member, then
    ''' converts it through Get_Color. With no flags each of the 139 colors has a 1 in 139 chance,
    ''' and with both flags each remaining color has a 1 in 137 chance. For example, with No_White
    ''' set, a first draw of 135 (White) is rejected, and a next draw of 7 (Black) is kept.
    ''' </summary>
    Function Get_Random_Color(Optional ByVal No_White As Boolean = False, Optional ByVal No_Black As Boolean = False) As Color
        ' Next excludes its upper bound, so Num is 0 to 138.
        Dim Num As Integer = Rnd_Class.Next(0, 139)
        ' When neither flag is set, the whole block is skipped and the first draw is used as it
        ' is.
        If No_White = True Or No_Black = True Then
            ' Both exclusions are checked before the single-flag branches, because each of those
            ' branches rejects only one color.
            If No_White = True And No_Black = True Then
                ' Each draw has a 137 in 139 chance of passing, so the loop rarely repeats.
                While (Num = Color_Names.Black) Or (Num = Color_Names.White)
                    ' Each redraw is an independent draw over the full range, so a rejected number
                    ' can be followed by any value, including the same one again.
                    Num = Rnd_Class.Next(0, 139)
                End While
            ElseIf No_White = True And No_Black = False Then
                ' Only White is rejected here.
                While Num = Color_Names.White
                    ' Black stays allowed in this branch, so a draw of 7 is kept.
                    Num = Rnd_Class.Next(0, 139)
                End While
            ElseIf No_White = False Or No_Black = True Then
                ' Only Black is rejected here.
                While Num = Color_Names.Black
                    ' White stays allowed in this branch, so a draw of 135 is kept.
                    Num = Rnd_Class.Next(0, 139)
                End While
            End If
        End If
        ' Num is an Integer from 0 to 138 here, so the CType always gives a declared member and
        ' Get_Color always finds a matching Case.
        Return Get_Color(CType(Num, Color_Names))
    End Function

    ''' <summary>
    ''' Appends the 139 display labels in Color_Names order and returns the same ComboBox object it
    ''' was given. The box needs to be empty beforehand: existing items would push every label to a
    ''' higher index, and calling twice lists each color twice, so index i would no longer equal
    ''' Color_Names value i.
    ''' </summary>
    Function Populate_Color_Box(ByVal cb As ComboBox) As ComboBox
        ' Labels are plain display text, with spaces where the members have underscores; nothing
        ' converts them back to Color_Names, and only an item's index carries meaning.
        cb.Items.Add("Alice Blue")
        cb.Items.Add("Antique White")
        cb.Items.Add("Aqua")
        cb.Items.Add("Aquamarine")
        cb.Items.Add("Azure")
        cb.Items.Add("Beige")
        cb.Items.Add("Bisque")
        cb.Items.Add("Black")
        cb.Items.Add("Blanched Almond")
        cb.Items.Add("Blue")
        cb.Items.Add("Blue Violet")
        cb.Items.Add("Brown")
        cb.Items.Add("Burly Wood")
        cb.Items.Add("Cadet Blue")
        cb.Items.Add("Chartreuse")
        cb.Items.Add("Chocolate")
        cb.Items.Add("Coral")
        cb.Items.Add("Cornflower Blue")
        cb.Items.Add("Corn Silk")
        cb.Items.Add("Crimson")
        cb.Items.Add("Cyan")
        cb.Items.Add("Dark Blue")
        cb.Items.Add("Dark Cyan")
        cb.Items.Add("Dark Goldenrod")
        cb.Items.Add("Dark Grey")
        cb.Items.Add("Dark Green")
        cb.Items.Add("Dark Khaki")
        cb.Items.Add("Dark Magenta")
        cb.Items.Add("Dark Olive Green")
        cb.Items.Add("Dark Orange")
        cb.Items.Add("Dark Orchid")
        cb.Items.Add("Dark Red")
        cb.Items.Add("Dark Salmon")
        cb.Items.Add("Dark Sea Green")
        cb.Items.Add("Dark Slate Blue")
        cb.Items.Add("Dark Slate Grey")
        cb.Items.Add("Dark Turquoise")
        cb.Items.Add("Dark Violet")
        cb.Items.Add("Deep Pink")
        cb.Items.Add("Deep Sky Blue")
        cb.Items.Add("Dim Gray")
        cb.Items.Add("Dodger Blue")
        cb.Items.Add("Firebrick")
        cb.Items.Add("Floral White")
        cb.Items.Add("Fuchsia")
        cb.Items.Add("Gainsboro")
        cb.Items.Add("Ghost White")
        cb.Items.Add("Gold")
        cb.Items.Add("Goldenrod")
        cb.Items.Add("Gray")
        cb.Items.Add("Green")
        cb.Items.Add("Green Yellow")
        cb.Items.Add("Honeydew")
        cb.Items.Add("Hot Pink")
        cb.Items.Add("Indian Red")
        cb.Items.Add("Indigo")
        cb.Items.Add("Ivory")
        cb.Items.Add("Khaki")
        cb.Items.Add("Lavender")
        cb.Items.Add("Lavender Blush")
        cb.Items.Add("Lawn Green")
        cb.Items.Add("Lemon Chiffon")
        cb.Items.Add("Light Blue")
        cb.Items.Add("Light Coral")
        cb.Items.Add("Light Cyan")
        cb.Items.Add("Light Goldenrod Yellow")
        cb.Items.Add("Light Gray")
        cb.Items.Add("Light Green")
        cb.Items.Add("Light Pink")
        cb.Items.Add("Light Salmon")
        cb.Items.Add("Light Sea Green")
        cb.Items.Add("Light Sky Blue")
        cb.Items.Add("Light Slate Gray")
        cb.Items.Add("Light Steel Blue")
        cb.Items.Add("Light Yellow")
        cb.Items.Add("Lime")
        cb.Items.Add("Lime Green")
        cb.Items.Add("Linen")
        cb.Items.Add("Magenta")
        cb.Items.Add("Maroon")
        cb.Items.Add("Medium Aquamarine")
        cb.Items.Add("Medium Blue")
        cb.Items.Add("Medium Orchid")
        cb.Items.Add("Medium Purple")
        cb.Items.Add("Medium Sea Green")
        cb.Items.Add("Medium Slate Blue")
        cb.Items.Add("Medium Spring Green")
        cb.Items.Add("Medium Turquoise")
        cb.Items.Add("Medium Violet Red")
        cb.Items.Add("Midnight Blue")
        cb.Items.Add("Mint Cream")
        cb.Items.Add("Misty Rose")
        cb.Items.Add("Moccasin")
        cb.Items.Add("Navajo White")
        cb.Items.Add("Navy")
        cb.Items.Add("Old Lace")
        cb.Items.Add("Olive")
        cb.Items.Add("Olive Drab")
        cb.Items.Add("Orange")
        cb.Items.Add("Orange Red")
        cb.Items.Add("Orchid")
        cb.Items.Add("Pale Goldenrod")
        cb.Items.Add("Pale Green")
        cb.Items.Add("Pale Turquoise")
        cb.Items.Add("Pale Violet Red")
        cb.Items.Add("Papaya Whip")
        cb.Items.Add("Peach Puff")
        cb.Items.Add("Peru")
        cb.Items.Add("Pink")
        cb.Items.Add("Plum")
        cb.Items.Add("Powder Blue")
        cb.Items.Add("Purple")
        cb.Items.Add("Red")
        cb.Items.Add("Rosy Brown")
        cb.Items.Add("Royal Blue")
        cb.Items.Add("Saddle Brown")
        cb.Items.Add("Salmon")
        cb.Items.Add("Sandy Brown")
        cb.Items.Add("Sea Green")
        cb.Items.Add("Sea Shell")
        cb.Items.Add("Sienna")
        cb.Items.Add("Silver")
        cb.Items.Add("Sky Blue")
        cb.Items.Add("Slate Blue")
        cb.Items.Add("Slate Grey")
        cb.Items.Add("Snow")
        cb.Items.Add("Spring Green")
        cb.Items.Add("Steel Blue")
        cb.Items.Add("Tan")
        cb.Items.Add("Teal")
        cb.Items.Add("Thistle")
        cb.Items.Add("Tomato")
        cb.Items.Add("Turquoise")
        cb.Items.Add("Violet")
        cb.Items.Add("Wheat")
        ' Index 135 matches Color_Names.White, just as index 7 above matches Black; both lists
        ' must keep these at the same position.
        cb.Items.Add("White")
        cb.Items.Add("White Smoke")
        cb.Items.Add("Yellow")
        ' The last Add gives index 138, so the box ends with 139 items, one for each Color_Names
        ' member.
        cb.Items.Add("Yellow Green")
        ' Sorted is left off so item indexes follow the order of the Add calls above, which is
        ' the Color_Names order that Get_ComboBox_Color expects.
        cb.Sorted = False
        Return cb
    End Function

    ''' <summary>
    ''' Turns a ComboBox item index, as laid out by Populate_Color_Box, into its Color. For example,
    ''' index 0 gives Color.AliceBlue and index 138 gives Color.YellowGreen.
    ''' </summary>
    Function Get_ComboBox_Color(ByVal i As Integer) As Color
        Try
            ' CType from Integer to an enum keeps the number as it is, so i selects the member
            ' whose value equals i, which is the item at that index in the populated box.
            Return Get_Color(CType(i, Color_Names))
        Catch ex As Exception
            ' If anything in the Try throws, the caller gets Color.Black instead of an exception.
            Return Color.Black
        End Try
    End Function

End Class
End Namespace
