Namespace App.Localization
Partial Friend NotInheritable Class StringTable

    ' The readers that the pages call and the other files of this table don't hold, in the
    ' same form: each name gives the offset and byte count it reads from Data.

    Friend Shared Function ReadText37018Of60() As String
        ' Reads bytes 37018 to 37077, the same range as TextAt37018Len60.
        Return TextEncoding.GetString(Data, 37018, 60)
    End Function

    Friend Shared Function ReadText37766Of36() As String
        ' Reads bytes 37766 to 37801, the same range as TextAt37766Len36.
        Return TextEncoding.GetString(Data, 37766, 36)
    End Function

    Friend Shared Function TextAt6Len2() As String
        ' Reads bytes 6 to 7.
        Return TextEncoding.GetString(Data, 6, 2)
    End Function

    Friend Shared Function TextAt8Len2() As String
        ' Reads bytes 8 to 9.
        Return TextEncoding.GetString(Data, 8, 2)
    End Function

    Friend Shared Function TextAt54Len12() As String
        ' Reads bytes 54 to 65; its last two bytes are TextAt64Len2's.
        Return TextEncoding.GetString(Data, 54, 12)
    End Function

    Friend Shared Function TextAt64Len2() As String
        ' Reads bytes 64 to 65, inside TextAt54Len12.
        Return TextEncoding.GetString(Data, 64, 2)
    End Function

    Friend Shared Function TextAt302Len2() As String
        ' Reads bytes 302 to 303.
        Return TextEncoding.GetString(Data, 302, 2)
    End Function

    Friend Shared Function TextAt406Len108() As String
        ' Reads bytes 406 to 513; this range holds TextAt446Len2 and TextAt486Len8.
        Return TextEncoding.GetString(Data, 406, 108)
    End Function

    Friend Shared Function TextAt446Len2() As String
        ' Reads bytes 446 to 447, inside TextAt406Len108.
        Return TextEncoding.GetString(Data, 446, 2)
    End Function

    Friend Shared Function TextAt486Len8() As String
        ' Reads bytes 486 to 493, inside TextAt406Len108.
        Return TextEncoding.GetString(Data, 486, 8)
    End Function

    Friend Shared Function TextAt546Len8() As String
        ' Reads bytes 546 to 553.
        Return TextEncoding.GetString(Data, 546, 8)
    End Function

    Friend Shared Function TextAt600Len16() As String
        ' Reads bytes 600 to 615.
        Return TextEncoding.GetString(Data, 600, 16)
    End Function

    Friend Shared Function TextAt628Len4() As String
        ' Reads bytes 628 to 631.
        Return TextEncoding.GetString(Data, 628, 4)
    End Function

    Friend Shared Function TextAt702Len2() As String
        ' Reads bytes 702 to 703.
        Return TextEncoding.GetString(Data, 702, 2)
    End Function

    Friend Shared Function TextAt708Len2() As String
        ' Reads bytes 708 to 709.
        Return TextEncoding.GetString(Data, 708, 2)
    End Function

    Friend Shared Function TextAt726Len2() As String
        ' Reads bytes 726 to 727.
        Return TextEncoding.GetString(Data, 726, 2)
    End Function

    Friend Shared Function TextAt854Len2() As String
        ' Reads bytes 854 to 855.
        Return TextEncoding.GetString(Data, 854, 2)
    End Function

    Friend Shared Function TextAt954Len10() As String
        ' Reads bytes 954 to 963.
        Return TextEncoding.GetString(Data, 954, 10)
    End Function

    Friend Shared Function TextAt1018Len20() As String
        ' Reads bytes 1018 to 1037.
        Return TextEncoding.GetString(Data, 1018, 20)
    End Function

    Friend Shared Function TextAt1118Len42() As String
        ' Reads bytes 1118 to 1159.
        Return TextEncoding.GetString(Data, 1118, 42)
    End Function

    Friend Shared Function TextAt1184Len22() As String
        ' Reads bytes 1184 to 1205.
        Return TextEncoding.GetString(Data, 1184, 22)
    End Function

    Friend Shared Function TextAt1354Len26() As String
        ' Reads bytes 1354 to 1379; TextAt1380Len22 follows directly.
        Return TextEncoding.GetString(Data, 1354, 26)
    End Function

    Friend Shared Function TextAt1380Len22() As String
        ' Reads bytes 1380 to 1401.
        Return TextEncoding.GetString(Data, 1380, 22)
    End Function

    Friend Shared Function TextAt1896Len84() As String
        ' Reads bytes 1896 to 1979.
        Return TextEncoding.GetString(Data, 1896, 84)
    End Function

    Friend Shared Function TextAt2028Len44() As String
        ' Reads bytes 2028 to 2071.
        Return TextEncoding.GetString(Data, 2028, 44)
    End Function

    Friend Shared Function TextAt2108Len14() As String
        ' Reads bytes 2108 to 2121; TextAt2122Len34 follows directly.
        Return TextEncoding.GetString(Data, 2108, 14)
    End Function

    Friend Shared Function TextAt2122Len34() As String
        ' Reads bytes 2122 to 2155.
        Return TextEncoding.GetString(Data, 2122, 34)
    End Function

    Friend Shared Function TextAt2260Len20() As String
        ' Reads bytes 2260 to 2279.
        Return TextEncoding.GetString(Data, 2260, 20)
    End Function

    Friend Shared Function TextAt2384Len2() As String
        ' Reads bytes 2384 to 2385.
        Return TextEncoding.GetString(Data, 2384, 2)
    End Function

    Friend Shared Function TextAt2408Len4() As String
        ' Reads bytes 2408 to 2411; its last two bytes are TextAt2410Len4's first two.
        Return TextEncoding.GetString(Data, 2408, 4)
    End Function

    Friend Shared Function TextAt2410Len4() As String
        ' Reads bytes 2410 to 2413, overlapping TextAt2408Len4 and both TextAt2412 readers.
        Return TextEncoding.GetString(Data, 2410, 4)
    End Function

    Friend Shared Function TextAt2412Len2() As String
        ' Reads bytes 2412 to 2413, the first half of TextAt2412Len4.
        Return TextEncoding.GetString(Data, 2412, 2)
    End Function

    Friend Shared Function TextAt2412Len4() As String
        ' Reads bytes 2412 to 2415.
        Return TextEncoding.GetString(Data, 2412, 4)
    End Function

    Friend Shared Function TextAt2512Len2() As String
        ' Reads bytes 2512 to 2513.
        Return TextEncoding.GetString(Data, 2512, 2)
    End Function

    Friend Shared Function TextAt2634Len8() As String
        ' Reads bytes 2634 to 2641.
        Return TextEncoding.GetString(Data, 2634, 8)
    End Function

    Friend Shared Function TextAt3292Len32() As String
        ' Reads bytes 3292 to 3323.
        Return TextEncoding.GetString(Data, 3292, 32)
    End Function

    Friend Shared Function TextAt3428Len12() As String
        ' Reads bytes 3428 to 3439.
        Return TextEncoding.GetString(Data, 3428, 12)
    End Function

    Friend Shared Function TextAt3528Len4() As String
        ' Reads bytes 3528 to 3531; TextAt3530Len2 is its second half.
        Return TextEncoding.GetString(Data, 3528, 4)
    End Function

    Friend Shared Function TextAt3530Len2() As String
        ' Reads bytes 3530 to 3531.
        Return TextEncoding.GetString(Data, 3530, 2)
    End Function

    Friend Shared Function TextAt3566Len14() As String
        ' Reads bytes 3566 to 3579.
        Return TextEncoding.GetString(Data, 3566, 14)
    End Function

    Friend Shared Function TextAt3676Len60() As String
        ' Reads bytes 3676 to 3735, the first 60 bytes of TextAt3676Len90.
        Return TextEncoding.GetString(Data, 3676, 60)
    End Function

    Friend Shared Function TextAt3676Len90() As String
        ' Reads bytes 3676 to 3765; TextAt3766Len24 follows directly.
        Return TextEncoding.GetString(Data, 3676, 90)
    End Function

    Friend Shared Function TextAt3766Len24() As String
        ' Reads bytes 3766 to 3789.
        Return TextEncoding.GetString(Data, 3766, 24)
    End Function

    Friend Shared Function TextAt3840Len12() As String
        ' Reads bytes 3840 to 3851.
        Return TextEncoding.GetString(Data, 3840, 12)
    End Function

    Friend Shared Function TextAt3952Len24() As String
        ' Reads bytes 3952 to 3975.
        Return TextEncoding.GetString(Data, 3952, 24)
    End Function

    Friend Shared Function TextAt4030Len36() As String
        ' Reads bytes 4030 to 4065; TextAt4066Len150 follows directly.
        Return TextEncoding.GetString(Data, 4030, 36)
    End Function

    Friend Shared Function TextAt4066Len150() As String
        ' Reads bytes 4066 to 4215; TextAt4196Len18 lies inside it.
        Return TextEncoding.GetString(Data, 4066, 150)
    End Function

    Friend Shared Function TextAt4196Len18() As String
        ' Reads bytes 4196 to 4213.
        Return TextEncoding.GetString(Data, 4196, 18)
    End Function

    Friend Shared Function TextAt4578Len24() As String
        ' Reads bytes 4578 to 4601; both TextAt4596 readers lie inside it.
        Return TextEncoding.GetString(Data, 4578, 24)
    End Function

    Friend Shared Function TextAt4596Len4() As String
        ' Reads bytes 4596 to 4599.
        Return TextEncoding.GetString(Data, 4596, 4)
    End Function

    Friend Shared Function TextAt4596Len6() As String
        ' Reads bytes 4596 to 4601, ending where TextAt4578Len24 ends.
        Return TextEncoding.GetString(Data, 4596, 6)
    End Function

    Friend Shared Function TextAt4684Len24() As String
        ' Reads bytes 4684 to 4707.
        Return TextEncoding.GetString(Data, 4684, 24)
    End Function

    Friend Shared Function TextAt4718Len30() As String
        ' Reads bytes 4718 to 4747.
        Return TextEncoding.GetString(Data, 4718, 30)
    End Function

    Friend Shared Function TextAt4934Len38() As String
        ' Reads bytes 4934 to 4971; TextAt4972Len22 follows directly.
        Return TextEncoding.GetString(Data, 4934, 38)
    End Function

    Friend Shared Function TextAt4972Len22() As String
        ' Reads bytes 4972 to 4993.
        Return TextEncoding.GetString(Data, 4972, 22)
    End Function

    Friend Shared Function TextAt5164Len16() As String
        ' Reads bytes 5164 to 5179; TextAt5180Len8 follows directly.
        Return TextEncoding.GetString(Data, 5164, 16)
    End Function

    Friend Shared Function TextAt5180Len8() As String
        ' Reads bytes 5180 to 5187.
        Return TextEncoding.GetString(Data, 5180, 8)
    End Function

    Friend Shared Function TextAt5530Len8() As String
        ' Reads bytes 5530 to 5537.
        Return TextEncoding.GetString(Data, 5530, 8)
    End Function

    Friend Shared Function TextAt5610Len2() As String
        ' Reads bytes 5610 to 5611.
        Return TextEncoding.GetString(Data, 5610, 2)
    End Function

    Friend Shared Function TextAt5698Len12() As String
        ' Reads bytes 5698 to 5709, the first half of TextAt5698Len24.
        Return TextEncoding.GetString(Data, 5698, 12)
    End Function

    Friend Shared Function TextAt5698Len24() As String
        ' Reads bytes 5698 to 5721.
        Return TextEncoding.GetString(Data, 5698, 24)
    End Function

    Friend Shared Function TextAt5754Len16() As String
        ' Reads bytes 5754 to 5769.
        Return TextEncoding.GetString(Data, 5754, 16)
    End Function

    Friend Shared Function TextAt6048Len22() As String
        ' Reads bytes 6048 to 6069; TextAt6054Len6 lies inside it.
        Return TextEncoding.GetString(Data, 6048, 22)
    End Function

    Friend Shared Function TextAt6054Len6() As String
        ' Reads bytes 6054 to 6059.
        Return TextEncoding.GetString(Data, 6054, 6)
    End Function

    Friend Shared Function TextAt6092Len18() As String
        ' Reads bytes 6092 to 6109.
        Return TextEncoding.GetString(Data, 6092, 18)
    End Function

    Friend Shared Function TextAt6118Len42() As String
        ' Reads bytes 6118 to 6159; TextAt6126Len34 is its tail.
        Return TextEncoding.GetString(Data, 6118, 42)
    End Function

    Friend Shared Function TextAt6126Len34() As String
        ' Reads bytes 6126 to 6159.
        Return TextEncoding.GetString(Data, 6126, 34)
    End Function

    Friend Shared Function TextAt6508Len18() As String
        ' Reads bytes 6508 to 6525.
        Return TextEncoding.GetString(Data, 6508, 18)
    End Function

    Friend Shared Function TextAt6764Len28() As String
        ' Reads bytes 6764 to 6791.
        Return TextEncoding.GetString(Data, 6764, 28)
    End Function

    Friend Shared Function TextAt6820Len84() As String
        ' Reads bytes 6820 to 6903; TextAt6904Len28 follows directly.
        Return TextEncoding.GetString(Data, 6820, 84)
    End Function

    Friend Shared Function TextAt6904Len28() As String
        ' Reads bytes 6904 to 6931; TextAt6914Len6 lies inside it.
        Return TextEncoding.GetString(Data, 6904, 28)
    End Function

    Friend Shared Function TextAt6914Len6() As String
        ' Reads bytes 6914 to 6919.
        Return TextEncoding.GetString(Data, 6914, 6)
    End Function

    Friend Shared Function TextAt7240Len10() As String
        ' Reads bytes 7240 to 7249.
        Return TextEncoding.GetString(Data, 7240, 10)
    End Function

    Friend Shared Function TextAt7478Len20() As String
        ' Reads bytes 7478 to 7497; TextAt7498Len22 follows directly.
        Return TextEncoding.GetString(Data, 7478, 20)
    End Function

    Friend Shared Function TextAt7498Len22() As String
        ' Reads bytes 7498 to 7519; TextAt7520Len26 follows directly.
        Return TextEncoding.GetString(Data, 7498, 22)
    End Function

    Friend Shared Function TextAt7520Len26() As String
        ' Reads bytes 7520 to 7545.
        Return TextEncoding.GetString(Data, 7520, 26)
    End Function

    Friend Shared Function TextAt7642Len2() As String
        ' Reads bytes 7642 to 7643.
        Return TextEncoding.GetString(Data, 7642, 2)
    End Function

    Friend Shared Function TextAt7686Len8() As String
        ' Reads bytes 7686 to 7693.
        Return TextEncoding.GetString(Data, 7686, 8)
    End Function

    Friend Shared Function TextAt7812Len22() As String
        ' Reads bytes 7812 to 7833.
        Return TextEncoding.GetString(Data, 7812, 22)
    End Function

    Friend Shared Function TextAt7996Len8() As String
        ' Reads bytes 7996 to 8003; TextAt8004Len26 follows directly.
        Return TextEncoding.GetString(Data, 7996, 8)
    End Function

    Friend Shared Function TextAt8004Len26() As String
        ' Reads bytes 8004 to 8029; TextAt8030Len28 follows directly.
        Return TextEncoding.GetString(Data, 8004, 26)
    End Function

    Friend Shared Function TextAt8030Len28() As String
        ' Reads bytes 8030 to 8057.
        Return TextEncoding.GetString(Data, 8030, 28)
    End Function

    Friend Shared Function TextAt8142Len12() As String
        ' Reads bytes 8142 to 8153.
        Return TextEncoding.GetString(Data, 8142, 12)
    End Function

    Friend Shared Function TextAt8188Len18() As String
        ' Reads bytes 8188 to 8205.
        Return TextEncoding.GetString(Data, 8188, 18)
    End Function

    Friend Shared Function TextAt8428Len2() As String
        ' Reads bytes 8428 to 8429.
        Return TextEncoding.GetString(Data, 8428, 2)
    End Function

    Friend Shared Function TextAt8732Len46() As String
        ' Reads bytes 8732 to 8777; TextAt8744Len34 is its tail.
        Return TextEncoding.GetString(Data, 8732, 46)
    End Function

    Friend Shared Function TextAt8744Len34() As String
        ' Reads bytes 8744 to 8777.
        Return TextEncoding.GetString(Data, 8744, 34)
    End Function

    Friend Shared Function TextAt9034Len10() As String
        ' Reads bytes 9034 to 9043.
        Return TextEncoding.GetString(Data, 9034, 10)
    End Function

    Friend Shared Function TextAt9238Len56() As String
        ' Reads bytes 9238 to 9293.
        Return TextEncoding.GetString(Data, 9238, 56)
    End Function

    Friend Shared Function TextAt9320Len24() As String
        ' Reads bytes 9320 to 9343.
        Return TextEncoding.GetString(Data, 9320, 24)
    End Function

    Friend Shared Function TextAt9548Len48() As String
        ' Reads bytes 9548 to 9595; TextAt9560Len36 is its tail.
        Return TextEncoding.GetString(Data, 9548, 48)
    End Function

    Friend Shared Function TextAt9560Len36() As String
        ' Reads bytes 9560 to 9595; the TextAt9596 readers follow directly.
        Return TextEncoding.GetString(Data, 9560, 36)
    End Function

    Friend Shared Function TextAt9596Len6() As String
        ' Reads bytes 9596 to 9601.
        Return TextEncoding.GetString(Data, 9596, 6)
    End Function

    Friend Shared Function TextAt9596Len12() As String
        ' Reads bytes 9596 to 9607, covering TextAt9596Len6 and TextAt9602Len6 together.
        Return TextEncoding.GetString(Data, 9596, 12)
    End Function

    Friend Shared Function TextAt9602Len6() As String
        ' Reads bytes 9602 to 9607.
        Return TextEncoding.GetString(Data, 9602, 6)
    End Function

    Friend Shared Function TextAt9986Len8() As String
        ' Reads bytes 9986 to 9993.
        Return TextEncoding.GetString(Data, 9986, 8)
    End Function

    Friend Shared Function TextAt9986Len10() As String
        ' Reads bytes 9986 to 9995; the TextAt9996 readers follow directly.
        Return TextEncoding.GetString(Data, 9986, 10)
    End Function

    Friend Shared Function TextAt9996Len6() As String
        ' Reads bytes 9996 to 10001.
        Return TextEncoding.GetString(Data, 9996, 6)
    End Function

    Friend Shared Function TextAt9996Len16() As String
        ' Reads bytes 9996 to 10011.
        Return TextEncoding.GetString(Data, 9996, 16)
    End Function

    Friend Shared Function TextAt10056Len32() As String
        ' Reads bytes 10056 to 10087; the TextAt10088 readers follow directly.
        Return TextEncoding.GetString(Data, 10056, 32)
    End Function

    Friend Shared Function TextAt10088Len6() As String
        ' Reads bytes 10088 to 10093.
        Return TextEncoding.GetString(Data, 10088, 6)
    End Function

    Friend Shared Function TextAt10088Len12() As String
        ' Reads bytes 10088 to 10099.
        Return TextEncoding.GetString(Data, 10088, 12)
    End Function

    Friend Shared Function TextAt10418Len22() As String
        ' Reads bytes 10418 to 10439.
        Return TextEncoding.GetString(Data, 10418, 22)
    End Function

    Friend Shared Function TextAt10498Len34() As String
        ' Reads bytes 10498 to 10531.
        Return TextEncoding.GetString(Data, 10498, 34)
    End Function

    Friend Shared Function TextAt10620Len28() As String
        ' Reads bytes 10620 to 10647.
        Return TextEncoding.GetString(Data, 10620, 28)
    End Function

    Friend Shared Function TextAt10782Len6() As String
        ' Reads bytes 10782 to 10787.
        Return TextEncoding.GetString(Data, 10782, 6)
    End Function

    Friend Shared Function TextAt10782Len18() As String
        ' Reads bytes 10782 to 10799.
        Return TextEncoding.GetString(Data, 10782, 18)
    End Function

    Friend Shared Function TextAt10962Len22() As String
        ' Reads bytes 10962 to 10983.
        Return TextEncoding.GetString(Data, 10962, 22)
    End Function

    Friend Shared Function TextAt11002Len6() As String
        ' Reads bytes 11002 to 11007.
        Return TextEncoding.GetString(Data, 11002, 6)
    End Function

    Friend Shared Function TextAt11002Len14() As String
        ' Reads bytes 11002 to 11015.
        Return TextEncoding.GetString(Data, 11002, 14)
    End Function

    Friend Shared Function TextAt11062Len12() As String
        ' Reads bytes 11062 to 11073.
        Return TextEncoding.GetString(Data, 11062, 12)
    End Function

    Friend Shared Function TextAt11084Len20() As String
        ' Reads bytes 11084 to 11103.
        Return TextEncoding.GetString(Data, 11084, 20)
    End Function

    Friend Shared Function TextAt11478Len6() As String
        ' Reads bytes 11478 to 11483.
        Return TextEncoding.GetString(Data, 11478, 6)
    End Function

    Friend Shared Function TextAt11632Len18() As String
        ' Reads bytes 11632 to 11649.
        Return TextEncoding.GetString(Data, 11632, 18)
    End Function

    Friend Shared Function TextAt11846Len6() As String
        ' Reads bytes 11846 to 11851; TextAt11848Len2 lies inside it.
        Return TextEncoding.GetString(Data, 11846, 6)
    End Function

    Friend Shared Function TextAt11848Len2() As String
        ' Reads bytes 11848 to 11849.
        Return TextEncoding.GetString(Data, 11848, 2)
    End Function

    Friend Shared Function TextAt11852Len30() As String
        ' Reads bytes 11852 to 11881.
        Return TextEncoding.GetString(Data, 11852, 30)
    End Function

    Friend Shared Function TextAt11930Len150() As String
        ' Reads bytes 11930 to 12079.
        Return TextEncoding.GetString(Data, 11930, 150)
    End Function

    Friend Shared Function TextAt12174Len18() As String
        ' Reads bytes 12174 to 12191.
        Return TextEncoding.GetString(Data, 12174, 18)
    End Function

    Friend Shared Function TextAt12316Len34() As String
        ' Reads bytes 12316 to 12349.
        Return TextEncoding.GetString(Data, 12316, 34)
    End Function

    Friend Shared Function TextAt12386Len10() As String
        ' Reads bytes 12386 to 12395.
        Return TextEncoding.GetString(Data, 12386, 10)
    End Function

    Friend Shared Function TextAt12426Len52() As String
        ' Reads bytes 12426 to 12477.
        Return TextEncoding.GetString(Data, 12426, 52)
    End Function

    Friend Shared Function TextAt12864Len30() As String
        ' Reads bytes 12864 to 12893.
        Return TextEncoding.GetString(Data, 12864, 30)
    End Function

    Friend Shared Function TextAt13582Len42() As String
        ' Reads bytes 13582 to 13623; TextAt13610Len14 is its tail.
        Return TextEncoding.GetString(Data, 13582, 42)
    End Function

    Friend Shared Function TextAt13610Len14() As String
        ' Reads bytes 13610 to 13623; TextAt13624Len28 follows directly.
        Return TextEncoding.GetString(Data, 13610, 14)
    End Function

    Friend Shared Function TextAt13624Len28() As String
        ' Reads bytes 13624 to 13651.
        Return TextEncoding.GetString(Data, 13624, 28)
    End Function

    Friend Shared Function TextAt13848Len152() As String
        ' Reads bytes 13848 to 13999.
        Return TextEncoding.GetString(Data, 13848, 152)
    End Function

    Friend Shared Function TextAt14132Len36() As String
        ' Reads bytes 14132 to 14167.
        Return TextEncoding.GetString(Data, 14132, 36)
    End Function

    Friend Shared Function TextAt14666Len16() As String
        ' Reads bytes 14666 to 14681.
        Return TextEncoding.GetString(Data, 14666, 16)
    End Function

    Friend Shared Function TextAt14692Len32() As String
        ' Reads bytes 14692 to 14723.
        Return TextEncoding.GetString(Data, 14692, 32)
    End Function

    Friend Shared Function TextAt14758Len52() As String
        ' Reads bytes 14758 to 14809.
        Return TextEncoding.GetString(Data, 14758, 52)
    End Function

    Friend Shared Function TextAt14966Len18() As String
        ' Reads bytes 14966 to 14983.
        Return TextEncoding.GetString(Data, 14966, 18)
    End Function

    Friend Shared Function TextAt15068Len24() As String
        ' Reads bytes 15068 to 15091.
        Return TextEncoding.GetString(Data, 15068, 24)
    End Function

    Friend Shared Function TextAt15194Len6() As String
        ' Reads bytes 15194 to 15199.
        Return TextEncoding.GetString(Data, 15194, 6)
    End Function

    Friend Shared Function TextAt15194Len16() As String
        ' Reads bytes 15194 to 15209.
        Return TextEncoding.GetString(Data, 15194, 16)
    End Function

    Friend Shared Function TextAt15536Len42() As String
        ' Reads bytes 15536 to 15577; TextAt15578Len34 follows directly.
        Return TextEncoding.GetString(Data, 15536, 42)
    End Function

    Friend Shared Function TextAt15578Len34() As String
        ' Reads bytes 15578 to 15611.
        Return TextEncoding.GetString(Data, 15578, 34)
    End Function

    Friend Shared Function TextAt15744Len8() As String
        ' Reads bytes 15744 to 15751.
        Return TextEncoding.GetString(Data, 15744, 8)
    End Function

    Friend Shared Function TextAt16002Len22() As String
        ' Reads bytes 16002 to 16023.
        Return TextEncoding.GetString(Data, 16002, 22)
    End Function

    Friend Shared Function TextAt16044Len30() As String
        ' Reads bytes 16044 to 16073.
        Return TextEncoding.GetString(Data, 16044, 30)
    End Function

    Friend Shared Function TextAt16194Len12() As String
        ' Reads bytes 16194 to 16205.
        Return TextEncoding.GetString(Data, 16194, 12)
    End Function

    Friend Shared Function TextAt16238Len20() As String
        ' Reads bytes 16238 to 16257.
        Return TextEncoding.GetString(Data, 16238, 20)
    End Function

    Friend Shared Function TextAt16310Len10() As String
        ' Reads bytes 16310 to 16319; TextAt16320Len32 follows directly.
        Return TextEncoding.GetString(Data, 16310, 10)
    End Function

    Friend Shared Function TextAt16320Len32() As String
        ' Reads bytes 16320 to 16351.
        Return TextEncoding.GetString(Data, 16320, 32)
    End Function

    Friend Shared Function TextAt16694Len38() As String
        ' Reads bytes 16694 to 16731.
        Return TextEncoding.GetString(Data, 16694, 38)
    End Function

    Friend Shared Function TextAt17080Len46() As String
        ' Reads bytes 17080 to 17125.
        Return TextEncoding.GetString(Data, 17080, 46)
    End Function

    Friend Shared Function TextAt17476Len8() As String
        ' Reads bytes 17476 to 17483.
        Return TextEncoding.GetString(Data, 17476, 8)
    End Function

    Friend Shared Function TextAt17812Len30() As String
        ' Reads bytes 17812 to 17841.
        Return TextEncoding.GetString(Data, 17812, 30)
    End Function

    Friend Shared Function TextAt17930Len8() As String
        ' Reads bytes 17930 to 17937.
        Return TextEncoding.GetString(Data, 17930, 8)
    End Function

    Friend Shared Function TextAt18238Len32() As String
        ' Reads bytes 18238 to 18269; TextAt18270Len22 follows directly.
        Return TextEncoding.GetString(Data, 18238, 32)
    End Function

    Friend Shared Function TextAt18270Len22() As String
        ' Reads bytes 18270 to 18291; TextAt18292Len24 follows directly.
        Return TextEncoding.GetString(Data, 18270, 22)
    End Function

    Friend Shared Function TextAt18292Len24() As String
        ' Reads bytes 18292 to 18315; TextAt18316Len108 follows directly.
        Return TextEncoding.GetString(Data, 18292, 24)
    End Function

    Friend Shared Function TextAt18316Len108() As String
        ' Reads bytes 18316 to 18423; TextAt18424Len40 follows directly.
        Return TextEncoding.GetString(Data, 18316, 108)
    End Function

    Friend Shared Function TextAt18424Len40() As String
        ' Reads bytes 18424 to 18463.
        Return TextEncoding.GetString(Data, 18424, 40)
    End Function

    Friend Shared Function TextAt18682Len22() As String
        ' Reads bytes 18682 to 18703.
        Return TextEncoding.GetString(Data, 18682, 22)
    End Function

    Friend Shared Function TextAt18918Len32() As String
        ' Reads bytes 18918 to 18949; TextAt18920Len30 is its tail.
        Return TextEncoding.GetString(Data, 18918, 32)
    End Function

    Friend Shared Function TextAt18920Len30() As String
        ' Reads bytes 18920 to 18949; TextAt18950Len28 follows directly.
        Return TextEncoding.GetString(Data, 18920, 30)
    End Function

    Friend Shared Function TextAt18950Len28() As String
        ' Reads bytes 18950 to 18977.
        Return TextEncoding.GetString(Data, 18950, 28)
    End Function

    Friend Shared Function TextAt19214Len34() As String
        ' Reads bytes 19214 to 19247.
        Return TextEncoding.GetString(Data, 19214, 34)
    End Function

    Friend Shared Function TextAt19368Len32() As String
        ' Reads bytes 19368 to 19399.
        Return TextEncoding.GetString(Data, 19368, 32)
    End Function

    Friend Shared Function TextAt19626Len34() As String
        ' Reads bytes 19626 to 19659; TextAt19628Len32 is its tail.
        Return TextEncoding.GetString(Data, 19626, 34)
    End Function

    Friend Shared Function TextAt19628Len32() As String
        ' Reads bytes 19628 to 19659.
        Return TextEncoding.GetString(Data, 19628, 32)
    End Function

    Friend Shared Function TextAt19784Len162() As String
        ' Reads bytes 19784 to 19945.
        Return TextEncoding.GetString(Data, 19784, 162)
    End Function

    Friend Shared Function TextAt20322Len34() As String
        ' Reads bytes 20322 to 20355.
        Return TextEncoding.GetString(Data, 20322, 34)
    End Function

    Friend Shared Function TextAt20606Len38() As String
        ' Reads bytes 20606 to 20643.
        Return TextEncoding.GetString(Data, 20606, 38)
    End Function

    Friend Shared Function TextAt20932Len26() As String
        ' Reads bytes 20932 to 20957; TextAt20958Len70 follows directly.
        Return TextEncoding.GetString(Data, 20932, 26)
    End Function

    Friend Shared Function TextAt20958Len70() As String
        ' Reads bytes 20958 to 21027.
        Return TextEncoding.GetString(Data, 20958, 70)
    End Function

    Friend Shared Function TextAt21134Len8() As String
        ' Reads bytes 21134 to 21141.
        Return TextEncoding.GetString(Data, 21134, 8)
    End Function

    Friend Shared Function TextAt21646Len192() As String
        ' Reads bytes 21646 to 21837; TextAt21800Len22 lies inside it, and TextAt21838Len136
        ' follows directly.
        Return TextEncoding.GetString(Data, 21646, 192)
    End Function

    Friend Shared Function TextAt21800Len22() As String
        ' Reads bytes 21800 to 21821.
        Return TextEncoding.GetString(Data, 21800, 22)
    End Function

    Friend Shared Function TextAt21838Len136() As String
        ' Reads bytes 21838 to 21973.
        Return TextEncoding.GetString(Data, 21838, 136)
    End Function

    Friend Shared Function TextAt22138Len70() As String
        ' Reads bytes 22138 to 22207.
        Return TextEncoding.GetString(Data, 22138, 70)
    End Function

    Friend Shared Function TextAt22594Len52() As String
        ' Reads bytes 22594 to 22645; TextAt22646Len44 follows directly.
        Return TextEncoding.GetString(Data, 22594, 52)
    End Function

    Friend Shared Function TextAt22646Len44() As String
        ' Reads bytes 22646 to 22689.
        Return TextEncoding.GetString(Data, 22646, 44)
    End Function

    Friend Shared Function TextAt22790Len14() As String
        ' Reads bytes 22790 to 22803.
        Return TextEncoding.GetString(Data, 22790, 14)
    End Function

    Friend Shared Function TextAt23048Len28() As String
        ' Reads bytes 23048 to 23075.
        Return TextEncoding.GetString(Data, 23048, 28)
    End Function

    Friend Shared Function TextAt23118Len148() As String
        ' Reads bytes 23118 to 23265.
        Return TextEncoding.GetString(Data, 23118, 148)
    End Function

    Friend Shared Function TextAt23380Len36() As String
        ' Reads bytes 23380 to 23415.
        Return TextEncoding.GetString(Data, 23380, 36)
    End Function

    Friend Shared Function TextAt23658Len34() As String
        ' Reads bytes 23658 to 23691.
        Return TextEncoding.GetString(Data, 23658, 34)
    End Function

    Friend Shared Function TextAt23728Len38() As String
        ' Reads bytes 23728 to 23765.
        Return TextEncoding.GetString(Data, 23728, 38)
    End Function

    Friend Shared Function TextAt23946Len30() As String
        ' Reads bytes 23946 to 23975.
        Return TextEncoding.GetString(Data, 23946, 30)
    End Function

    Friend Shared Function TextAt24114Len16() As String
        ' Reads bytes 24114 to 24129.
        Return TextEncoding.GetString(Data, 24114, 16)
    End Function

    Friend Shared Function TextAt24568Len16() As String
        ' Reads bytes 24568 to 24583.
        Return TextEncoding.GetString(Data, 24568, 16)
    End Function

    Friend Shared Function TextAt24794Len14() As String
        ' Reads bytes 24794 to 24807; TextAt24808Len32 follows directly.
        Return TextEncoding.GetString(Data, 24794, 14)
    End Function

    Friend Shared Function TextAt24808Len32() As String
        ' Reads bytes 24808 to 24839.
        Return TextEncoding.GetString(Data, 24808, 32)
    End Function

    Friend Shared Function TextAt25086Len8() As String
        ' Reads bytes 25086 to 25093.
        Return TextEncoding.GetString(Data, 25086, 8)
    End Function

    Friend Shared Function TextAt25086Len20() As String
        ' Reads bytes 25086 to 25105.
        Return TextEncoding.GetString(Data, 25086, 20)
    End Function

    Friend Shared Function TextAt25390Len20() As String
        ' Reads bytes 25390 to 25409.
        Return TextEncoding.GetString(Data, 25390, 20)
    End Function

    Friend Shared Function TextAt25472Len18() As String
        ' Reads bytes 25472 to 25489.
        Return TextEncoding.GetString(Data, 25472, 18)
    End Function

    Friend Shared Function TextAt26148Len146() As String
        ' Reads bytes 26148 to 26293.
        Return TextEncoding.GetString(Data, 26148, 146)
    End Function

    Friend Shared Function TextAt26308Len12() As String
        ' Reads bytes 26308 to 26319; TextAt26320Len12 follows directly.
        Return TextEncoding.GetString(Data, 26308, 12)
    End Function

    Friend Shared Function TextAt26320Len12() As String
        ' Reads bytes 26320 to 26331.
        Return TextEncoding.GetString(Data, 26320, 12)
    End Function

    Friend Shared Function TextAt26358Len20() As String
        ' Reads bytes 26358 to 26377.
        Return TextEncoding.GetString(Data, 26358, 20)
    End Function

    Friend Shared Function TextAt26410Len6() As String
        ' Reads bytes 26410 to 26415; TextAt26416Len12 follows directly.
        Return TextEncoding.GetString(Data, 26410, 6)
    End Function

    Friend Shared Function TextAt26416Len12() As String
        ' Reads bytes 26416 to 26427.
        Return TextEncoding.GetString(Data, 26416, 12)
    End Function

    Friend Shared Function TextAt26508Len12() As String
        ' Reads bytes 26508 to 26519.
        Return TextEncoding.GetString(Data, 26508, 12)
    End Function

    Friend Shared Function TextAt26538Len12() As String
        ' Reads bytes 26538 to 26549.
        Return TextEncoding.GetString(Data, 26538, 12)
    End Function

    Friend Shared Function TextAt26634Len306() As String
        ' Reads bytes 26634 to 26939.
        Return TextEncoding.GetString(Data, 26634, 306)
    End Function

    Friend Shared Function TextAt27182Len12() As String
        ' Reads bytes 27182 to 27193; TextAt27194Len38 follows directly.
        Return TextEncoding.GetString(Data, 27182, 12)
    End Function

    Friend Shared Function TextAt27194Len38() As String
        ' Reads bytes 27194 to 27231.
        Return TextEncoding.GetString(Data, 27194, 38)
    End Function

    Friend Shared Function TextAt27452Len14() As String
        ' Reads bytes 27452 to 27465.
        Return TextEncoding.GetString(Data, 27452, 14)
    End Function

    Friend Shared Function TextAt27630Len12() As String
        ' Reads bytes 27630 to 27641.
        Return TextEncoding.GetString(Data, 27630, 12)
    End Function

    Friend Shared Function TextAt27776Len18() As String
        ' Reads bytes 27776 to 27793.
        Return TextEncoding.GetString(Data, 27776, 18)
    End Function

    Friend Shared Function TextAt27874Len20() As String
        ' Reads bytes 27874 to 27893.
        Return TextEncoding.GetString(Data, 27874, 20)
    End Function

    Friend Shared Function TextAt28190Len18() As String
        ' Reads bytes 28190 to 28207; TextAt28208Len40 follows directly.
        Return TextEncoding.GetString(Data, 28190, 18)
    End Function

    Friend Shared Function TextAt28208Len40() As String
        ' Reads bytes 28208 to 28247.
        Return TextEncoding.GetString(Data, 28208, 40)
    End Function

    Friend Shared Function TextAt28272Len6() As String
        ' Reads bytes 28272 to 28277.
        Return TextEncoding.GetString(Data, 28272, 6)
    End Function

    Friend Shared Function TextAt28370Len26() As String
        ' Reads bytes 28370 to 28395; TextAt28396Len44 follows directly.
        Return TextEncoding.GetString(Data, 28370, 26)
    End Function

    Friend Shared Function TextAt28396Len44() As String
        ' Reads bytes 28396 to 28439.
        Return TextEncoding.GetString(Data, 28396, 44)
    End Function

    Friend Shared Function TextAt28506Len6() As String
        ' Reads bytes 28506 to 28511; TextAt28512Len34 follows directly.
        Return TextEncoding.GetString(Data, 28506, 6)
    End Function

    Friend Shared Function TextAt28512Len34() As String
        ' Reads bytes 28512 to 28545; TextAt28546Len384 follows directly.
        Return TextEncoding.GetString(Data, 28512, 34)
    End Function

    Friend Shared Function TextAt28546Len384() As String
        ' Reads bytes 28546 to 28929.
        Return TextEncoding.GetString(Data, 28546, 384)
    End Function

    Friend Shared Function TextAt29104Len24() As String
        ' Reads bytes 29104 to 29127.
        Return TextEncoding.GetString(Data, 29104, 24)
    End Function

    Friend Shared Function TextAt29518Len10() As String
        ' Reads bytes 29518 to 29527.
        Return TextEncoding.GetString(Data, 29518, 10)
    End Function

    Friend Shared Function TextAt29636Len18() As String
        ' Reads bytes 29636 to 29653; TextAt29654Len12 follows directly.
        Return TextEncoding.GetString(Data, 29636, 18)
    End Function

    Friend Shared Function TextAt29654Len12() As String
        ' Reads bytes 29654 to 29665; TextAt29666Len40 follows directly.
        Return TextEncoding.GetString(Data, 29654, 12)
    End Function

    Friend Shared Function TextAt29666Len40() As String
        ' Reads bytes 29666 to 29705; TextAt29706Len24 follows directly.
        Return TextEncoding.GetString(Data, 29666, 40)
    End Function

    Friend Shared Function TextAt29706Len24() As String
        ' Reads bytes 29706 to 29729.
        Return TextEncoding.GetString(Data, 29706, 24)
    End Function

    Friend Shared Function TextAt29846Len24() As String
        ' Reads bytes 29846 to 29869.
        Return TextEncoding.GetString(Data, 29846, 24)
    End Function

    Friend Shared Function TextAt29970Len36() As String
        ' Reads bytes 29970 to 30005.
        Return TextEncoding.GetString(Data, 29970, 36)
    End Function

    Friend Shared Function TextAt30046Len34() As String
        ' Reads bytes 30046 to 30079.
        Return TextEncoding.GetString(Data, 30046, 34)
    End Function

    Friend Shared Function TextAt30164Len22() As String
        ' Reads bytes 30164 to 30185.
        Return TextEncoding.GetString(Data, 30164, 22)
    End Function

    Friend Shared Function TextAt30574Len32() As String
        ' Reads bytes 30574 to 30605.
        Return TextEncoding.GetString(Data, 30574, 32)
    End Function

    Friend Shared Function TextAt30712Len34() As String
        ' Reads bytes 30712 to 30745.
        Return TextEncoding.GetString(Data, 30712, 34)
    End Function

    Friend Shared Function TextAt30812Len16() As String
        ' Reads bytes 30812 to 30827.
        Return TextEncoding.GetString(Data, 30812, 16)
    End Function

    Friend Shared Function TextAt31094Len62() As String
        ' Reads bytes 31094 to 31155.
        Return TextEncoding.GetString(Data, 31094, 62)
    End Function

    Friend Shared Function TextAt31450Len82() As String
        ' Reads bytes 31450 to 31531.
        Return TextEncoding.GetString(Data, 31450, 82)
    End Function

    Friend Shared Function TextAt31586Len32() As String
        ' Reads bytes 31586 to 31617.
        Return TextEncoding.GetString(Data, 31586, 32)
    End Function

    Friend Shared Function TextAt31666Len74() As String
        ' Reads bytes 31666 to 31739.
        Return TextEncoding.GetString(Data, 31666, 74)
    End Function

    Friend Shared Function TextAt31844Len20() As String
        ' Reads bytes 31844 to 31863.
        Return TextEncoding.GetString(Data, 31844, 20)
    End Function

    Friend Shared Function TextAt31910Len12() As String
        ' Reads bytes 31910 to 31921; TextAt31922Len42 follows directly.
        Return TextEncoding.GetString(Data, 31910, 12)
    End Function

    Friend Shared Function TextAt31922Len42() As String
        ' Reads bytes 31922 to 31963; TextAt31964Len12 follows directly.
        Return TextEncoding.GetString(Data, 31922, 42)
    End Function

    Friend Shared Function TextAt31964Len12() As String
        ' Reads bytes 31964 to 31975.
        Return TextEncoding.GetString(Data, 31964, 12)
    End Function

    Friend Shared Function TextAt32342Len32() As String
        ' Reads bytes 32342 to 32373; TextAt32374Len20 follows directly.
        Return TextEncoding.GetString(Data, 32342, 32)
    End Function

    Friend Shared Function TextAt32374Len20() As String
        ' Reads bytes 32374 to 32393.
        Return TextEncoding.GetString(Data, 32374, 20)
    End Function

    Friend Shared Function TextAt32438Len40() As String
        ' Reads bytes 32438 to 32477.
        Return TextEncoding.GetString(Data, 32438, 40)
    End Function

    Friend Shared Function TextAt33040Len34() As String
        ' Reads bytes 33040 to 33073.
        Return TextEncoding.GetString(Data, 33040, 34)
    End Function

    Friend Shared Function TextAt33112Len34() As String
        ' Reads bytes 33112 to 33145.
        Return TextEncoding.GetString(Data, 33112, 34)
    End Function

    Friend Shared Function TextAt34036Len32() As String
        ' Reads bytes 34036 to 34067; TextAt34068Len48 follows directly.
        Return TextEncoding.GetString(Data, 34036, 32)
    End Function

    Friend Shared Function TextAt34068Len48() As String
        ' Reads bytes 34068 to 34115.
        Return TextEncoding.GetString(Data, 34068, 48)
    End Function

    Friend Shared Function TextAt34416Len46() As String
        ' Reads bytes 34416 to 34461.
        Return TextEncoding.GetString(Data, 34416, 46)
    End Function

    Friend Shared Function TextAt34664Len60() As String
        ' Reads bytes 34664 to 34723.
        Return TextEncoding.GetString(Data, 34664, 60)
    End Function

    Friend Shared Function TextAt34892Len4() As String
        ' Reads bytes 34892 to 34895.
        Return TextEncoding.GetString(Data, 34892, 4)
    End Function

    Friend Shared Function TextAt34942Len18() As String
        ' Reads bytes 34942 to 34959.
        Return TextEncoding.GetString(Data, 34942, 18)
    End Function

    Friend Shared Function TextAt35390Len10() As String
        ' Reads bytes 35390 to 35399; TextAt35400Len26 follows directly.
        Return TextEncoding.GetString(Data, 35390, 10)
    End Function

    Friend Shared Function TextAt35400Len26() As String
        ' Reads bytes 35400 to 35425.
        Return TextEncoding.GetString(Data, 35400, 26)
    End Function

    Friend Shared Function TextAt35724Len12() As String
        ' Reads bytes 35724 to 35735.
        Return TextEncoding.GetString(Data, 35724, 12)
    End Function

    Friend Shared Function TextAt35792Len38() As String
        ' Reads bytes 35792 to 35829.
        Return TextEncoding.GetString(Data, 35792, 38)
    End Function

    Friend Shared Function TextAt35892Len22() As String
        ' Reads bytes 35892 to 35913.
        Return TextEncoding.GetString(Data, 35892, 22)
    End Function

    Friend Shared Function TextAt36256Len30() As String
        ' Reads bytes 36256 to 36285; TextAt36286Len34 follows directly.
        Return TextEncoding.GetString(Data, 36256, 30)
    End Function

    Friend Shared Function TextAt36286Len34() As String
        ' Reads bytes 36286 to 36319.
        Return TextEncoding.GetString(Data, 36286, 34)
    End Function

    Friend Shared Function TextAt36376Len20() As String
        ' Reads bytes 36376 to 36395.
        Return TextEncoding.GetString(Data, 36376, 20)
    End Function

    Friend Shared Function TextAt36518Len22() As String
        ' Reads bytes 36518 to 36539.
        Return TextEncoding.GetString(Data, 36518, 22)
    End Function

    Friend Shared Function TextAt36558Len34() As String
        ' Reads bytes 36558 to 36591.
        Return TextEncoding.GetString(Data, 36558, 34)
    End Function

    Friend Shared Function TextAt36638Len34() As String
        ' Reads bytes 36638 to 36671; TextAt36672Len28 follows directly.
        Return TextEncoding.GetString(Data, 36638, 34)
    End Function

    Friend Shared Function TextAt36672Len28() As String
        ' Reads bytes 36672 to 36699.
        Return TextEncoding.GetString(Data, 36672, 28)
    End Function

    Friend Shared Function TextAt36824Len18() As String
        ' Reads bytes 36824 to 36841.
        Return TextEncoding.GetString(Data, 36824, 18)
    End Function

    Friend Shared Function TextAt36954Len32() As String
        ' Reads bytes 36954 to 36985.
        Return TextEncoding.GetString(Data, 36954, 32)
    End Function

    Friend Shared Function TextAt37018Len60() As String
        ' Reads bytes 37018 to 37077, as ReadText37018Of60 does; TextAt37078Len20 follows
        ' directly.
        Return TextEncoding.GetString(Data, 37018, 60)
    End Function

    Friend Shared Function TextAt37078Len20() As String
        ' Reads bytes 37078 to 37097.
        Return TextEncoding.GetString(Data, 37078, 20)
    End Function

    Friend Shared Function TextAt37150Len16() As String
        ' Reads bytes 37150 to 37165.
        Return TextEncoding.GetString(Data, 37150, 16)
    End Function

    Friend Shared Function TextAt37720Len12() As String
        ' Reads bytes 37720 to 37731.
        Return TextEncoding.GetString(Data, 37720, 12)
    End Function

    Friend Shared Function TextAt37766Len36() As String
        ' Reads bytes 37766 to 37801, as ReadText37766Of36 does; TextAt37802Len14 follows
        ' directly.
        Return TextEncoding.GetString(Data, 37766, 36)
    End Function

    Friend Shared Function TextAt37802Len14() As String
        ' Reads bytes 37802 to 37815; TextAt37816Len10 follows directly.
        Return TextEncoding.GetString(Data, 37802, 14)
    End Function

    Friend Shared Function TextAt37816Len10() As String
        ' Reads bytes 37816 to 37825.
        Return TextEncoding.GetString(Data, 37816, 10)
    End Function

    Friend Shared Function TextAt37896Len36() As String
        ' Reads bytes 37896 to 37931; TextAt37932Len16 follows directly.
        Return TextEncoding.GetString(Data, 37896, 36)
    End Function

    Friend Shared Function TextAt37932Len16() As String
        ' Reads bytes 37932 to 37947.
        Return TextEncoding.GetString(Data, 37932, 16)
    End Function

    Friend Shared Function TextAt38030Len12() As String
        ' Reads bytes 38030 to 38041.
        Return TextEncoding.GetString(Data, 38030, 12)
    End Function

    Friend Shared Function TextAt38198Len16() As String
        ' Reads bytes 38198 to 38213.
        Return TextEncoding.GetString(Data, 38198, 16)
    End Function

    Friend Shared Function TextAt38232Len22() As String
        ' Reads bytes 38232 to 38253.
        Return TextEncoding.GetString(Data, 38232, 22)
    End Function

    Friend Shared Function TextAt38446Len38() As String
        ' Reads bytes 38446 to 38483.
        Return TextEncoding.GetString(Data, 38446, 38)
    End Function

    Friend Shared Function TextAt38524Len14() As String
        ' Reads bytes 38524 to 38537.
        Return TextEncoding.GetString(Data, 38524, 14)
    End Function

    Friend Shared Function TextAt38620Len22() As String
        ' Reads bytes 38620 to 38641.
        Return TextEncoding.GetString(Data, 38620, 22)
    End Function

    Friend Shared Function TextAt38678Len24() As String
        ' Reads bytes 38678 to 38701.
        Return TextEncoding.GetString(Data, 38678, 24)
    End Function

    Friend Shared Function TextAt38798Len12() As String
        ' Reads bytes 38798 to 38809.
        Return TextEncoding.GetString(Data, 38798, 12)
    End Function

    Friend Shared Function TextAt39004Len42() As String
        ' Reads bytes 39004 to 39045.
        Return TextEncoding.GetString(Data, 39004, 42)
    End Function

    Friend Shared Function TextAt39142Len32() As String
        ' Reads bytes 39142 to 39173; TextAt39174Len22 follows directly.
        Return TextEncoding.GetString(Data, 39142, 32)
    End Function

    Friend Shared Function TextAt39174Len22() As String
        ' Reads bytes 39174 to 39195.
        Return TextEncoding.GetString(Data, 39174, 22)
    End Function

    Friend Shared Function TextAt39250Len10() As String
        ' Reads bytes 39250 to 39259; TextAt39260Len36 follows directly.
        Return TextEncoding.GetString(Data, 39250, 10)
    End Function

    Friend Shared Function TextAt39260Len36() As String
        ' Reads bytes 39260 to 39295.
        Return TextEncoding.GetString(Data, 39260, 36)
    End Function

    Friend Shared Function TextAt39364Len16() As String
        ' Reads bytes 39364 to 39379.
        Return TextEncoding.GetString(Data, 39364, 16)
    End Function

    Friend Shared Function TextAt39488Len12() As String
        ' Reads bytes 39488 to 39499.
        Return TextEncoding.GetString(Data, 39488, 12)
    End Function

    Friend Shared Function TextAt39530Len24() As String
        ' Reads bytes 39530 to 39553; TextAt39554Len28 follows directly.
        Return TextEncoding.GetString(Data, 39530, 24)
    End Function

    Friend Shared Function TextAt39554Len28() As String
        ' Reads bytes 39554 to 39581.
        Return TextEncoding.GetString(Data, 39554, 28)
    End Function

    Friend Shared Function TextAt39812Len24() As String
        ' Reads bytes 39812 to 39835; TextAt39836Len24 follows directly.
        Return TextEncoding.GetString(Data, 39812, 24)
    End Function

    Friend Shared Function TextAt39836Len24() As String
        ' Reads bytes 39836 to 39859.
        Return TextEncoding.GetString(Data, 39836, 24)
    End Function

    Friend Shared Function TextAt40296Len34() As String
        ' Reads bytes 40296 to 40329.
        Return TextEncoding.GetString(Data, 40296, 34)
    End Function

    Friend Shared Function TextAt40540Len22() As String
        ' Reads bytes 40540 to 40561.
        Return TextEncoding.GetString(Data, 40540, 22)
    End Function

    Friend Shared Function TextAt40578Len28() As String
        ' Reads bytes 40578 to 40605.
        Return TextEncoding.GetString(Data, 40578, 28)
    End Function

    Friend Shared Function TextAt40760Len26() As String
        ' Reads bytes 40760 to 40785.
        Return TextEncoding.GetString(Data, 40760, 26)
    End Function

    Friend Shared Function TextAt41154Len32() As String
        ' Reads bytes 41154 to 41185.
        Return TextEncoding.GetString(Data, 41154, 32)
    End Function

    Friend Shared Function TextAt41224Len8() As String
        ' Reads bytes 41224 to 41231.
        Return TextEncoding.GetString(Data, 41224, 8)
    End Function

    Friend Shared Function TextAt41462Len20() As String
        ' Reads bytes 41462 to 41481.
        Return TextEncoding.GetString(Data, 41462, 20)
    End Function

    Friend Shared Function TextAt41700Len32() As String
        ' Reads bytes 41700 to 41731; TextAt41732Len26 follows directly.
        Return TextEncoding.GetString(Data, 41700, 32)
    End Function

    Friend Shared Function TextAt41732Len26() As String
        ' Reads bytes 41732 to 41757.
        Return TextEncoding.GetString(Data, 41732, 26)
    End Function

    Friend Shared Function TextAt42634Len32() As String
        ' Reads bytes 42634 to 42665.
        Return TextEncoding.GetString(Data, 42634, 32)
    End Function

    Friend Shared Function TextAt43226Len30() As String
        ' Reads bytes 43226 to 43255.
        Return TextEncoding.GetString(Data, 43226, 30)
    End Function

    Friend Shared Function TextAt43510Len12() As String
        ' Reads bytes 43510 to 43521; TextAt43522Len18 follows directly.
        Return TextEncoding.GetString(Data, 43510, 12)
    End Function

    Friend Shared Function TextAt43522Len18() As String
        ' Reads bytes 43522 to 43539.
        Return TextEncoding.GetString(Data, 43522, 18)
    End Function

    Friend Shared Function TextAt43926Len10() As String
        ' Reads bytes 43926 to 43935.
        Return TextEncoding.GetString(Data, 43926, 10)
    End Function

    Friend Shared Function TextAt44670Len20() As String
        ' Reads bytes 44670 to 44689.
        Return TextEncoding.GetString(Data, 44670, 20)
    End Function

    Friend Shared Function TextAt44966Len6() As String
        ' Reads bytes 44966 to 44971.
        Return TextEncoding.GetString(Data, 44966, 6)
    End Function

    Friend Shared Function TextAt45324Len24() As String
        ' Reads bytes 45324 to 45347.
        Return TextEncoding.GetString(Data, 45324, 24)
    End Function

    Friend Shared Function TextAt45372Len20() As String
        ' Reads bytes 45372 to 45391.
        Return TextEncoding.GetString(Data, 45372, 20)
    End Function

    Friend Shared Function TextAt45412Len20() As String
        ' Reads bytes 45412 to 45431.
        Return TextEncoding.GetString(Data, 45412, 20)
    End Function

    Friend Shared Function TextAt45544Len186() As String
        ' Reads bytes 45544 to 45729.
        Return TextEncoding.GetString(Data, 45544, 186)
    End Function

    Friend Shared Function TextAt45828Len34() As String
        ' Reads bytes 45828 to 45861.
        Return TextEncoding.GetString(Data, 45828, 34)
    End Function

    Friend Shared Function TextAt45982Len16() As String
        ' Reads bytes 45982 to 45997.
        Return TextEncoding.GetString(Data, 45982, 16)
    End Function

    Friend Shared Function TextAt46156Len28() As String
        ' Reads bytes 46156 to 46183.
        Return TextEncoding.GetString(Data, 46156, 28)
    End Function

    Friend Shared Function TextAt46268Len26() As String
        ' Reads bytes 46268 to 46293.
        Return TextEncoding.GetString(Data, 46268, 26)
    End Function

    Friend Shared Function TextAt46566Len22() As String
        ' Reads bytes 46566 to 46587.
        Return TextEncoding.GetString(Data, 46566, 22)
    End Function

    Friend Shared Function TextAt47062Len34() As String
        ' Reads bytes 47062 to 47095.
        Return TextEncoding.GetString(Data, 47062, 34)
    End Function

    Friend Shared Function TextAt47334Len42() As String
        ' Reads bytes 47334 to 47375.
        Return TextEncoding.GetString(Data, 47334, 42)
    End Function

    Friend Shared Function TextAt47638Len22() As String
        ' Reads bytes 47638 to 47659.
        Return TextEncoding.GetString(Data, 47638, 22)
    End Function

    Friend Shared Function TextAt48206Len12() As String
        ' Reads bytes 48206 to 48217; TextAt48218Len26 follows directly.
        Return TextEncoding.GetString(Data, 48206, 12)
    End Function

    Friend Shared Function TextAt48218Len26() As String
        ' Reads bytes 48218 to 48243.
        Return TextEncoding.GetString(Data, 48218, 26)
    End Function

    Friend Shared Function TextAt48618Len48() As String
        ' Reads bytes 48618 to 48665.
        Return TextEncoding.GetString(Data, 48618, 48)
    End Function

    Friend Shared Function TextAt48700Len20() As String
        ' Reads bytes 48700 to 48719; TextAt48706Len14 is its tail.
        Return TextEncoding.GetString(Data, 48700, 20)
    End Function

    Friend Shared Function TextAt48706Len14() As String
        ' Reads bytes 48706 to 48719.
        Return TextEncoding.GetString(Data, 48706, 14)
    End Function

    Friend Shared Function TextAt49008Len16() As String
        ' Reads bytes 49008 to 49023.
        Return TextEncoding.GetString(Data, 49008, 16)
    End Function

    Friend Shared Function TextAt49212Len10() As String
        ' Reads bytes 49212 to 49221.
        Return TextEncoding.GetString(Data, 49212, 10)
    End Function

    Friend Shared Function TextAt49260Len18() As String
        ' Reads bytes 49260 to 49277, the start of TextAt49260Len44.
        Return TextEncoding.GetString(Data, 49260, 18)
    End Function

    Friend Shared Function TextAt49260Len44() As String
        ' Reads bytes 49260 to 49303; TextAt49304Len16 follows directly.
        Return TextEncoding.GetString(Data, 49260, 44)
    End Function

    Friend Shared Function TextAt49304Len16() As String
        ' Reads bytes 49304 to 49319.
        Return TextEncoding.GetString(Data, 49304, 16)
    End Function

    Friend Shared Function TextAt49804Len18() As String
        ' Reads bytes 49804 to 49821.
        Return TextEncoding.GetString(Data, 49804, 18)
    End Function

    Friend Shared Function TextAt49856Len18() As String
        ' Reads bytes 49856 to 49873, the start of TextAt49856Len44.
        Return TextEncoding.GetString(Data, 49856, 18)
    End Function

    Friend Shared Function TextAt49856Len44() As String
        ' Reads bytes 49856 to 49899.
        Return TextEncoding.GetString(Data, 49856, 44)
    End Function

    Friend Shared Function TextAt50186Len20() As String
        ' Reads bytes 50186 to 50205.
        Return TextEncoding.GetString(Data, 50186, 20)
    End Function

    Friend Shared Function TextAt50316Len16() As String
        ' Reads bytes 50316 to 50331.
        Return TextEncoding.GetString(Data, 50316, 16)
    End Function

    Friend Shared Function TextAt50428Len16() As String
        ' Reads bytes 50428 to 50443.
        Return TextEncoding.GetString(Data, 50428, 16)
    End Function

    Friend Shared Function TextAt50608Len36() As String
        ' Reads bytes 50608 to 50643.
        Return TextEncoding.GetString(Data, 50608, 36)
    End Function

    Friend Shared Function TextAt50690Len12() As String
        ' Reads bytes 50690 to 50701.
        Return TextEncoding.GetString(Data, 50690, 12)
    End Function

    Friend Shared Function TextAt50804Len16() As String
        ' Reads bytes 50804 to 50819.
        Return TextEncoding.GetString(Data, 50804, 16)
    End Function

    Friend Shared Function TextAt51128Len38() As String
        ' Reads bytes 51128 to 51165.
        Return TextEncoding.GetString(Data, 51128, 38)
    End Function

    Friend Shared Function TextAt51172Len20() As String
        ' Reads bytes 51172 to 51191.
        Return TextEncoding.GetString(Data, 51172, 20)
    End Function

    Friend Shared Function TextAt51236Len32() As String
        ' Reads bytes 51236 to 51267, the start of TextAt51236Len42.
        Return TextEncoding.GetString(Data, 51236, 32)
    End Function

    Friend Shared Function TextAt51236Len42() As String
        ' Reads bytes 51236 to 51277; TextAt51278Len34 follows directly.
        Return TextEncoding.GetString(Data, 51236, 42)
    End Function

    Friend Shared Function TextAt51278Len34() As String
        ' Reads bytes 51278 to 51311.
        Return TextEncoding.GetString(Data, 51278, 34)
    End Function

    Friend Shared Function TextAt51692Len44() As String
        ' Reads bytes 51692 to 51735.
        Return TextEncoding.GetString(Data, 51692, 44)
    End Function

    Friend Shared Function TextAt52076Len26() As String
        ' Reads bytes 52076 to 52101; TextAt52102Len22 follows directly.
        Return TextEncoding.GetString(Data, 52076, 26)
    End Function

    Friend Shared Function TextAt52102Len22() As String
        ' Reads bytes 52102 to 52123; TextAt52124Len12 follows directly.
        Return TextEncoding.GetString(Data, 52102, 22)
    End Function

    Friend Shared Function TextAt52124Len12() As String
        ' Reads bytes 52124 to 52135.
        Return TextEncoding.GetString(Data, 52124, 12)
    End Function

    Friend Shared Function TextAt52398Len8() As String
        ' Reads bytes 52398 to 52405.
        Return TextEncoding.GetString(Data, 52398, 8)
    End Function

    Friend Shared Function TextAt52644Len142() As String
        ' Reads bytes 52644 to 52785.
        Return TextEncoding.GetString(Data, 52644, 142)
    End Function

    Friend Shared Function TextAt52854Len16() As String
        ' Reads bytes 52854 to 52869.
        Return TextEncoding.GetString(Data, 52854, 16)
    End Function

    Friend Shared Function TextAt53004Len20() As String
        ' Reads bytes 53004 to 53023; TextAt53024Len6 follows directly.
        Return TextEncoding.GetString(Data, 53004, 20)
    End Function

    Friend Shared Function TextAt53024Len6() As String
        ' Reads bytes 53024 to 53029.
        Return TextEncoding.GetString(Data, 53024, 6)
    End Function

    Friend Shared Function TextAt53488Len38() As String
        ' Reads bytes 53488 to 53525.
        Return TextEncoding.GetString(Data, 53488, 38)
    End Function

    Friend Shared Function TextAt53562Len14() As String
        ' Reads bytes 53562 to 53575; TextAt53566Len8 lies inside it, and TextAt53576Len16 follows
        ' directly.
        Return TextEncoding.GetString(Data, 53562, 14)
    End Function

    Friend Shared Function TextAt53566Len8() As String
        ' Reads bytes 53566 to 53573.
        Return TextEncoding.GetString(Data, 53566, 8)
    End Function

    Friend Shared Function TextAt53576Len16() As String
        ' Reads bytes 53576 to 53591.
        Return TextEncoding.GetString(Data, 53576, 16)
    End Function

    Friend Shared Function TextAt53856Len126() As String
        ' Reads bytes 53856 to 53981.
        Return TextEncoding.GetString(Data, 53856, 126)
    End Function

    Friend Shared Function TextAt54116Len72() As String
        ' Reads bytes 54116 to 54187.
        Return TextEncoding.GetString(Data, 54116, 72)
    End Function

    Friend Shared Function TextAt54244Len32() As String
        ' Reads bytes 54244 to 54275.
        Return TextEncoding.GetString(Data, 54244, 32)
    End Function

    Friend Shared Function TextAt54614Len154() As String
        ' Reads bytes 54614 to 54767.
        Return TextEncoding.GetString(Data, 54614, 154)
    End Function

    Friend Shared Function TextAt55242Len36() As String
        ' Reads bytes 55242 to 55277.
        Return TextEncoding.GetString(Data, 55242, 36)
    End Function

    Friend Shared Function TextAt55692Len36() As String
        ' Reads bytes 55692 to 55727.
        Return TextEncoding.GetString(Data, 55692, 36)
    End Function

    Friend Shared Function TextAt55850Len32() As String
        ' Reads bytes 55850 to 55881.
        Return TextEncoding.GetString(Data, 55850, 32)
    End Function

    Friend Shared Function TextAt55916Len38() As String
        ' Reads bytes 55916 to 55953.
        Return TextEncoding.GetString(Data, 55916, 38)
    End Function

    Friend Shared Function TextAt56156Len48() As String
        ' Reads bytes 56156 to 56203.
        Return TextEncoding.GetString(Data, 56156, 48)
    End Function

    Friend Shared Function TextAt56528Len114() As String
        ' Reads bytes 56528 to 56641.
        Return TextEncoding.GetString(Data, 56528, 114)
    End Function

    Friend Shared Function TextAt56728Len202() As String
        ' Reads bytes 56728 to 56929.
        Return TextEncoding.GetString(Data, 56728, 202)
    End Function

    Friend Shared Function TextAt57402Len62() As String
        ' Reads bytes 57402 to 57463.
        Return TextEncoding.GetString(Data, 57402, 62)
    End Function

    Friend Shared Function TextAt57510Len30() As String
        ' Reads bytes 57510 to 57539.
        Return TextEncoding.GetString(Data, 57510, 30)
    End Function

    Friend Shared Function TextAt57704Len62() As String
        ' Reads bytes 57704 to 57765.
        Return TextEncoding.GetString(Data, 57704, 62)
    End Function

    Friend Shared Function TextAt57894Len30() As String
        ' Reads bytes 57894 to 57923.
        Return TextEncoding.GetString(Data, 57894, 30)
    End Function

    Friend Shared Function TextAt58024Len100() As String
        ' Reads bytes 58024 to 58123; TextAt58124Len32 follows directly.
        Return TextEncoding.GetString(Data, 58024, 100)
    End Function

    Friend Shared Function TextAt58124Len32() As String
        ' Reads bytes 58124 to 58155.
        Return TextEncoding.GetString(Data, 58124, 32)
    End Function

    Friend Shared Function TextAt58358Len12() As String
        ' Reads bytes 58358 to 58369.
        Return TextEncoding.GetString(Data, 58358, 12)
    End Function

    Friend Shared Function TextAt58430Len32() As String
        ' Reads bytes 58430 to 58461.
        Return TextEncoding.GetString(Data, 58430, 32)
    End Function

    Friend Shared Function TextAt58584Len8() As String
        ' Reads bytes 58584 to 58591.
        Return TextEncoding.GetString(Data, 58584, 8)
    End Function

    Friend Shared Function TextAt58782Len54() As String
        ' Reads bytes 58782 to 58835.
        Return TextEncoding.GetString(Data, 58782, 54)
    End Function

    Friend Shared Function TextAt59480Len40() As String
        ' Reads bytes 59480 to 59519.
        Return TextEncoding.GetString(Data, 59480, 40)
    End Function

    Friend Shared Function TextAt59528Len16() As String
        ' Reads bytes 59528 to 59543.
        Return TextEncoding.GetString(Data, 59528, 16)
    End Function

    Friend Shared Function TextAt59742Len32() As String
        ' Reads bytes 59742 to 59773.
        Return TextEncoding.GetString(Data, 59742, 32)
    End Function

    Friend Shared Function TextAt60088Len16() As String
        ' Reads bytes 60088 to 60103.
        Return TextEncoding.GetString(Data, 60088, 16)
    End Function

    Friend Shared Function TextAt60200Len12() As String
        ' Reads bytes 60200 to 60211.
        Return TextEncoding.GetString(Data, 60200, 12)
    End Function

    Friend Shared Function TextAt60356Len18() As String
        ' Reads bytes 60356 to 60373.
        Return TextEncoding.GetString(Data, 60356, 18)
    End Function

    Friend Shared Function TextAt60592Len22() As String
        ' Reads bytes 60592 to 60613.
        Return TextEncoding.GetString(Data, 60592, 22)
    End Function

    Friend Shared Function TextAt60744Len4() As String
        ' Reads bytes 60744 to 60747.
        Return TextEncoding.GetString(Data, 60744, 4)
    End Function

    Friend Shared Function TextAt61180Len4() As String
        ' Reads bytes 61180 to 61183.
        Return TextEncoding.GetString(Data, 61180, 4)
    End Function

    Friend Shared Function TextAt61334Len144() As String
        ' Reads bytes 61334 to 61477.
        Return TextEncoding.GetString(Data, 61334, 144)
    End Function

    Friend Shared Function TextAt61660Len22() As String
        ' Reads bytes 61660 to 61681.
        Return TextEncoding.GetString(Data, 61660, 22)
    End Function

    Friend Shared Function TextAt61858Len46() As String
        ' Reads bytes 61858 to 61903.
        Return TextEncoding.GetString(Data, 61858, 46)
    End Function

    Friend Shared Function TextAt62240Len38() As String
        ' Reads bytes 62240 to 62277.
        Return TextEncoding.GetString(Data, 62240, 38)
    End Function

    Friend Shared Function TextAt62310Len50() As String
        ' Reads bytes 62310 to 62359.
        Return TextEncoding.GetString(Data, 62310, 50)
    End Function

    Friend Shared Function TextAt62742Len22() As String
        ' Reads bytes 62742 to 62763.
        Return TextEncoding.GetString(Data, 62742, 22)
    End Function

    Friend Shared Function TextAt62808Len32() As String
        ' Reads bytes 62808 to 62839.
        Return TextEncoding.GetString(Data, 62808, 32)
    End Function

    Friend Shared Function TextAt62932Len196() As String
        ' Reads bytes 62932 to 63127.
        Return TextEncoding.GetString(Data, 62932, 196)
    End Function

    Friend Shared Function TextAt63360Len18() As String
        ' Reads bytes 63360 to 63377.
        Return TextEncoding.GetString(Data, 63360, 18)
    End Function

    Friend Shared Function TextAt63886Len26() As String
        ' Reads bytes 63886 to 63911.
        Return TextEncoding.GetString(Data, 63886, 26)
    End Function

    Friend Shared Function TextAt63930Len56() As String
        ' Reads bytes 63930 to 63985.
        Return TextEncoding.GetString(Data, 63930, 56)
    End Function

    Friend Shared Function TextAt64076Len28() As String
        ' Reads bytes 64076 to 64103.
        Return TextEncoding.GetString(Data, 64076, 28)
    End Function

    Friend Shared Function TextAt64302Len18() As String
        ' Reads bytes 64302 to 64319.
        Return TextEncoding.GetString(Data, 64302, 18)
    End Function

    Friend Shared Function TextAt64574Len22() As String
        ' Reads bytes 64574 to 64595.
        Return TextEncoding.GetString(Data, 64574, 22)
    End Function

    Friend Shared Function TextAt65174Len12() As String
        ' Reads bytes 65174 to 65185.
        Return TextEncoding.GetString(Data, 65174, 12)
    End Function

    Friend Shared Function TextAt65236Len122() As String
        ' Reads bytes 65236 to 65357; TextAt65358Len24 follows directly.
        Return TextEncoding.GetString(Data, 65236, 122)
    End Function

    Friend Shared Function TextAt65358Len24() As String
        ' Reads bytes 65358 to 65381.
        Return TextEncoding.GetString(Data, 65358, 24)
    End Function

    Friend Shared Function TextAt65474Len12() As String
        ' Reads bytes 65474 to 65485.
        Return TextEncoding.GetString(Data, 65474, 12)
    End Function

    Friend Shared Function TextAt65792Len54() As String
        ' Reads bytes 65792 to 65845.
        Return TextEncoding.GetString(Data, 65792, 54)
    End Function

    Friend Shared Function TextAt67736Len98() As String
        ' Reads bytes 67736 to 67833.
        Return TextEncoding.GetString(Data, 67736, 98)
    End Function

    Friend Shared Function TextAt68036Len92() As String
        ' Reads bytes 68036 to 68127.
        Return TextEncoding.GetString(Data, 68036, 92)
    End Function

    Friend Shared Function TextAt68362Len36() As String
        ' Reads bytes 68362 to 68397.
        Return TextEncoding.GetString(Data, 68362, 36)
    End Function

    Friend Shared Function TextAt68834Len44() As String
        ' Reads bytes 68834 to 68877.
        Return TextEncoding.GetString(Data, 68834, 44)
    End Function

    Friend Shared Function TextAt69260Len28() As String
        ' Reads bytes 69260 to 69287.
        Return TextEncoding.GetString(Data, 69260, 28)
    End Function

    Friend Shared Function TextAt69888Len38() As String
        ' Reads bytes 69888 to 69925.
        Return TextEncoding.GetString(Data, 69888, 38)
    End Function

    Friend Shared Function TextAt70076Len14() As String
        ' Reads bytes 70076 to 70089.
        Return TextEncoding.GetString(Data, 70076, 14)
    End Function

    Friend Shared Function TextAt70192Len20() As String
        ' Reads bytes 70192 to 70211.
        Return TextEncoding.GetString(Data, 70192, 20)
    End Function

    Friend Shared Function TextAt72182Len78() As String
        ' Reads bytes 72182 to 72259.
        Return TextEncoding.GetString(Data, 72182, 78)
    End Function

    Friend Shared Function TextAt72316Len14() As String
        ' Reads bytes 72316 to 72329.
        Return TextEncoding.GetString(Data, 72316, 14)
    End Function

    Friend Shared Function TextAt72404Len110() As String
        ' Reads bytes 72404 to 72513.
        Return TextEncoding.GetString(Data, 72404, 110)
    End Function

    Friend Shared Function TextAt73022Len64() As String
        ' Reads bytes 73022 to 73085.
        Return TextEncoding.GetString(Data, 73022, 64)
    End Function

    Friend Shared Function TextAt73282Len8() As String
        ' Reads bytes 73282 to 73289.
        Return TextEncoding.GetString(Data, 73282, 8)
    End Function

    Friend Shared Function TextAt73950Len104() As String
        ' Reads bytes 73950 to 74053.
        Return TextEncoding.GetString(Data, 73950, 104)
    End Function

    Friend Shared Function TextAt74688Len40() As String
        ' Reads bytes 74688 to 74727, the furthest end of any reader here, so Data must reach at
        ' least byte 74727 for every reader in this file to find its range.
        Return TextEncoding.GetString(Data, 74688, 40)
    End Function
End Class
End Namespace
