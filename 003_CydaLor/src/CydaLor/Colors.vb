Namespace CydaLor
''' <summary>
''' Maps Color_Names members to System.Drawing colours, picks random ones and fills a combo box with
''' display names. Get_Color and the random picker rely on the numeric values of Color_Names, so
''' those values are the contract between the methods.
''' </summary>
Public Class Colors

    ' Methods
    Public Function Get_Color(ByVal Color_Name As Color_Names) As System.Drawing.Color
        ' There is one Case per Color_Names member. A value outside 0 to 138 matches no Case,
        ' leaves the Select and returns the default Color, which is Color.Empty. No exception is
        ' raised.
        Select Case Color_Name

            ' Each Case returns at once, so the order of the Cases does not change the result.
            ' Alice_Blue is value 0. That is also the default of an unassigned Color_Names
            ' variable, so a caller passing an unset variable gets AliceBlue rather than
            ' Color.Empty.
            Case Color_Names.Alice_Blue
                Return System.Drawing.Color.AliceBlue
            Case Color_Names.Antique_White
                Return System.Drawing.Color.AntiqueWhite
            ' Aqua and Cyan are separate members with separate Cases. System.Drawing gives both
            ' colours the same red, green and blue components, so two different numbers lead to
            ' the same visible colour.
            Case Color_Names.Aqua
                Return System.Drawing.Color.Aqua
            Case Color_Names.Aquamarine
                Return System.Drawing.Color.Aquamarine
            Case Color_Names.Azure
                Return System.Drawing.Color.Azure
            Case Color_Names.Beige
                Return System.Drawing.Color.Beige
            Case Color_Names.Bisque
                Return System.Drawing.Color.Bisque
            ' Value 7. Get_Random_Color never reaches this Case when No_Black is set, because its
            ' redraw loop compares num against this number before calling Get_Color.
            Case Color_Names.Black
                Return System.Drawing.Color.Black
            Case Color_Names.Blanched_Almond
                Return System.Drawing.Color.BlanchedAlmond
            Case Color_Names.Blue
                Return System.Drawing.Color.Blue
            Case Color_Names.Blue_Violet
                Return System.Drawing.Color.BlueViolet
            Case Color_Names.Brown
                Return System.Drawing.Color.Brown
            Case Color_Names.Burly_Wood
                Return System.Drawing.Color.BurlyWood
            Case Color_Names.Cadet_Blue
                Return System.Drawing.Color.CadetBlue
            Case Color_Names.Chartreuse
                Return System.Drawing.Color.Chartreuse
            Case Color_Names.Chocolate
                Return System.Drawing.Color.Chocolate
            Case Color_Names.Coral
                Return System.Drawing.Color.Coral
            Case Color_Names.Cornflower_Blue
                Return System.Drawing.Color.CornflowerBlue
            ' Corn_Silk, value 18, maps to Color.Cornsilk, whose name joins the two words.
            ' Removing the underscore from the member name does not give the property name exactly
            ' here. The combo box shows this entry as "Corn Silk".
            Case Color_Names.Corn_Silk
                Return System.Drawing.Color.Cornsilk
            Case Color_Names.Crimson
                Return System.Drawing.Color.Crimson
            Case Color_Names.Cyan
                Return System.Drawing.Color.Cyan
            Case Color_Names.Dark_Blue
                Return System.Drawing.Color.DarkBlue
            Case Color_Names.Dark_Cyan
                Return System.Drawing.Color.DarkCyan
            Case Color_Names.Dark_Goldenrod
                Return System.Drawing.Color.DarkGoldenrod
            ' Value 24. Populate_Color_Box shows this entry as "Dark Grey", so the combo index,
            ' not the text, is what links the display name to this Case.
            Case Color_Names.Dark_Gray
                Return System.Drawing.Color.DarkGray
            Case Color_Names.Dark_Green
                Return System.Drawing.Color.DarkGreen
            Case Color_Names.Dark_Khaki
                Return System.Drawing.Color.DarkKhaki
            Case Color_Names.Dark_Magenta
                Return System.Drawing.Color.DarkMagenta
            Case Color_Names.Dark_Olive_Green
                Return System.Drawing.Color.DarkOliveGreen
            Case Color_Names.Dark_Orange
                Return System.Drawing.Color.DarkOrange
            Case Color_Names.Dark_Orchid
                Return System.Drawing.Color.DarkOrchid
            Case Color_Names.Dark_Red
                Return System.Drawing.Color.DarkRed
            Case Color_Names.Dark_Salmon
                Return System.Drawing.Color.DarkSalmon
            Case Color_Names.Dark_Sea_Green
                Return System.Drawing.Color.DarkSeaGreen
            Case Color_Names.Dark_Slate_Blue
                Return System.Drawing.Color.DarkSlateBlue
            ' Value 35, listed in the combo box as "Dark Slate Grey". As with Dark_Gray, only the
            ' index ties the text to this Case.
            Case Color_Names.Dark_Slate_Gray
                Return System.Drawing.Color.DarkSlateGray
            Case Color_Names.Dark_Turquoise
                Return System.Drawing.Color.DarkTurquoise
            Case Color_Names.Dark_Violet
                Return System.Drawing.Color.DarkViolet
            Case Color_Names.Deep_Pink
                Return System.Drawing.Color.DeepPink
            Case Color_Names.Deep_Sky_Blue
                Return System.Drawing.Color.DeepSkyBlue
            Case Color_Names.Dim_Gray
                Return System.Drawing.Color.DimGray
            Case Color_Names.Dodger_Blue
                Return System.Drawing.Color.DodgerBlue
            Case Color_Names.Firebrick
                Return System.Drawing.Color.Firebrick
            Case Color_Names.Floral_White
                Return System.Drawing.Color.FloralWhite
            ' Fuchsia pairs with Magenta the way Aqua pairs with Cyan: two members, two Cases, and
            ' the same colour components from System.Drawing.
            Case Color_Names.Fuchsia
                Return System.Drawing.Color.Fuchsia
            Case Color_Names.Gainsboro
                Return System.Drawing.Color.Gainsboro
            Case Color_Names.Ghost_White
                Return System.Drawing.Color.GhostWhite
            Case Color_Names.Gold
                Return System.Drawing.Color.Gold
            Case Color_Names.Goldenrod
                Return System.Drawing.Color.Goldenrod
            Case Color_Names.Gray
                Return System.Drawing.Color.Gray
            Case Color_Names.Green
                Return System.Drawing.Color.Green
            Case Color_Names.Green_Yellow
                Return System.Drawing.Color.GreenYellow
            Case Color_Names.Honeydew
                Return System.Drawing.Color.Honeydew
            Case Color_Names.Hot_Pink
                Return System.Drawing.Color.HotPink
            Case Color_Names.Indian_Red
                Return System.Drawing.Color.IndianRed
            Case Color_Names.Indigo
                Return System.Drawing.Color.Indigo
            Case Color_Names.Ivory
                Return System.Drawing.Color.Ivory
            Case Color_Names.Khaki
                Return System.Drawing.Color.Khaki
            Case Color_Names.Lavender
                Return System.Drawing.Color.Lavender
            Case Color_Names.Lavender_Blush
                Return System.Drawing.Color.LavenderBlush
            Case Color_Names.Lawn_Green
                Return System.Drawing.Color.LawnGreen
            Case Color_Names.Lemon_Chiffon
                Return System.Drawing.Color.LemonChiffon
            Case Color_Names.Light_Blue
                Return System.Drawing.Color.LightBlue
            Case Color_Names.Light_Coral
                Return System.Drawing.Color.LightCoral
            Case Color_Names.Light_Cyan
                Return System.Drawing.Color.LightCyan
            Case Color_Names.Light_Goldenrod_Yellow
                Return System.Drawing.Color.LightGoldenrodYellow
            Case Color_Names.Light_Gray
                Return System.Drawing.Color.LightGray
            Case Color_Names.Light_Green
                Return System.Drawing.Color.LightGreen
            Case Color_Names.Light_Pink
                Return System.Drawing.Color.LightPink
            Case Color_Names.Light_Salmon
                Return System.Drawing.Color.LightSalmon
            Case Color_Names.Light_Sea_Green
                Return System.Drawing.Color.LightSeaGreen
            Case Color_Names.Light_Sky_Blue
                Return System.Drawing.Color.LightSkyBlue
            Case Color_Names.Light_Slate_Gray
                Return System.Drawing.Color.LightSlateGray
            Case Color_Names.Light_Steel_Blue
                Return System.Drawing.Color.LightSteelBlue
            Case Color_Names.Light_Yellow
                Return System.Drawing.Color.LightYellow
            Case Color_Names.Lime
                Return System.Drawing.Color.Lime
            Case Color_Names.Lime_Green
                Return System.Drawing.Color.LimeGreen
            Case Color_Names.Linen
                Return System.Drawing.Color.Linen
            ' Magenta is value 77 and Fuchsia is value 42. A random draw of either number yields
            ' the same components, so the random picker favours that colour twice as often as a
            ' colour with one member.
            Case Color_Names.Magenta
                Return System.Drawing.Color.Magenta
            Case Color_Names.Maroon
                Return System.Drawing.Color.Maroon
            Case Color_Names.Medium_Aquamarine
                Return System.Drawing.Color.MediumAquamarine
            Case Color_Names.Medium_Blue
                Return System.Drawing.Color.MediumBlue
            Case Color_Names.Medium_Orchid
                Return System.Drawing.Color.MediumOrchid
            Case Color_Names.Medium_Purple
                Return System.Drawing.Color.MediumPurple
            Case Color_Names.Medium_Sea_Green
                Return System.Drawing.Color.MediumSeaGreen
            Case Color_Names.Medium_Slate_Blue
                Return System.Drawing.Color.MediumSlateBlue
            Case Color_Names.Medium_Spring_Green
                Return System.Drawing.Color.MediumSpringGreen
            Case Color_Names.Medium_Turquoise
                Return System.Drawing.Color.MediumTurquoise
            Case Color_Names.Medium_Violet_Red
                Return System.Drawing.Color.MediumVioletRed
            Case Color_Names.Midnight_Blue
                Return System.Drawing.Color.MidnightBlue
            Case Color_Names.Mint_Cream
                Return System.Drawing.Color.MintCream
            Case Color_Names.Misty_Rose
                Return System.Drawing.Color.MistyRose
            Case Color_Names.Moccasin
                Return System.Drawing.Color.Moccasin
            Case Color_Names.Navajo_White
                Return System.Drawing.Color.NavajoWhite
            Case Color_Names.Navy
                Return System.Drawing.Color.Navy
            Case Color_Names.Old_Lace
                Return System.Drawing.Color.OldLace
            Case Color_Names.Olive
                Return System.Drawing.Color.Olive
            Case Color_Names.Olive_Drab
                Return System.Drawing.Color.OliveDrab
            Case Color_Names.Orange
                Return System.Drawing.Color.Orange
            Case Color_Names.Orange_Red
                Return System.Drawing.Color.OrangeRed
            Case Color_Names.Orchid
                Return System.Drawing.Color.Orchid
            Case Color_Names.Pale_Goldenrod
                Return System.Drawing.Color.PaleGoldenrod
            Case Color_Names.Pale_Green
                Return System.Drawing.Color.PaleGreen
            Case Color_Names.Pale_Turquoise
                Return System.Drawing.Color.PaleTurquoise
            Case Color_Names.Pale_Violet_Red
                Return System.Drawing.Color.PaleVioletRed
            Case Color_Names.Papaya_Whip
                Return System.Drawing.Color.PapayaWhip
            Case Color_Names.Peach_Puff
                Return System.Drawing.Color.PeachPuff
            Case Color_Names.Peru
                Return System.Drawing.Color.Peru
            Case Color_Names.Pink
                Return System.Drawing.Color.Pink
            Case Color_Names.Plum
                Return System.Drawing.Color.Plum
            Case Color_Names.Powder_Blue
                Return System.Drawing.Color.PowderBlue
            Case Color_Names.Purple
                Return System.Drawing.Color.Purple
            Case Color_Names.Red
                Return System.Drawing.Color.Red
            Case Color_Names.Rosy_Brown
                Return System.Drawing.Color.RosyBrown
            Case Color_Names.Royal_Blue
                Return System.Drawing.Color.RoyalBlue
            Case Color_Names.Saddle_Brown
                Return System.Drawing.Color.SaddleBrown
            Case Color_Names.Salmon
                Return System.Drawing.Color.Salmon
            Case Color_Names.Sandy_Brown
                Return System.Drawing.Color.SandyBrown
            Case Color_Names.Sea_Green
                Return System.Drawing.Color.SeaGreen
            Case Color_Names.Sea_Shell
                Return System.Drawing.Color.SeaShell
            Case Color_Names.Sienna
                Return System.Drawing.Color.Sienna
            Case Color_Names.Silver
                Return System.Drawing.Color.Silver
            Case Color_Names.Sky_Blue
                Return System.Drawing.Color.SkyBlue
            Case Color_Names.Slate_Blue
                Return System.Drawing.Color.SlateBlue
            Case Color_Names.Slate_Gray
                Return System.Drawing.Color.SlateGray
            Case Color_Names.Snow
                Return System.Drawing.Color.Snow
            Case Color_Names.Spring_Green
                Return System.Drawing.Color.SpringGreen
            Case Color_Names.Steel_Blue
                Return System.Drawing.Color.SteelBlue
            Case Color_Names.Tan
                Return System.Drawing.Color.Tan
            Case Color_Names.Teal
                Return System.Drawing.Color.Teal
            Case Color_Names.Thistle
                Return System.Drawing.Color.Thistle
            Case Color_Names.Tomato
                Return System.Drawing.Color.Tomato
            Case Color_Names.Turquoise
                Return System.Drawing.Color.Turquoise
            Case Color_Names.Violet
                Return System.Drawing.Color.Violet
            Case Color_Names.Wheat
                Return System.Drawing.Color.Wheat
            ' Value 135. With No_White set, the random picker redraws instead of reaching this
            ' Case. White_Smoke (136), Ghost_White, Snow and the other near-white members are not
            ' excluded and can still be returned.
            Case Color_Names.White
                Return System.Drawing.Color.White
            Case Color_Names.White_Smoke
                Return System.Drawing.Color.WhiteSmoke
            Case Color_Names.Yellow
                Return System.Drawing.Color.Yellow
            ' Value 138 is the top of the range. The random picker's exclusive bound of 139 is one
            ' above it, so adding or removing members also requires changing that bound in all
            ' four Next calls.
            Case Color_Names.Yellow_Green
                Return System.Drawing.Color.YellowGreen
        End Select
    End Function
    ' One Random, seeded once, serves every call, so calls made very close together still draw
    ' different numbers.
    Private Shared ReadOnly generator As New System.Random

    ''' <summary>
    ''' Returns a random named colour. No_White and No_Black exclude White and Black by redrawing
    ''' until the number differs. With both flags False, the first draw is kept.
    ''' </summary>
    Public Function Get_Random_Color(Optional ByVal No_White As Boolean = False, Optional ByVal No_Black As Boolean = False) As System.Drawing.Color

        ' num is an Integer rather than a Color_Names. The loop conditions therefore compare it
        ' with enum members widened to Integer, and it is cast back to the enum only once, at the
        ' Return.
        Dim num As Integer
        ' The upper bound of Next is exclusive, so num lies in 0 to 138.
        num = generator.Next(0, 139)

        ' Just in Case
        If No_White = True Or No_Black = True Then

            ' Each loop stops at the first value that is not excluded. At most two of the 139
            ' drawable values are excluded, so a redraw is rarely needed more than once.
            If No_White = True And No_Black = True Then
                ' With both flags set, redraw until num is neither Black nor White.
                Do Until Not num = Color_Names.Black And Not num = Color_Names.White
                    ' The Until test runs before the body, so when the first draw is already
                    ' allowed the body never runs. Each pass has a 2 in 139 chance of hitting 7 or
                    ' 135 again. The number of passes is not capped; the loop ends at the first
                    ' draw that is neither.
                    num = generator.Next(0, 139)
                Loop
            ElseIf No_White = True And No_Black = False Then
                ' Only No_White is set, so only White is redrawn.
                Do Until Not num = Color_Names.White
                    ' Example: a first draw of 135 enters this body. A redraw of 7 is accepted,
                    ' because Black is allowed when only No_White is set.
                    num = generator.Next(0, 139)
                Loop
            ElseIf No_White = False Or No_Black = True Then
                ' This branch is reached only when No_Black alone is True, because the outer If
                ' and the two branches above rule out every other combination.
                Do Until Not num = Color_Names.Black
                    ' Example: a first draw of 7 is replaced, and a redraw of 135 stands, since
                    ' White is allowed when only No_Black is set. VB's Or evaluates both sides of
                    ' the condition, which has no effect here because both are plain Boolean
                    ' parameters.
                    num = generator.Next(0, 139)
                Loop
            End If

        End If

        ' num is always a declared member here, so Get_Color always hits a Case.
        Return Me.Get_Color(CType(num, Colors.Color_Names))

    End Function
    ''' <summary>
    ''' Appends one display name per Color_Names member to cb and returns the same box. Existing
    ''' items are kept, so calling it twice lists every name twice.
    ''' </summary>
    Public Function Populate_Color_Box(ByVal cb As System.Windows.Forms.ComboBox) As System.Windows.Forms.ComboBox

        ' Texts are added in enum declaration order. Some are spelled differently from the member
        ' names, such as "Dark Grey" for Dark_Gray, so a text cannot be turned back into a member
        ' by swapping spaces for underscores.
        cb.Items.Add("Alice Blue")
        ' Each Add appends at the next index, so in an empty box this text lands at index 1, the
        ' value of Antique_White. The index-to-member match holds only when cb starts with no
        ' items. Any earlier items shift every index by their count.
        cb.Items.Add("Antique White")
        cb.Items.Add("Aqua")
        cb.Items.Add("Aquamarine")
        cb.Items.Add("Azure")
        cb.Items.Add("Beige")
        cb.Items.Add("Bisque")
        ' Index 7, the same number Get_Random_Color excludes for No_Black, so the combo entry and
        ' the random exclusion both refer to value 7.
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
        ' Index 24, matching Dark_Gray. The text uses "Grey" while the enum member and the Color
        ' property use "Gray".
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
        ' Index 35 for Dark_Slate_Gray, again spelled "Grey" in the display text.
        cb.Items.Add("Dark Slate Grey")
        cb.Items.Add("Dark Turquoise")
        cb.Items.Add("Dark Violet")
        cb.Items.Add("Deep Pink")
        cb.Items.Add("Deep Sky Blue")
        ' "Dim Gray" keeps the "Gray" spelling, as do "Gray", "Light Gray" and "Light Slate Gray".
        ' Code that searches the list by text must handle both spellings.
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
        ' "Linen" at index 76 matches Linen, and each Add here lines up one for one with the
        ' Get_Color Cases in the same order.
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
        ' Index 124 for Slate_Gray, the third entry spelled "Grey". The nearby "Light Slate Gray"
        ' keeps "Gray".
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
        ' Index 135. Passing this SelectedIndex to Get_ComboBox_Color returns Color.White, the
        ' colour the random picker skips when No_White is set.
        cb.Items.Add("White")
        cb.Items.Add("White Smoke")
        cb.Items.Add("Yellow")
        ' Last Add, index 138. With a box that started empty, cb.Items.Count is 139 afterwards,
        ' equal to the number of enum members and to the random picker's exclusive bound.
        cb.Items.Add("Yellow Green")
        ' Sorted is left off so item positions follow the order of the Add calls, which matches
        ' the Color_Names values that Get_ComboBox_Color expects.
        cb.Sorted = False
        ' Returns the same ComboBox instance that was passed in, so a caller can use the return
        ' value or ignore it. No new control is created.
        Return cb

    End Function
    ''' <summary>
    ''' Reads i as a Color_Names value (0 = Alice_Blue, 138 = Yellow_Green) and returns Black if the
    ''' lookup throws.
    ''' </summary>
    Public Function Get_ComboBox_Color(ByVal i As Integer) As System.Drawing.Color

        ' The Try wraps the conversion and the lookup together. Any exception from either step
        ' ends in the Black fallback below instead of reaching the caller.
        Try
            Dim result_Color As System.Drawing.Color
            ' CType from Integer to an enum does not check range. An i outside 0 to 138 therefore
            ' reaches Get_Color and comes back as Color.Empty.
            result_Color = Me.Get_Color(CType(i, Colors.Color_Names))
            ' Example: i = 9 gives Color_Names.Blue and returns Color.Blue. i = -1, the index a
            ' ComboBox reports when nothing is selected, gives a value with no Case and returns
            ' Color.Empty, not Black.
            Return result_Color
        Catch ex As Exception
            ' i = 7 also returns Black through the normal path. A Black result therefore does not
            ' by itself show that the lookup failed.
            Return System.Drawing.Color.Black
        End Try

    End Function


    ' Nested Types
    Public Enum Color_Names
        ''' <summary>
        ''' Members take implicit values 0 to 138 in declaration order. Get_Random_Color excludes
        ''' Black and White by number and draws from a fixed range, and Populate_Color_Box lists the
        ''' names in this same order. Adding, removing or reordering members shifts all of these.
        ''' </summary>
        Alice_Blue
        ''' <summary>
        ''' Value 1. No member has an explicit value, so each later member is one above the member
        ''' before it.
        ''' </summary>
        Antique_White
        Aqua
        Aquamarine
        Azure
        Beige
        Bisque
        ''' <summary>
        ''' Black = 7. Get_Random_Color excludes this number when No_Black is set.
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
        ''' <summary>
        ''' Corn_Silk = 18, declared after Cornflower_Blue (17). The combo list follows this same
        ''' order.
        ''' </summary>
        Corn_Silk
        Crimson
        Cyan
        Dark_Blue
        Dark_Cyan
        Dark_Goldenrod
        ''' <summary>
        ''' Dark_Gray = 24, shown as "Dark Grey" at combo index 24.
        ''' </summary>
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
        ''' <summary>
        ''' Dark_Slate_Gray = 35, shown as "Dark Slate Grey" at combo index 35.
        ''' </summary>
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
        ''' <summary>
        ''' Magenta = 77. It has the same colour components as Fuchsia (42) but is a distinct member
        ''' and combo entry.
        ''' </summary>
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
        ''' <summary>
        ''' Slate_Gray = 124, shown as "Slate Grey" at combo index 124.
        ''' </summary>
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
        ''' <summary>
        ''' Wheat = 134, the last member before White. Inserting a member above this point would
        ''' move White off 135, which the random picker's No_White check depends on.
        ''' </summary>
        Wheat
        ''' <summary>
        ''' White = 135. Get_Random_Color excludes this number when No_White is set.
        ''' </summary>
        White
        ''' <summary>
        ''' White_Smoke = 136. It is not excluded by No_White, so the random picker can still return
        ''' this near-white colour.
        ''' </summary>
        White_Smoke
        ''' <summary>
        ''' Yellow = 137, one below the highest value.
        ''' </summary>
        Yellow
        ''' <summary>
        ''' Yellow_Green = 138, the highest value.
        ''' </summary>
        Yellow_Green
    End Enum


End Class
End Namespace
