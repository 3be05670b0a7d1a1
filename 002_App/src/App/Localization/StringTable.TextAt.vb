Namespace App.Localization
Partial Friend NotInheritable Class StringTable
#Region "Variables"

#End Region

#Region "Functions"

    ''' <summary>
    ''' Each name states the offset and byte count passed to GetString, so when either number
    ''' changes the name must change with it. Len counts bytes, not characters. Every offset and
    ''' length in this table is even, so with a two-byte encoding 32 bytes give 16 characters, while
    ''' a variable-width encoding can give fewer. Nothing is cached: each call decodes again and
    ''' returns a new string.
    ''' </summary>
    Friend Shared Function TextAt70890Len32() As String
        ' Reads bytes 70890 to 70921 and ends at 70922. The nearest entries are TextAt70580Len44
        ' below, which ends at 70624, and TextAt71372Len16 above, so no other entry shares any of
        ' these bytes.
        Return TextEncoding.GetString(Data, 70890, 32)
    End Function

    ''' <summary>
    ''' Ends at 4670 + 38 = 4708, exactly where TextAt4708Len56 starts. The two ranges touch without
    ''' overlapping, so lengthening this one would read the first bytes of that entry.
    ''' </summary>
    Friend Shared Function TextAt4670Len38() As String
        Return TextEncoding.GetString(Data, 4670, 38)
    End Function

    ''' <summary>
    ''' Ends at 2280 + 60 = 2340, which is 18 bytes before the group of overlapping entries that
    ''' starts at 2358. It therefore shares no byte with that group.
    ''' </summary>
    Friend Shared Function TextAt2280Len60() As String
        Return TextEncoding.GetString(Data, 2280, 60)
    End Function

    ''' <summary>
    ''' Covers 1340 to 1379. The next entry up is TextAt1442Len14, which starts 62 bytes later.
    ''' </summary>
    Friend Shared Function TextAt1340Len40() As String
        Return TextEncoding.GetString(Data, 1340, 40)
    End Function

    ''' <summary>
    ''' Covers 332 to 363. That lies 18 bytes above the end of TextAt304Len10 at 314 and below
    ''' TextAt448Len16.
    ''' </summary>
    Friend Shared Function TextAt332Len32() As String
        Return TextEncoding.GetString(Data, 332, 32)
    End Function

    ''' <summary>
    ''' Ends at 24882 + 30 = 24912, which is 44 bytes before TextAt24956Len70 begins.
    ''' </summary>
    Friend Shared Function TextAt24882Len30() As String
        Return TextEncoding.GetString(Data, 24882, 30)
    End Function

    ''' <summary>
    ''' This is the last 20 bytes of TextAt9608Len42.
    ''' </summary>
    Friend Shared Function TextAt9630Len20() As String
        Return TextEncoding.GetString(Data, 9630, 20)
    End Function

    ''' <summary>
    ''' Covers 14724 to 14757 and stays clear of the group of entries that begins at 14854.
    ''' </summary>
    Friend Shared Function TextAt14724Len34() As String
        Return TextEncoding.GetString(Data, 14724, 34)
    End Function

    ''' <summary>
    ''' Runs from 14090 to 14132 and stops short of TextAt14220Len54.
    ''' </summary>
    Friend Shared Function TextAt14090Len42() As String
        Return TextEncoding.GetString(Data, 14090, 42)
    End Function

    ''' <summary>
    ''' Ends at 30126 + 38 = 30164, which is 46 bytes before TextAt30210Len36 starts.
    ''' </summary>
    Friend Shared Function TextAt30126Len38() As String
        Return TextEncoding.GetString(Data, 30126, 38)
    End Function

    ''' <summary>
    ''' This ends at 24520, where TextAt24520Len48 starts.
    ''' </summary>
    Friend Shared Function TextAt24388Len132() As String
        ' Together with TextAt24520Len48, this entry covers 24388 to 24567 without a gap, ending
        ' at 24520 + 48 = 24568.
        Return TextEncoding.GetString(Data, 24388, 132)
    End Function

    ''' <summary>
    ''' This ends at 22382, where TextAt22382Len130 starts. That entry ends at 22512, where
    ''' TextAt22512Len24 starts.
    ''' </summary>
    Friend Shared Function TextAt22264Len118() As String
        ' These three ranges run unbroken from 22264 to 22536. The sums are 22264 + 118 = 22382,
        ' 22382 + 130 = 22512 and 22512 + 24 = 22536.
        Return TextEncoding.GetString(Data, 22264, 118)
    End Function

    ''' <summary>
    ''' Starts at 17680, where TextAt17628Len52 and TextAt17638Len42 both end, and runs to 17680 +
    ''' 132 = 17812.
    ''' </summary>
    Friend Shared Function TextAt17680Len132() As String
        Return TextEncoding.GetString(Data, 17680, 132)
    End Function

    ''' <summary>
    ''' Ends at 15490 + 46 = 15536. The next entry up, TextAt15752Len22, starts 216 bytes later.
    ''' </summary>
    Friend Shared Function TextAt15490Len46() As String
        Return TextEncoding.GetString(Data, 15490, 46)
    End Function

    ''' <summary>
    ''' Ends at 23416 + 22 = 23438.
    ''' </summary>
    Friend Shared Function TextAt23416Len22() As String
        Return TextEncoding.GetString(Data, 23416, 22)
    End Function

    ''' <summary>
    ''' Ends at 26086 + 24 = 26110.
    ''' </summary>
    Friend Shared Function TextAt26086Len24() As String
        Return TextEncoding.GetString(Data, 26086, 24)
    End Function

    ''' <summary>
    ''' Ends at 71978 + 38 = 72016.
    ''' </summary>
    Friend Shared Function TextAt71978Len38() As String
        Return TextEncoding.GetString(Data, 71978, 38)
    End Function

    ''' <summary>
    ''' Ends at 13424 + 84 = 13508.
    ''' </summary>
    Friend Shared Function TextAt13424Len84() As String
        Return TextEncoding.GetString(Data, 13424, 84)
    End Function

    ''' <summary>
    ''' Ends at 12212 + 32 = 12244.
    ''' </summary>
    Friend Shared Function TextAt12212Len32() As String
        Return TextEncoding.GetString(Data, 12212, 32)
    End Function

    Friend Shared Function TextAt73600Len36() As String
        Return TextEncoding.GetString(Data, 73600, 36)
    End Function

    ''' <summary>
    ''' Ends at 834 + 12 = 846, which is 14 bytes before TextAt860Len6 begins.
    ''' </summary>
    Friend Shared Function TextAt834Len12() As String
        Return TextEncoding.GetString(Data, 834, 12)
    End Function

    ''' <summary>
    ''' Ends at 11938 + 8 = 11946.
    ''' </summary>
    Friend Shared Function TextAt11938Len8() As String
        Return TextEncoding.GetString(Data, 11938, 8)
    End Function

    ''' <summary>
    ''' Ends at 98 + 20 = 118, where TextAt118Len24 starts. That entry ends at 142, where
    ''' TextAt142Len12 starts, so bytes 98 to 153 are read by three back-to-back entries.
    ''' </summary>
    Friend Shared Function TextAt98Len20() As String
        Return TextEncoding.GetString(Data, 98, 20)
    End Function

    ''' <summary>
    ''' Ends at 35974 + 32 = 36006, exactly where TextAt36006Len16 starts.
    ''' </summary>
    Friend Shared Function TextAt35974Len32() As String
        Return TextEncoding.GetString(Data, 35974, 32)
    End Function

    ''' <summary>
    ''' Ends at 29128 + 100 = 29228, where TextAt29228Len38 starts. This makes it the first of four
    ''' back-to-back ranges that end at 29336.
    ''' </summary>
    Friend Shared Function TextAt29128Len100() As String
        Return TextEncoding.GetString(Data, 29128, 100)
    End Function

    ''' <summary>
    ''' Ends at 20850 + 108 = 20958.
    ''' </summary>
    Friend Shared Function TextAt20850Len108() As String
        Return TextEncoding.GetString(Data, 20850, 108)
    End Function

    ''' <summary>
    ''' Ends at 31864 + 46 = 31910.
    ''' </summary>
    Friend Shared Function TextAt31864Len46() As String
        Return TextEncoding.GetString(Data, 31864, 46)
    End Function

    ''' <summary>
    ''' Starts at 31048, where TextAt30828Len220 ends (30828 + 220), and runs to 31094.
    ''' </summary>
    Friend Shared Function TextAt31048Len46() As String
        Return TextEncoding.GetString(Data, 31048, 46)
    End Function

    ''' <summary>
    ''' Ends at 25490 + 42 = 25532, exactly where TextAt25532Len8 starts.
    ''' </summary>
    Friend Shared Function TextAt25490Len42() As String
        Return TextEncoding.GetString(Data, 25490, 42)
    End Function

    Friend Shared Function TextAt35426Len100() As String
        Return TextEncoding.GetString(Data, 35426, 100)
    End Function

    ''' <summary>
    ''' Runs to 33842 + 108 = 33950, which is 40 bytes before TextAt33990Len46.
    ''' </summary>
    Friend Shared Function TextAt33842Len108() As String
        Return TextEncoding.GetString(Data, 33842, 108)
    End Function

    ''' <summary>
    ''' Runs to 30246 + 42 = 30288. That leaves a 10-byte gap before TextAt30298Len34.
    ''' </summary>
    Friend Shared Function TextAt30246Len42() As String
        Return TextEncoding.GetString(Data, 30246, 42)
    End Function

    ''' <summary>
    ''' Runs from 39620 to 39666, which is 14 bytes short of TextAt39680Len14.
    ''' </summary>
    Friend Shared Function TextAt39620Len46() As String
        Return TextEncoding.GetString(Data, 39620, 46)
    End Function

    ''' <summary>
    ''' Starts at 39120, where TextAt39046Len74 ends, and runs to 39142.
    ''' </summary>
    Friend Shared Function TextAt39120Len22() As String
        Return TextEncoding.GetString(Data, 39120, 22)
    End Function

    ''' <summary>
    ''' Ends at 36106 + 150 = 36256.
    ''' </summary>
    Friend Shared Function TextAt36106Len150() As String
        Return TextEncoding.GetString(Data, 36106, 150)
    End Function

    ''' <summary>
    ''' Starts at 32516, where TextAt32478Len38 ends (32478 + 38), and runs to 32638.
    ''' </summary>
    Friend Shared Function TextAt32516Len122() As String
        Return TextEncoding.GetString(Data, 32516, 122)
    End Function

    ''' <summary>
    ''' Begins 20 bytes after TextAt60694Len50 ends at 60744, and runs to 60790.
    ''' </summary>
    Friend Shared Function TextAt60764Len26() As String
        Return TextEncoding.GetString(Data, 60764, 26)
    End Function

    Friend Shared Function TextAt19006Len132() As String
        Return TextEncoding.GetString(Data, 19006, 132)
    End Function

    Friend Shared Function TextAt22382Len130() As String
        Return TextEncoding.GetString(Data, 22382, 130)
    End Function

    ''' <summary>
    ''' This ends at 38342, where TextAt38342Len104 starts.
    ''' </summary>
    Friend Shared Function TextAt38292Len50() As String
        Return TextEncoding.GetString(Data, 38292, 50)
    End Function

    ''' <summary>
    ''' Ends at 49490 + 32 = 49522, which is below TextAt49582Len134.
    ''' </summary>
    Friend Shared Function TextAt49490Len32() As String
        Return TextEncoding.GetString(Data, 49490, 32)
    End Function

    ''' <summary>
    ''' This ends at 40146, where TextAt40146Len122 starts.
    ''' </summary>
    Friend Shared Function TextAt40110Len36() As String
        Return TextEncoding.GetString(Data, 40110, 36)
    End Function

    ''' <summary>
    ''' This ends at 64908, where TextAt64908Len62 starts.
    ''' </summary>
    Friend Shared Function TextAt64848Len60() As String
        Return TextEncoding.GetString(Data, 64848, 60)
    End Function

    ''' <summary>
    ''' Ends at 39046 + 74 = 39120, where TextAt39120Len22 starts.
    ''' </summary>
    Friend Shared Function TextAt39046Len74() As String
        Return TextEncoding.GetString(Data, 39046, 74)
    End Function

    ''' <summary>
    ''' Ends at 3882 + 44 = 3926.
    ''' </summary>
    Friend Shared Function TextAt3882Len44() As String
        Return TextEncoding.GetString(Data, 3882, 44)
    End Function

    ''' <summary>
    ''' Ends at 37258 + 96 = 37354.
    ''' </summary>
    Friend Shared Function TextAt37258Len96() As String
        Return TextEncoding.GetString(Data, 37258, 96)
    End Function

    ''' <summary>
    ''' Ends at 61246 + 12 = 61258.
    ''' </summary>
    Friend Shared Function TextAt61246Len12() As String
        Return TextEncoding.GetString(Data, 61246, 12)
    End Function

    ''' <summary>
    ''' Ends at 61090 + 64 = 61154.
    ''' </summary>
    Friend Shared Function TextAt61090Len64() As String
        Return TextEncoding.GetString(Data, 61090, 64)
    End Function

    ''' <summary>
    ''' Runs from 9820 to 9916, which is 30 bytes before TextAt9946Len20.
    ''' </summary>
    Friend Shared Function TextAt9820Len96() As String
        Return TextEncoding.GetString(Data, 9820, 96)
    End Function

    ''' <summary>
    ''' Ends at 7896 + 100 = 7996.
    ''' </summary>
    Friend Shared Function TextAt7896Len100() As String
        Return TextEncoding.GetString(Data, 7896, 100)
    End Function

    Friend Shared Function TextAt5722Len48() As String
        Return TextEncoding.GetString(Data, 5722, 48)
    End Function

    ''' <summary>
    ''' Ends at 702 + 8 = 710.
    ''' </summary>
    Friend Shared Function TextAt702Len8() As String
        Return TextEncoding.GetString(Data, 702, 8)
    End Function

    Friend Shared Function TextAt4708Len56() As String
        Return TextEncoding.GetString(Data, 4708, 56)
    End Function

    ''' <summary>
    ''' Runs to 55530 + 92 = 55622.
    ''' </summary>
    Friend Shared Function TextAt55530Len92() As String
        Return TextEncoding.GetString(Data, 55530, 92)
    End Function

    ''' <summary>
    ''' Ends at 54006 + 60 = 54066.
    ''' </summary>
    Friend Shared Function TextAt54006Len60() As String
        Return TextEncoding.GetString(Data, 54006, 60)
    End Function

    ''' <summary>
    ''' Ends at 52908 + 96 = 53004.
    ''' </summary>
    Friend Shared Function TextAt52908Len96() As String
        Return TextEncoding.GetString(Data, 52908, 96)
    End Function

    ''' <summary>
    ''' Ends at 51446 + 44 = 51490, exactly where TextAt51490Len10 starts.
    ''' </summary>
    Friend Shared Function TextAt51446Len44() As String
        Return TextEncoding.GetString(Data, 51446, 44)
    End Function

    ''' <summary>
    ''' Ends at 50738 + 66 = 50804, which is 16 bytes before TextAt50820Len182.
    ''' </summary>
    Friend Shared Function TextAt50738Len66() As String
        Return TextEncoding.GetString(Data, 50738, 66)
    End Function

    ''' <summary>
    ''' Ends at 73290 + 52 = 73342.
    ''' </summary>
    Friend Shared Function TextAt73290Len52() As String
        Return TextEncoding.GetString(Data, 73290, 52)
    End Function

    ''' <summary>
    ''' Ends at 72514 + 48 = 72562.
    ''' </summary>
    Friend Shared Function TextAt72514Len48() As String
        Return TextEncoding.GetString(Data, 72514, 48)
    End Function

    ''' <summary>
    ''' Runs to 71452 + 90 = 71542.
    ''' </summary>
    Friend Shared Function TextAt71452Len90() As String
        Return TextEncoding.GetString(Data, 71452, 90)
    End Function

    ''' <summary>
    ''' Ends at 69740 + 48 = 69788.
    ''' </summary>
    Friend Shared Function TextAt69740Len48() As String
        Return TextEncoding.GetString(Data, 69740, 48)
    End Function

    ''' <summary>
    ''' Runs to 19204 + 44 = 19248.
    ''' </summary>
    Friend Shared Function TextAt19204Len44() As String
        Return TextEncoding.GetString(Data, 19204, 44)
    End Function

    ''' <summary>
    ''' Ends at 68238 + 86 = 68324.
    ''' </summary>
    Friend Shared Function TextAt68238Len86() As String
        Return TextEncoding.GetString(Data, 68238, 86)
    End Function

    ''' <summary>
    ''' Ends at 66230 + 46 = 66276.
    ''' </summary>
    Friend Shared Function TextAt66230Len46() As String
        Return TextEncoding.GetString(Data, 66230, 46)
    End Function

    ''' <summary>
    ''' Ends at 3976 + 54 = 4030.
    ''' </summary>
    Friend Shared Function TextAt3976Len54() As String
        Return TextEncoding.GetString(Data, 3976, 54)
    End Function

    ''' <summary>
    ''' Ends at 3218 + 74 = 3292.
    ''' </summary>
    Friend Shared Function TextAt3218Len74() As String
        Return TextEncoding.GetString(Data, 3218, 74)
    End Function

    ''' <summary>
    ''' Ends at 1472 + 64 = 1536.
    ''' </summary>
    Friend Shared Function TextAt1472Len64() As String
        Return TextEncoding.GetString(Data, 1472, 64)
    End Function

    ''' <summary>
    ''' Ends at 628 + 10 = 638.
    ''' </summary>
    Friend Shared Function TextAt628Len10() As String
        Return TextEncoding.GetString(Data, 628, 10)
    End Function

    ''' <summary>
    ''' Ends at 514 + 32 = 546.
    ''' </summary>
    Friend Shared Function TextAt514Len32() As String
        Return TextEncoding.GetString(Data, 514, 32)
    End Function

    ''' <summary>
    ''' No entry here starts below offset 20.
    ''' </summary>
    Friend Shared Function TextAt20Len34() As String
        Return TextEncoding.GetString(Data, 20, 34)
    End Function

    ''' <summary>
    ''' Ends at 74640 + 40 = 74680.
    ''' </summary>
    Friend Shared Function TextAt74640Len40() As String
        Return TextEncoding.GetString(Data, 74640, 40)
    End Function

    ''' <summary>
    ''' Ends at 12080 + 20 = 12100.
    ''' </summary>
    Friend Shared Function TextAt12080Len20() As String
        Return TextEncoding.GetString(Data, 12080, 20)
    End Function

    ''' <summary>
    ''' Covers 11650 to 11725, so TextAt11696Len26 (11696 to 11721) lies wholly inside it. Editing
    ''' those bytes changes both texts.
    ''' </summary>
    Friend Shared Function TextAt11650Len76() As String
        Return TextEncoding.GetString(Data, 11650, 76)
    End Function

    ''' <summary>
    ''' This ends at 10286, as does TextAt10278Len8, and TextAt10286Len212 starts right there.
    ''' Lengthening this range would take bytes from that entry.
    ''' </summary>
    Friend Shared Function TextAt10270Len16() As String
        Return TextEncoding.GetString(Data, 10270, 16)
    End Function

    ''' <summary>
    ''' Ends at 9800 + 20 = 9820, exactly where TextAt9820Len96 begins, so the two ranges are back
    ''' to back.
    ''' </summary>
    Friend Shared Function TextAt9800Len20() As String
        Return TextEncoding.GetString(Data, 9800, 20)
    End Function

    ''' <summary>
    ''' Ends at 20322 + 32 = 20354.
    ''' </summary>
    Friend Shared Function TextAt20322Len32() As String
        Return TextEncoding.GetString(Data, 20322, 32)
    End Function

    ''' <summary>
    ''' Ends at 9294 + 26 = 9320.
    ''' </summary>
    Friend Shared Function TextAt9294Len26() As String
        Return TextEncoding.GetString(Data, 9294, 26)
    End Function

    ''' <summary>
    ''' Ends at 9012 + 22 = 9034.
    ''' </summary>
    Friend Shared Function TextAt9012Len22() As String
        Return TextEncoding.GetString(Data, 9012, 22)
    End Function

    ''' <summary>
    ''' Ends at 8212 + 32 = 8244.
    ''' </summary>
    Friend Shared Function TextAt8212Len32() As String
        Return TextEncoding.GetString(Data, 8212, 32)
    End Function

    ''' <summary>
    ''' Ends at 6070 + 6 = 6076.
    ''' </summary>
    Friend Shared Function TextAt6070Len6() As String
        Return TextEncoding.GetString(Data, 6070, 6)
    End Function

    ''' <summary>
    ''' Ends at 7792 + 20 = 7812.
    ''' </summary>
    Friend Shared Function TextAt7792Len20() As String
        Return TextEncoding.GetString(Data, 7792, 20)
    End Function

    ''' <summary>
    ''' Ends at 7438 + 40 = 7478.
    ''' </summary>
    Friend Shared Function TextAt7438Len40() As String
        Return TextEncoding.GetString(Data, 7438, 40)
    End Function

    ''' <summary>
    ''' Ends at 14640 + 26 = 14666.
    ''' </summary>
    Friend Shared Function TextAt14640Len26() As String
        Return TextEncoding.GetString(Data, 14640, 26)
    End Function

    ''' <summary>
    ''' Ends at 14074 + 16 = 14090, exactly where TextAt14090Len42 starts.
    ''' </summary>
    Friend Shared Function TextAt14074Len16() As String
        Return TextEncoding.GetString(Data, 14074, 16)
    End Function

    ''' <summary>
    ''' Starts at 13742, where TextAt13698Len44 ends (13698 + 44), and runs to 13758.
    ''' </summary>
    Friend Shared Function TextAt13742Len16() As String
        Return TextEncoding.GetString(Data, 13742, 16)
    End Function

    ''' <summary>
    ''' Ends at 38642 + 22 = 38664, exactly where TextAt38664Len14 starts.
    ''' </summary>
    Friend Shared Function TextAt38642Len22() As String
        Return TextEncoding.GetString(Data, 38642, 22)
    End Function

    ''' <summary>
    ''' Starts at 13184, where TextAt13026Len158 ends (13026 + 158), and runs to 13218.
    ''' </summary>
    Friend Shared Function TextAt13184Len34() As String
        Return TextEncoding.GetString(Data, 13184, 34)
    End Function

    ''' <summary>
    ''' This ends at 14872, the same end as TextAt14856Len16, and TextAt14872Len18 follows directly.
    ''' </summary>
    Friend Shared Function TextAt14854Len18() As String
        Return TextEncoding.GetString(Data, 14854, 18)
    End Function

    ''' <summary>
    ''' Ends at 41092 + 12 = 41104, exactly where TextAt41104Len50 starts.
    ''' </summary>
    Friend Shared Function TextAt41092Len12() As String
        Return TextEncoding.GetString(Data, 41092, 12)
    End Function

    ''' <summary>
    ''' Runs from 16610 to 16670, which is 118 bytes before TextAt16788Len60.
    ''' </summary>
    Friend Shared Function TextAt16610Len60() As String
        Return TextEncoding.GetString(Data, 16610, 60)
    End Function

    ''' <summary>
    ''' This ends at 11318 + 18 = 11336, the same end as TextAt11326Len10, so that entry is its last
    ''' 10 bytes.
    ''' </summary>
    Friend Shared Function TextAt11318Len18() As String
        Return TextEncoding.GetString(Data, 11318, 18)
    End Function

    ''' <summary>
    ''' Ends at 15408 + 12 = 15420, below TextAt15440Len50.
    ''' </summary>
    Friend Shared Function TextAt15408Len12() As String
        Return TextEncoding.GetString(Data, 15408, 12)
    End Function

    ''' <summary>
    ''' This is the last 10 bytes of TextAt11318Len18.
    ''' </summary>
    Friend Shared Function TextAt11326Len10() As String
        Return TextEncoding.GetString(Data, 11326, 10)
    End Function

    ''' <summary>
    ''' Ends at 15054 + 14 = 15068.
    ''' </summary>
    Friend Shared Function TextAt15054Len14() As String
        Return TextEncoding.GetString(Data, 15054, 14)
    End Function

    ''' <summary>
    ''' Ends at 19400 + 180 = 19580.
    ''' </summary>
    Friend Shared Function TextAt19400Len180() As String
        Return TextEncoding.GetString(Data, 19400, 180)
    End Function

    ''' <summary>
    ''' Ends at 49582 + 134 = 49716, exactly where TextAt49716Len88 starts.
    ''' </summary>
    Friend Shared Function TextAt49582Len134() As String
        Return TextEncoding.GetString(Data, 49582, 134)
    End Function

    ''' <summary>
    ''' This runs from 22804 to 22935, so TextAt22924Len6 lies inside it. TextAt22936Len32 starts
    ''' right after its last byte.
    ''' </summary>
    Friend Shared Function TextAt22804Len132() As String
        Return TextEncoding.GetString(Data, 22804, 132)
    End Function

    ''' <summary>
    ''' This ends at 20534, where TextAt20534Len72 starts.
    ''' </summary>
    Friend Shared Function TextAt20498Len36() As String
        Return TextEncoding.GetString(Data, 20498, 36)
    End Function

    ''' <summary>
    ''' This is the last 16 of the 18 bytes read by TextAt14854Len18.
    ''' </summary>
    Friend Shared Function TextAt14856Len16() As String
        Return TextEncoding.GetString(Data, 14856, 16)
    End Function

    ''' <summary>
    ''' This is the last 8 bytes of TextAt10270Len16.
    ''' </summary>
    Friend Shared Function TextAt10278Len8() As String
        Return TextEncoding.GetString(Data, 10278, 8)
    End Function

    ''' <summary>
    ''' This covers 22924 to 22929, inside TextAt22804Len132.
    ''' </summary>
    Friend Shared Function TextAt22924Len6() As String
        Return TextEncoding.GetString(Data, 22924, 6)
    End Function

    ''' <summary>
    ''' Ends at 74508 + 14 = 74522, where TextAt74522Len34 starts. Together the two read 74508 to
    ''' 74555 without a gap.
    ''' </summary>
    Friend Shared Function TextAt74508Len14() As String
        Return TextEncoding.GetString(Data, 74508, 14)
    End Function

    ''' <summary>
    ''' Ends at 27794 + 12 = 27806.
    ''' </summary>
    Friend Shared Function TextAt27794Len12() As String
        Return TextEncoding.GetString(Data, 27794, 12)
    End Function

    ''' <summary>
    ''' Ends at 40562 + 16 = 40578.
    ''' </summary>
    Friend Shared Function TextAt40562Len16() As String
        Return TextEncoding.GetString(Data, 40562, 16)
    End Function

    ''' <summary>
    ''' Ends at 27642 + 12 = 27654.
    ''' </summary>
    Friend Shared Function TextAt27642Len12() As String
        Return TextEncoding.GetString(Data, 27642, 12)
    End Function

    ''' <summary>
    ''' Starts at 27360, where TextAt27324Len36 ends (27324 + 36), and runs to 27420.
    ''' </summary>
    Friend Shared Function TextAt27360Len60() As String
        Return TextEncoding.GetString(Data, 27360, 60)
    End Function

    Friend Shared Function TextAt18656Len26() As String
        Return TextEncoding.GetString(Data, 18656, 26)
    End Function

    ''' <summary>
    ''' Ends at 26294 + 14 = 26308.
    ''' </summary>
    Friend Shared Function TextAt26294Len14() As String
        Return TextEncoding.GetString(Data, 26294, 14)
    End Function

    ''' <summary>
    ''' Ends at 40060 + 12 = 40072.
    ''' </summary>
    Friend Shared Function TextAt40060Len12() As String
        Return TextEncoding.GetString(Data, 40060, 12)
    End Function

    ''' <summary>
    ''' Ends at 39860 + 12 = 39872.
    ''' </summary>
    Friend Shared Function TextAt39860Len12() As String
        Return TextEncoding.GetString(Data, 39860, 12)
    End Function

    ''' <summary>
    ''' Ends at 39680 + 14 = 39694.
    ''' </summary>
    Friend Shared Function TextAt39680Len14() As String
        Return TextEncoding.GetString(Data, 39680, 14)
    End Function

    ''' <summary>
    ''' Runs to 39448 + 82 = 39530.
    ''' </summary>
    Friend Shared Function TextAt39448Len82() As String
        Return TextEncoding.GetString(Data, 39448, 82)
    End Function

    ''' <summary>
    ''' Runs to 38342 + 104 = 38446, which is 38 bytes before TextAt38484Len12.
    ''' </summary>
    Friend Shared Function TextAt38342Len104() As String
        Return TextEncoding.GetString(Data, 38342, 104)
    End Function

    ''' <summary>
    ''' Ends at 36900 + 54 = 36954.
    ''' </summary>
    Friend Shared Function TextAt36900Len54() As String
        Return TextEncoding.GetString(Data, 36900, 54)
    End Function

    ''' <summary>
    ''' Ends at 60430 + 82 = 60512.
    ''' </summary>
    Friend Shared Function TextAt60430Len82() As String
        Return TextEncoding.GetString(Data, 60430, 82)
    End Function

    ''' <summary>
    ''' Ends at 34724 + 218 = 34942.
    ''' </summary>
    Friend Shared Function TextAt34724Len218() As String
        Return TextEncoding.GetString(Data, 34724, 218)
    End Function

    ''' <summary>
    ''' Ends at 55788 + 62 = 55850.
    ''' </summary>
    Friend Shared Function TextAt55788Len62() As String
        Return TextEncoding.GetString(Data, 55788, 62)
    End Function

    ''' <summary>
    ''' This ends at 30246, where TextAt30246Len42 starts.
    ''' </summary>
    Friend Shared Function TextAt30210Len36() As String
        Return TextEncoding.GetString(Data, 30210, 36)
    End Function

    ''' <summary>
    ''' Ends at 29808 + 38 = 29846.
    ''' </summary>
    Friend Shared Function TextAt29808Len38() As String
        Return TextEncoding.GetString(Data, 29808, 38)
    End Function

    Friend Shared Function TextAt29266Len40() As String
        Return TextEncoding.GetString(Data, 29266, 40)
    End Function

    ''' <summary>
    ''' Ends at 28292 + 16 = 28308.
    ''' </summary>
    Friend Shared Function TextAt28292Len16() As String
        Return TextEncoding.GetString(Data, 28292, 16)
    End Function

    ''' <summary>
    ''' Ends at 52330 + 14 = 52344.
    ''' </summary>
    Friend Shared Function TextAt52330Len14() As String
        Return TextEncoding.GetString(Data, 52330, 14)
    End Function

    ''' <summary>
    ''' Ends at 40400 + 26 = 40426.
    ''' </summary>
    Friend Shared Function TextAt40400Len26() As String
        Return TextEncoding.GetString(Data, 40400, 26)
    End Function

    ''' <summary>
    ''' This ends at 2358 + 28 = 2386, where the two 2386 entries start. TextAt2382Len4 is its last
    ''' 4 bytes.
    ''' </summary>
    Friend Shared Function TextAt2358Len28() As String
        Return TextEncoding.GetString(Data, 2358, 28)
    End Function

    ''' <summary>
    ''' Starts at 43958, where TextAt43936Len22 ends (43936 + 22), and runs to 44184.
    ''' </summary>
    Friend Shared Function TextAt43958Len226() As String
        Return TextEncoding.GetString(Data, 43958, 226)
    End Function

    ''' <summary>
    ''' Ends at 72260 + 56 = 72316.
    ''' </summary>
    Friend Shared Function TextAt72260Len56() As String
        Return TextEncoding.GetString(Data, 72260, 56)
    End Function

    ''' <summary>
    ''' Ends at 45862 + 32 = 45894.
    ''' </summary>
    Friend Shared Function TextAt45862Len32() As String
        Return TextEncoding.GetString(Data, 45862, 32)
    End Function

    ''' <summary>
    ''' Ends at 44972 + 38 = 45010.
    ''' </summary>
    Friend Shared Function TextAt44972Len38() As String
        Return TextEncoding.GetString(Data, 44972, 38)
    End Function

    ''' <summary>
    ''' Ends at 65748 + 44 = 65792.
    ''' </summary>
    Friend Shared Function TextAt65748Len44() As String
        Return TextEncoding.GetString(Data, 65748, 44)
    End Function

    ''' <summary>
    ''' Ends at 45348 + 24 = 45372.
    ''' </summary>
    Friend Shared Function TextAt45348Len24() As String
        Return TextEncoding.GetString(Data, 45348, 24)
    End Function

    ''' <summary>
    ''' Starts 92 bytes after TextAt59544Len164 ends at 59708, and runs to 59830.
    ''' </summary>
    Friend Shared Function TextAt59800Len30() As String
        Return TextEncoding.GetString(Data, 59800, 30)
    End Function

    ''' <summary>
    ''' This reads bytes 55318 to 55321, the first 4 bytes of the range read by TextAt55318Len212.
    ''' Changing those bytes changes both texts.
    ''' </summary>
    Friend Shared Function TextAt55318Len4() As String
        Return TextEncoding.GetString(Data, 55318, 4)
    End Function

    ''' <summary>
    ''' Ends at 58930 + 26 = 58956, exactly where TextAt58956Len18 starts.
    ''' </summary>
    Friend Shared Function TextAt58930Len26() As String
        Return TextEncoding.GetString(Data, 58930, 26)
    End Function

    ''' <summary>
    ''' This ends at 55318 + 212 = 55530, exactly where TextAt55530Len92 begins. The ranges touch
    ''' but do not overlap, and one more byte here would take the first byte of that entry.
    ''' </summary>
    Friend Shared Function TextAt55318Len212() As String
        Return TextEncoding.GetString(Data, 55318, 212)
    End Function

    ''' <summary>
    ''' Ends at 52002 + 16 = 52018.
    ''' </summary>
    Friend Shared Function TextAt52002Len16() As String
        Return TextEncoding.GetString(Data, 52002, 16)
    End Function

    ''' <summary>
    ''' Covers 448 to 463, so TextAt458Len6 (458 to 463) is its last 6 bytes and both end at 464.
    ''' </summary>
    Friend Shared Function TextAt448Len16() As String
        Return TextEncoding.GetString(Data, 448, 16)
    End Function

    ''' <summary>
    ''' Ends at 51672 + 20 = 51692.
    ''' </summary>
    Friend Shared Function TextAt51672Len20() As String
        Return TextEncoding.GetString(Data, 51672, 20)
    End Function

    ''' <summary>
    ''' Ends at 18950 + 18 = 18968, which is 10 bytes before TextAt18978Len28.
    ''' </summary>
    Friend Shared Function TextAt18950Len18() As String
        Return TextEncoding.GetString(Data, 18950, 18)
    End Function

    ''' <summary>
    ''' This shares its start with TextAt51380Len24. Its 38 bytes run to 51418, and the first 24 of
    ''' them are the whole of that shorter entry.
    ''' </summary>
    Friend Shared Function TextAt51380Len38() As String
        Return TextEncoding.GetString(Data, 51380, 38)
    End Function

    ''' <summary>
    ''' Ends at 1080 + 38 = 1118.
    ''' </summary>
    Friend Shared Function TextAt1080Len38() As String
        Return TextEncoding.GetString(Data, 1080, 38)
    End Function

    ''' <summary>
    ''' Ends at 56712 + 16 = 56728.
    ''' </summary>
    Friend Shared Function TextAt56712Len16() As String
        Return TextEncoding.GetString(Data, 56712, 16)
    End Function

    ''' <summary>
    ''' Ends at 2488 + 14 = 2502, which is 12 bytes before TextAt2358Len156 ends at 2514.
    ''' </summary>
    Friend Shared Function TextAt2488Len14() As String
        Return TextEncoding.GetString(Data, 2488, 14)
    End Function

    ''' <summary>
    ''' Ends at 50332 + 14 = 50346, exactly where TextAt50346Len82 starts.
    ''' </summary>
    Friend Shared Function TextAt50332Len14() As String
        Return TextEncoding.GetString(Data, 50332, 14)
    End Function

    ''' <summary>
    ''' Ends at 174 + 12 = 186.
    ''' </summary>
    Friend Shared Function TextAt174Len12() As String
        Return TextEncoding.GetString(Data, 174, 12)
    End Function

    ''' <summary>
    ''' Starts at 50090, where TextAt50040Len50 ends (50040 + 50), and runs to 50116.
    ''' </summary>
    Friend Shared Function TextAt50090Len26() As String
        Return TextEncoding.GetString(Data, 50090, 26)
    End Function

    ''' <summary>
    ''' The range 3402 to 3425 lies inside both 3376 entries, so a change to these bytes shows up in
    ''' three texts.
    ''' </summary>
    Friend Shared Function TextAt3402Len24() As String
        Return TextEncoding.GetString(Data, 3402, 24)
    End Function

    ''' <summary>
    ''' This shares its start with TextAt12386Len40, and its 12 bytes are the first 12 of that
    ''' entry.
    ''' </summary>
    Friend Shared Function TextAt12386Len12() As String
        Return TextEncoding.GetString(Data, 12386, 12)
    End Function

    ''' <summary>
    ''' Starts 18 bytes after TextAt49716Len88 ends at 49804, and runs to 49842.
    ''' </summary>
    Friend Shared Function TextAt49822Len20() As String
        Return TextEncoding.GetString(Data, 49822, 20)
    End Function

    ''' <summary>
    ''' Ends at 48782 + 226 = 49008.
    ''' </summary>
    Friend Shared Function TextAt48782Len226() As String
        Return TextEncoding.GetString(Data, 48782, 226)
    End Function

    ''' <summary>
    ''' Ends at 8594 + 14 = 8608.
    ''' </summary>
    Friend Shared Function TextAt8594Len14() As String
        Return TextEncoding.GetString(Data, 8594, 14)
    End Function

    ''' <summary>
    ''' Ends at 56328 + 44 = 56372.
    ''' </summary>
    Friend Shared Function TextAt56328Len44() As String
        Return TextEncoding.GetString(Data, 56328, 44)
    End Function

    ''' <summary>
    ''' This shares its start with TextAt2386Len22 and reads 2 bytes fewer, so it ends at 2406
    ''' instead of 2408.
    ''' </summary>
    Friend Shared Function TextAt2386Len20() As String
        Return TextEncoding.GetString(Data, 2386, 20)
    End Function

    ''' <summary>
    ''' Ends at 58592 + 116 = 58708.
    ''' </summary>
    Friend Shared Function TextAt58592Len116() As String
        Return TextEncoding.GetString(Data, 58592, 116)
    End Function

    ''' <summary>
    ''' This begins at 14872, where the two entries above end, and ends at 14890, where
    ''' TextAt14890Len36 begins. Both of its edges therefore touch other entries.
    ''' </summary>
    Friend Shared Function TextAt14872Len18() As String
        Return TextEncoding.GetString(Data, 14872, 18)
    End Function

    ''' <summary>
    ''' Covers 2416 to 2431. The 6 bytes from 2410 to 2415, between this entry and TextAt2408Len2,
    ''' are read only by TextAt2358Len156.
    ''' </summary>
    Friend Shared Function TextAt2416Len16() As String
        Return TextEncoding.GetString(Data, 2416, 16)
    End Function

    ''' <summary>
    ''' These 24 bytes are the first 24 of the range read by TextAt51380Len38.
    ''' </summary>
    Friend Shared Function TextAt51380Len24() As String
        Return TextEncoding.GetString(Data, 51380, 24)
    End Function

    ''' <summary>
    ''' Ends at 60694 + 50 = 60744.
    ''' </summary>
    Friend Shared Function TextAt60694Len50() As String
        Return TextEncoding.GetString(Data, 60694, 50)
    End Function

    ''' <summary>
    ''' This ends at 2386 + 22 = 2408, where TextAt2408Len2 begins. The whole range also lies inside
    ''' TextAt2358Len156, which runs to 2514.
    ''' </summary>
    Friend Shared Function TextAt2386Len22() As String
        Return TextEncoding.GetString(Data, 2386, 22)
    End Function

    ''' <summary>
    ''' This covers 14220 to 14273, and TextAt14236Len30 (14236 to 14265) lies inside it.
    ''' </summary>
    Friend Shared Function TextAt14220Len54() As String
        Return TextEncoding.GetString(Data, 14220, 54)
    End Function

    ''' <summary>
    ''' Runs to 64908 + 62 = 64970, which is 26 bytes before TextAt64996Len40.
    ''' </summary>
    Friend Shared Function TextAt64908Len62() As String
        Return TextEncoding.GetString(Data, 64908, 62)
    End Function

    ''' <summary>
    ''' This ends at 5070, the same end as TextAt5050Len20, which is its last 20 bytes.
    ''' </summary>
    Friend Shared Function TextAt5042Len28() As String
        Return TextEncoding.GetString(Data, 5042, 28)
    End Function

    ''' <summary>
    ''' Ends at 64320 + 130 = 64450.
    ''' </summary>
    Friend Shared Function TextAt64320Len130() As String
        Return TextEncoding.GetString(Data, 64320, 130)
    End Function

    ''' <summary>
    ''' Runs to 61920 + 12 = 61932.
    ''' </summary>
    Friend Shared Function TextAt61920Len12() As String
        Return TextEncoding.GetString(Data, 61920, 12)
    End Function

    ''' <summary>
    ''' Ends at 68398 + 50 = 68448.
    ''' </summary>
    Friend Shared Function TextAt68398Len50() As String
        Return TextEncoding.GetString(Data, 68398, 50)
    End Function

    ''' <summary>
    ''' Ends at 47096 + 38 = 47134.
    ''' </summary>
    Friend Shared Function TextAt47096Len38() As String
        Return TextEncoding.GetString(Data, 47096, 38)
    End Function

    ''' <summary>
    ''' Ends at 67580 + 36 = 67616, where TextAt67616Len36 starts. The two equal-length ranges run
    ''' back to back to 67652.
    ''' </summary>
    Friend Shared Function TextAt67580Len36() As String
        Return TextEncoding.GetString(Data, 67580, 36)
    End Function

    ''' <summary>
    ''' Ends at 66692 + 30 = 66722, which is 12 bytes before TextAt66734Len46.
    ''' </summary>
    Friend Shared Function TextAt66692Len30() As String
        Return TextEncoding.GetString(Data, 66692, 30)
    End Function

    ''' <summary>
    ''' Ends at 69840 + 34 = 69874.
    ''' </summary>
    Friend Shared Function TextAt69840Len34() As String
        Return TextEncoding.GetString(Data, 69840, 34)
    End Function

    ''' <summary>
    ''' Starts at 22064, where TextAt21990Len74 ends (21990 + 74), and runs to 22086.
    ''' </summary>
    Friend Shared Function TextAt22064Len22() As String
        Return TextEncoding.GetString(Data, 22064, 22)
    End Function

    ''' <summary>
    ''' Ends at 68918 + 24 = 68942.
    ''' </summary>
    Friend Shared Function TextAt68918Len24() As String
        Return TextEncoding.GetString(Data, 68918, 24)
    End Function

    ''' <summary>
    ''' Ends at 9344 + 44 = 9388.
    ''' </summary>
    Friend Shared Function TextAt9344Len44() As String
        Return TextEncoding.GetString(Data, 9344, 44)
    End Function

    ''' <summary>
    ''' Ends at 8640 + 92 = 8732.
    ''' </summary>
    Friend Shared Function TextAt8640Len92() As String
        Return TextEncoding.GetString(Data, 8640, 92)
    End Function

    ''' <summary>
    ''' Covers 7194 to 7277, so TextAt7268Len6 (7268 to 7273) lies inside it, and edits there change
    ''' both texts.
    ''' </summary>
    Friend Shared Function TextAt7194Len84() As String
        Return TextEncoding.GetString(Data, 7194, 84)
    End Function

    ''' <summary>
    ''' This covers 5014 to 5135, so TextAt5042Len28 and TextAt5050Len20 lie inside it. Both of
    ''' those end at 5070.
    ''' </summary>
    Friend Shared Function TextAt5014Len122() As String
        Return TextEncoding.GetString(Data, 5014, 122)
    End Function

    ''' <summary>
    ''' This covers 2358 to 2513, so it contains every entry from 2358 to 2513: the 2382, 2386,
    ''' 2408, 2416 and 2488 slices all sit inside it. Editing bytes anywhere in that range changes
    ''' this text as well.
    ''' </summary>
    Friend Shared Function TextAt2358Len156() As String
        Return TextEncoding.GetString(Data, 2358, 156)
    End Function

    Friend Shared Function TextAt118Len24() As String
        Return TextEncoding.GetString(Data, 118, 24)
    End Function

    ''' <summary>
    ''' This slice has the highest end in the table, 74832 + 158 = 74990, which sets the minimum
    ''' length of Data.
    ''' </summary>
    Friend Shared Function TextAt74832Len158() As String
        Return TextEncoding.GetString(Data, 74832, 158)
    End Function

    ''' <summary>
    ''' This is the last 24 bytes of TextAt22936Len32.
    ''' </summary>
    Friend Shared Function TextAt22944Len24() As String
        Return TextEncoding.GetString(Data, 22944, 24)
    End Function

    ''' <summary>
    ''' Ends at 71742 + 20 = 71762.
    ''' </summary>
    Friend Shared Function TextAt71742Len20() As String
        Return TextEncoding.GetString(Data, 71742, 20)
    End Function

    Friend Shared Function TextAt71388Len64() As String
        Return TextEncoding.GetString(Data, 71388, 64)
    End Function

    ''' <summary>
    ''' Ends at 51350 + 22 = 51372, which is 8 bytes before the two 51380 entries begin.
    ''' </summary>
    Friend Shared Function TextAt51350Len22() As String
        Return TextEncoding.GetString(Data, 51350, 22)
    End Function

    ''' <summary>
    ''' This shares its start with TextAt16848Len44. Its 28 bytes are the first 28 of that entry's
    ''' 44.
    ''' </summary>
    Friend Shared Function TextAt16848Len28() As String
        Return TextEncoding.GetString(Data, 16848, 28)
    End Function

    ''' <summary>
    ''' This shares its start with TextAt11216Len34. It ends at 11234, while the longer entry runs
    ''' to 11250.
    ''' </summary>
    Friend Shared Function TextAt11216Len18() As String
        Return TextEncoding.GetString(Data, 11216, 18)
    End Function

    ''' <summary>
    ''' This is the first 18 bytes of TextAt11410Len68.
    ''' </summary>
    Friend Shared Function TextAt11410Len18() As String
        Return TextEncoding.GetString(Data, 11410, 18)
    End Function

    ''' <summary>
    ''' Ends at 18868 + 50 = 18918.
    ''' </summary>
    Friend Shared Function TextAt18868Len50() As String
        Return TextEncoding.GetString(Data, 18868, 50)
    End Function

    ''' <summary>
    ''' Ends at 17998 + 54 = 18052.
    ''' </summary>
    Friend Shared Function TextAt17998Len54() As String
        Return TextEncoding.GetString(Data, 17998, 54)
    End Function

    ''' <summary>
    ''' Ends at 16994 + 16 = 17010.
    ''' </summary>
    Friend Shared Function TextAt16994Len16() As String
        Return TextEncoding.GetString(Data, 16994, 16)
    End Function

    ''' <summary>
    ''' This contains TextAt16848Len28 as its first 28 bytes.
    ''' </summary>
    Friend Shared Function TextAt16848Len44() As String
        Return TextEncoding.GetString(Data, 16848, 44)
    End Function

    ''' <summary>
    ''' The first 18 of these 34 bytes are the whole of TextAt11216Len18.
    ''' </summary>
    Friend Shared Function TextAt11216Len34() As String
        Return TextEncoding.GetString(Data, 11216, 34)
    End Function

    ''' <summary>
    ''' Ends at 15440 + 50 = 15490, exactly where TextAt15490Len46 starts.
    ''' </summary>
    Friend Shared Function TextAt15440Len50() As String
        Return TextEncoding.GetString(Data, 15440, 50)
    End Function

    ''' <summary>
    ''' Runs to 14890 + 36 = 14926.
    ''' </summary>
    Friend Shared Function TextAt14890Len36() As String
        Return TextEncoding.GetString(Data, 14890, 36)
    End Function

    ''' <summary>
    ''' Ends at 11696 + 26 = 11722, which is 4 bytes before TextAt11650Len76 ends at 11726.
    ''' </summary>
    Friend Shared Function TextAt11696Len26() As String
        Return TextEncoding.GetString(Data, 11696, 26)
    End Function

    ''' <summary>
    ''' Ends at 13786 + 62 = 13848, which is 28 bytes after TextAt13742Len16 ends.
    ''' </summary>
    Friend Shared Function TextAt13786Len62() As String
        Return TextEncoding.GetString(Data, 13786, 62)
    End Function

    ''' <summary>
    ''' Ends at 12894 + 30 = 12924.
    ''' </summary>
    Friend Shared Function TextAt12894Len30() As String
        Return TextEncoding.GetString(Data, 12894, 30)
    End Function

    ''' <summary>
    ''' This ends at 12386, the same end as TextAt12360Len26, and both 12386 entries start there.
    ''' </summary>
    Friend Shared Function TextAt12350Len36() As String
        Return TextEncoding.GetString(Data, 12350, 36)
    End Function

    ''' <summary>
    ''' This is the last 26 bytes of TextAt12350Len36.
    ''' </summary>
    Friend Shared Function TextAt12360Len26() As String
        Return TextEncoding.GetString(Data, 12360, 26)
    End Function

    ''' <summary>
    ''' Ends at 11110 + 52 = 11162.
    ''' </summary>
    Friend Shared Function TextAt11110Len52() As String
        Return TextEncoding.GetString(Data, 11110, 52)
    End Function

    ''' <summary>
    ''' Ends at 10532 + 36 = 10568.
    ''' </summary>
    Friend Shared Function TextAt10532Len36() As String
        Return TextEncoding.GetString(Data, 10532, 36)
    End Function

    ''' <summary>
    ''' Ends at 9946 + 20 = 9966.
    ''' </summary>
    Friend Shared Function TextAt9946Len20() As String
        Return TextEncoding.GetString(Data, 9946, 20)
    End Function

    ''' <summary>
    ''' Ends at 64996 + 40 = 65036.
    ''' </summary>
    Friend Shared Function TextAt64996Len40() As String
        Return TextEncoding.GetString(Data, 64996, 40)
    End Function

    ''' <summary>
    ''' Ends at 66734 + 46 = 66780.
    ''' </summary>
    Friend Shared Function TextAt66734Len46() As String
        Return TextEncoding.GetString(Data, 66734, 46)
    End Function

    ''' <summary>
    ''' Ends at 22242 + 10 = 22252, which is 12 bytes before TextAt22264Len118 starts.
    ''' </summary>
    Friend Shared Function TextAt22242Len10() As String
        Return TextEncoding.GetString(Data, 22242, 10)
    End Function

    ''' <summary>
    ''' Ends at 72594 + 34 = 72628.
    ''' </summary>
    Friend Shared Function TextAt72594Len34() As String
        Return TextEncoding.GetString(Data, 72594, 34)
    End Function

    ''' <summary>
    ''' Ends at 71866 + 34 = 71900.
    ''' </summary>
    Friend Shared Function TextAt71866Len34() As String
        Return TextEncoding.GetString(Data, 71866, 34)
    End Function

    ''' <summary>
    ''' Ends at 47746 + 68 = 47814.
    ''' </summary>
    Friend Shared Function TextAt47746Len68() As String
        Return TextEncoding.GetString(Data, 47746, 68)
    End Function

    Friend Shared Function TextAt21990Len74() As String
        Return TextEncoding.GetString(Data, 21990, 74)
    End Function

    ''' <summary>
    ''' This runs to 11410 + 68 = 11478. It contains TextAt11410Len18 at its start and
    ''' TextAt11470Len8 at its end.
    ''' </summary>
    Friend Shared Function TextAt11410Len68() As String
        Return TextEncoding.GetString(Data, 11410, 68)
    End Function

    ''' <summary>
    ''' Starts 28 bytes after TextAt53592Len178 ends at 53770, and runs to 53856.
    ''' </summary>
    Friend Shared Function TextAt53798Len58() As String
        Return TextEncoding.GetString(Data, 53798, 58)
    End Function

    Friend Shared Function TextAt29306Len30() As String
        Return TextEncoding.GetString(Data, 29306, 30)
    End Function

    ''' <summary>
    ''' Ends at 52208 + 38 = 52246.
    ''' </summary>
    Friend Shared Function TextAt52208Len38() As String
        Return TextEncoding.GetString(Data, 52208, 38)
    End Function

    ''' <summary>
    ''' Ends at 62764 + 22 = 62786, exactly where TextAt62786Len22 starts.
    ''' </summary>
    Friend Shared Function TextAt62764Len22() As String
        Return TextEncoding.GetString(Data, 62764, 22)
    End Function

    ''' <summary>
    ''' Ends at 36320 + 24 = 36344.
    ''' </summary>
    Friend Shared Function TextAt36320Len24() As String
        Return TextEncoding.GetString(Data, 36320, 24)
    End Function

    Friend Shared Function TextAt36006Len16() As String
        Return TextEncoding.GetString(Data, 36006, 16)
    End Function

    ''' <summary>
    ''' Ends at 1826 + 4 = 1830. At 4 bytes it is one of the shortest slices here.
    ''' </summary>
    Friend Shared Function TextAt1826Len4() As String
        Return TextEncoding.GetString(Data, 1826, 4)
    End Function

    ''' <summary>
    ''' Starts 12 bytes after TextAt35526Len198 ends at 35724, and runs to 35772.
    ''' </summary>
    Friend Shared Function TextAt35736Len36() As String
        Return TextEncoding.GetString(Data, 35736, 36)
    End Function

    ''' <summary>
    ''' Ends at 1134 + 16 = 1150.
    ''' </summary>
    Friend Shared Function TextAt1134Len16() As String
        Return TextEncoding.GetString(Data, 1134, 16)
    End Function

    ''' <summary>
    ''' Ends at 34496 + 52 = 34548, exactly where TextAt34548Len62 starts.
    ''' </summary>
    Friend Shared Function TextAt34496Len52() As String
        Return TextEncoding.GetString(Data, 34496, 52)
    End Function

    ''' <summary>
    ''' Ends at 33990 + 46 = 34036.
    ''' </summary>
    Friend Shared Function TextAt33990Len46() As String
        Return TextEncoding.GetString(Data, 33990, 46)
    End Function

    Friend Shared Function TextAt32478Len38() As String
        Return TextEncoding.GetString(Data, 32478, 38)
    End Function

    ''' <summary>
    ''' Ends at 32192 + 32 = 32224.
    ''' </summary>
    Friend Shared Function TextAt32192Len32() As String
        Return TextEncoding.GetString(Data, 32192, 32)
    End Function

    ''' <summary>
    ''' Ends at 31800 + 44 = 31844.
    ''' </summary>
    Friend Shared Function TextAt31800Len44() As String
        Return TextEncoding.GetString(Data, 31800, 44)
    End Function

    ''' <summary>
    ''' Ends at 30746 + 32 = 30778.
    ''' </summary>
    Friend Shared Function TextAt30746Len32() As String
        Return TextEncoding.GetString(Data, 30746, 32)
    End Function

    ''' <summary>
    ''' Runs to 30332 + 44 = 30376.
    ''' </summary>
    Friend Shared Function TextAt30332Len44() As String
        Return TextEncoding.GetString(Data, 30332, 44)
    End Function

    ''' <summary>
    ''' This ends at 9608 + 42 = 9650, the same end as TextAt9630Len20, which is its last 20 bytes.
    ''' </summary>
    Friend Shared Function TextAt9608Len42() As String
        Return TextEncoding.GetString(Data, 9608, 42)
    End Function

    ''' <summary>
    ''' This ends at 29266, where TextAt29266Len40 starts. That entry ends at 29306, where
    ''' TextAt29306Len30 starts.
    ''' </summary>
    Friend Shared Function TextAt29228Len38() As String
        Return TextEncoding.GetString(Data, 29228, 38)
    End Function

    ''' <summary>
    ''' Ends at 55090 + 40 = 55130.
    ''' </summary>
    Friend Shared Function TextAt55090Len40() As String
        Return TextEncoding.GetString(Data, 55090, 40)
    End Function

    ''' <summary>
    ''' Ends at 27684 + 34 = 27718, exactly where TextAt27718Len20 starts.
    ''' </summary>
    Friend Shared Function TextAt27684Len34() As String
        Return TextEncoding.GetString(Data, 27684, 34)
    End Function

    ''' <summary>
    ''' Ends at 27056 + 70 = 27126.
    ''' </summary>
    Friend Shared Function TextAt27056Len70() As String
        Return TextEncoding.GetString(Data, 27056, 70)
    End Function

    Friend Shared Function TextAt13698Len44() As String
        Return TextEncoding.GetString(Data, 13698, 44)
    End Function

    ''' <summary>
    ''' Ends at 51074 + 24 = 51098.
    ''' </summary>
    Friend Shared Function TextAt51074Len24() As String
        Return TextEncoding.GetString(Data, 51074, 24)
    End Function

    Friend Shared Function TextAt21444Len36() As String
        Return TextEncoding.GetString(Data, 21444, 36)
    End Function

    ''' <summary>
    ''' This is the last 42 bytes of TextAt17628Len52.
    ''' </summary>
    Friend Shared Function TextAt17638Len42() As String
        Return TextEncoding.GetString(Data, 17638, 42)
    End Function

    ''' <summary>
    ''' Ends at 23976 + 36 = 24012.
    ''' </summary>
    Friend Shared Function TextAt23976Len36() As String
        Return TextEncoding.GetString(Data, 23976, 36)
    End Function

    ''' <summary>
    ''' Ends at 23328 + 16 = 23344.
    ''' </summary>
    Friend Shared Function TextAt23328Len16() As String
        Return TextEncoding.GetString(Data, 23328, 16)
    End Function

    ''' <summary>
    ''' Runs to 22968 + 6 = 22974.
    ''' </summary>
    Friend Shared Function TextAt22968Len6() As String
        Return TextEncoding.GetString(Data, 22968, 6)
    End Function

    ''' <summary>
    ''' This ends at 2386, the same end as TextAt2358Len28, so it is that slice's last 4 bytes.
    ''' </summary>
    Friend Shared Function TextAt2382Len4() As String
        Return TextEncoding.GetString(Data, 2382, 4)
    End Function

    ''' <summary>
    ''' Starts 14 bytes after TextAt2902Len278 ends at 3180, and runs to 3202.
    ''' </summary>
    Friend Shared Function TextAt3194Len8() As String
        Return TextEncoding.GetString(Data, 3194, 8)
    End Function

    ''' <summary>
    ''' At 2 bytes this is the smallest slice in the table. It lies inside TextAt2358Len156, which
    ''' covers 2358 to 2513.
    ''' </summary>
    Friend Shared Function TextAt2408Len2() As String
        Return TextEncoding.GetString(Data, 2408, 2)
    End Function

    ''' <summary>
    ''' This ends at 30332, where TextAt30332Len44 starts.
    ''' </summary>
    Friend Shared Function TextAt30298Len34() As String
        Return TextEncoding.GetString(Data, 30298, 34)
    End Function

    ''' <summary>
    ''' This ends at 22968, the same end as TextAt22944Len24, and TextAt22968Len6 starts there.
    ''' </summary>
    Friend Shared Function TextAt22936Len32() As String
        Return TextEncoding.GetString(Data, 22936, 32)
    End Function

    ''' <summary>
    ''' This ends at 61920, where TextAt61920Len12 starts.
    ''' </summary>
    Friend Shared Function TextAt61904Len16() As String
        Return TextEncoding.GetString(Data, 61904, 16)
    End Function

    ''' <summary>
    ''' Ends at 15092 + 42 = 15134.
    ''' </summary>
    Friend Shared Function TextAt15092Len42() As String
        Return TextEncoding.GetString(Data, 15092, 42)
    End Function

    ''' <summary>
    ''' Starts at 42362, where TextAt42326Len36 ends (42326 + 36), and runs to 42520.
    ''' </summary>
    Friend Shared Function TextAt42362Len158() As String
        Return TextEncoding.GetString(Data, 42362, 158)
    End Function

    ''' <summary>
    ''' Runs to 40146 + 122 = 40268.
    ''' </summary>
    Friend Shared Function TextAt40146Len122() As String
        Return TextEncoding.GetString(Data, 40146, 122)
    End Function

    ''' <summary>
    ''' Ends at 38538 + 54 = 38592.
    ''' </summary>
    Friend Shared Function TextAt38538Len54() As String
        Return TextEncoding.GetString(Data, 38538, 54)
    End Function

    ''' <summary>
    ''' Ends at 64774 + 42 = 64816.
    ''' </summary>
    Friend Shared Function TextAt64774Len42() As String
        Return TextEncoding.GetString(Data, 64774, 42)
    End Function

    ''' <summary>
    ''' This ends at 71388, where TextAt71388Len64 starts. That entry ends at 71452, where
    ''' TextAt71452Len90 starts, so the three ranges are back to back.
    ''' </summary>
    Friend Shared Function TextAt71372Len16() As String
        Return TextEncoding.GetString(Data, 71372, 16)
    End Function

    ''' <summary>
    ''' Ends at 17126 + 34 = 17160.
    ''' </summary>
    Friend Shared Function TextAt17126Len34() As String
        Return TextEncoding.GetString(Data, 17126, 34)
    End Function

    ''' <summary>
    ''' Ends at 37864 + 32 = 37896.
    ''' </summary>
    Friend Shared Function TextAt37864Len32() As String
        Return TextEncoding.GetString(Data, 37864, 32)
    End Function

    ''' <summary>
    ''' Ends at 37646 + 56 = 37702.
    ''' </summary>
    Friend Shared Function TextAt37646Len56() As String
        Return TextEncoding.GetString(Data, 37646, 56)
    End Function

    ''' <summary>
    ''' Ends at 61498 + 48 = 61546.
    ''' </summary>
    Friend Shared Function TextAt61498Len48() As String
        Return TextEncoding.GetString(Data, 61498, 48)
    End Function

    ''' <summary>
    ''' This is the first 104 bytes of TextAt57166Len218.
    ''' </summary>
    Friend Shared Function TextAt57166Len104() As String
        Return TextEncoding.GetString(Data, 57166, 104)
    End Function

    ''' <summary>
    ''' Ends at 59544 + 164 = 59708.
    ''' </summary>
    Friend Shared Function TextAt59544Len164() As String
        Return TextEncoding.GetString(Data, 59544, 164)
    End Function

    ''' <summary>
    ''' Runs to 57166 + 218 = 57384, which is 114 bytes past the end of the shorter 57166 entry at
    ''' 57270.
    ''' </summary>
    Friend Shared Function TextAt57166Len218() As String
        Return TextEncoding.GetString(Data, 57166, 218)
    End Function

    ''' <summary>
    ''' Ends at 74142 + 14 = 74156.
    ''' </summary>
    Friend Shared Function TextAt74142Len14() As String
        Return TextEncoding.GetString(Data, 74142, 14)
    End Function

    Friend Shared Function TextAt73582Len18() As String
        Return TextEncoding.GetString(Data, 73582, 18)
    End Function

    ''' <summary>
    ''' Covers 53592 to 53769, so TextAt53716Len8 (53716 to 53723) lies inside it.
    ''' </summary>
    Friend Shared Function TextAt53592Len178() As String
        Return TextEncoding.GetString(Data, 53592, 178)
    End Function

    ''' <summary>
    ''' Ends at 50820 + 182 = 51002, exactly where TextAt51002Len38 starts.
    ''' </summary>
    Friend Shared Function TextAt50820Len182() As String
        Return TextEncoding.GetString(Data, 50820, 182)
    End Function

    ''' <summary>
    ''' Ends at 48078 + 128 = 48206.
    ''' </summary>
    Friend Shared Function TextAt48078Len128() As String
        Return TextEncoding.GetString(Data, 48078, 128)
    End Function

    ''' <summary>
    ''' Ends at 46588 + 174 = 46762.
    ''' </summary>
    Friend Shared Function TextAt46588Len174() As String
        Return TextEncoding.GetString(Data, 46588, 174)
    End Function

    ''' <summary>
    ''' Ends at 43560 + 42 = 43602.
    ''' </summary>
    Friend Shared Function TextAt43560Len42() As String
        Return TextEncoding.GetString(Data, 43560, 42)
    End Function

    ''' <summary>
    ''' Ends at 43032 + 36 = 43068.
    ''' </summary>
    Friend Shared Function TextAt43032Len36() As String
        Return TextEncoding.GetString(Data, 43032, 36)
    End Function

    ''' <summary>
    ''' Ends at 45068 + 16 = 45084.
    ''' </summary>
    Friend Shared Function TextAt45068Len16() As String
        Return TextEncoding.GetString(Data, 45068, 16)
    End Function

    ''' <summary>
    ''' This shares its start with TextAt3376Len270 and ends at 3474. TextAt3402Len24 lies inside
    ''' it.
    ''' </summary>
    Friend Shared Function TextAt3376Len98() As String
        Return TextEncoding.GetString(Data, 3376, 98)
    End Function

    Friend Shared Function TextAt13026Len158() As String
        Return TextEncoding.GetString(Data, 13026, 158)
    End Function

    ''' <summary>
    ''' This starts where TextAt10270Len16 and TextAt10278Len8 both end.
    ''' </summary>
    Friend Shared Function TextAt10286Len212() As String
        Return TextEncoding.GetString(Data, 10286, 212)
    End Function

    ''' <summary>
    ''' Ends at 6296 + 160 = 6456.
    ''' </summary>
    Friend Shared Function TextAt6296Len160() As String
        Return TextEncoding.GetString(Data, 6296, 160)
    End Function

    ''' <summary>
    ''' This covers 3376 to 3645, so TextAt3402Len24, TextAt3498Len24 and TextAt3572Len8 all lie
    ''' inside it. It ends exactly where TextAt3646Len30 begins.
    ''' </summary>
    Friend Shared Function TextAt3376Len270() As String
        Return TextEncoding.GetString(Data, 3376, 270)
    End Function

    ''' <summary>
    ''' Ends at 73266 + 16 = 73282, which is 8 bytes before TextAt73290Len52 starts.
    ''' </summary>
    Friend Shared Function TextAt73266Len16() As String
        Return TextEncoding.GetString(Data, 73266, 16)
    End Function

    ''' <summary>
    ''' Ends at 73170 + 18 = 73188.
    ''' </summary>
    Friend Shared Function TextAt73170Len18() As String
        Return TextEncoding.GetString(Data, 73170, 18)
    End Function

    ''' <summary>
    ''' Ends at 72918 + 104 = 73022.
    ''' </summary>
    Friend Shared Function TextAt72918Len104() As String
        Return TextEncoding.GetString(Data, 72918, 104)
    End Function

    ''' <summary>
    ''' Ends at 71796 + 50 = 71846.
    ''' </summary>
    Friend Shared Function TextAt71796Len50() As String
        Return TextEncoding.GetString(Data, 71796, 50)
    End Function

    ''' <summary>
    ''' Ends at 70456 + 52 = 70508.
    ''' </summary>
    Friend Shared Function TextAt70456Len52() As String
        Return TextEncoding.GetString(Data, 70456, 52)
    End Function

    ''' <summary>
    ''' Ends at 25182 + 166 = 25348.
    ''' </summary>
    Friend Shared Function TextAt25182Len166() As String
        Return TextEncoding.GetString(Data, 25182, 166)
    End Function

    ''' <summary>
    ''' Ends at 67226 + 82 = 67308.
    ''' </summary>
    Friend Shared Function TextAt67226Len82() As String
        Return TextEncoding.GetString(Data, 67226, 82)
    End Function

    ''' <summary>
    ''' Ends at 53716 + 8 = 53724, which is 46 bytes before the enclosing TextAt53592Len178 ends.
    ''' </summary>
    Friend Shared Function TextAt53716Len8() As String
        Return TextEncoding.GetString(Data, 53716, 8)
    End Function

    ''' <summary>
    ''' Ends at 65406 + 46 = 65452.
    ''' </summary>
    Friend Shared Function TextAt65406Len46() As String
        Return TextEncoding.GetString(Data, 65406, 46)
    End Function

    ''' <summary>
    ''' Ends at 64488 + 32 = 64520.
    ''' </summary>
    Friend Shared Function TextAt64488Len32() As String
        Return TextEncoding.GetString(Data, 64488, 32)
    End Function

    ''' <summary>
    ''' Covers 3498 to 3521, past the end of TextAt3376Len98 at 3474, so TextAt3376Len270 is the
    ''' only other entry that reads these bytes.
    ''' </summary>
    Friend Shared Function TextAt3498Len24() As String
        Return TextEncoding.GetString(Data, 3498, 24)
    End Function

    ''' <summary>
    ''' Ends at 63796 + 40 = 63836.
    ''' </summary>
    Friend Shared Function TextAt63796Len40() As String
        Return TextEncoding.GetString(Data, 63796, 40)
    End Function

    ''' <summary>
    ''' Runs to 62786 + 22 = 62808, which is 32 bytes before TextAt62840Len92.
    ''' </summary>
    Friend Shared Function TextAt62786Len22() As String
        Return TextEncoding.GetString(Data, 62786, 22)
    End Function

    ''' <summary>
    ''' Ends at 29958 + 48 = 30006.
    ''' </summary>
    Friend Shared Function TextAt29958Len48() As String
        Return TextEncoding.GetString(Data, 29958, 48)
    End Function

    ''' <summary>
    ''' Ends at 7268 + 6 = 7274, which is 4 bytes before TextAt7194Len84 ends at 7278.
    ''' </summary>
    Friend Shared Function TextAt7268Len6() As String
        Return TextEncoding.GetString(Data, 7268, 6)
    End Function

    ''' <summary>
    ''' Ends at 28346 + 24 = 28370.
    ''' </summary>
    Friend Shared Function TextAt28346Len24() As String
        Return TextEncoding.GetString(Data, 28346, 24)
    End Function

    ''' <summary>
    ''' Ends at 1442 + 14 = 1456.
    ''' </summary>
    Friend Shared Function TextAt1442Len14() As String
        Return TextEncoding.GetString(Data, 1442, 14)
    End Function

    ''' <summary>
    ''' Covers 3572 to 3579, past the end of TextAt3376Len98, so TextAt3376Len270 is the only other
    ''' entry that reads these bytes.
    ''' </summary>
    Friend Shared Function TextAt3572Len8() As String
        Return TextEncoding.GetString(Data, 3572, 8)
    End Function

    ''' <summary>
    ''' Runs to 27718 + 20 = 27738.
    ''' </summary>
    Friend Shared Function TextAt27718Len20() As String
        Return TextEncoding.GetString(Data, 27718, 20)
    End Function

    Friend Shared Function TextAt27324Len36() As String
        Return TextEncoding.GetString(Data, 27324, 36)
    End Function

    ''' <summary>
    ''' Ends at 26470 + 38 = 26508.
    ''' </summary>
    Friend Shared Function TextAt26470Len38() As String
        Return TextEncoding.GetString(Data, 26470, 38)
    End Function

    ''' <summary>
    ''' Runs to 25900 + 28 = 25928.
    ''' </summary>
    Friend Shared Function TextAt25900Len28() As String
        Return TextEncoding.GetString(Data, 25900, 28)
    End Function

    ''' <summary>
    ''' Runs to 25532 + 8 = 25540.
    ''' </summary>
    Friend Shared Function TextAt25532Len8() As String
        Return TextEncoding.GetString(Data, 25532, 8)
    End Function

    ''' <summary>
    ''' Ends at 25410 + 62 = 25472, which is 18 bytes before TextAt25490Len42.
    ''' </summary>
    Friend Shared Function TextAt25410Len62() As String
        Return TextEncoding.GetString(Data, 25410, 62)
    End Function

    ''' <summary>
    ''' Runs to 24520 + 48 = 24568.
    ''' </summary>
    Friend Shared Function TextAt24520Len48() As String
        Return TextEncoding.GetString(Data, 24520, 48)
    End Function

    ''' <summary>
    ''' Ends at 23598 + 34 = 23632.
    ''' </summary>
    Friend Shared Function TextAt23598Len34() As String
        Return TextEncoding.GetString(Data, 23598, 34)
    End Function

    ''' <summary>
    ''' Ends at 52044 + 32 = 52076.
    ''' </summary>
    Friend Shared Function TextAt52044Len32() As String
        Return TextEncoding.GetString(Data, 52044, 32)
    End Function

    ''' <summary>
    ''' Runs to 51490 + 10 = 51500.
    ''' </summary>
    Friend Shared Function TextAt51490Len10() As String
        Return TextEncoding.GetString(Data, 51490, 10)
    End Function

    ''' <summary>
    ''' Runs to 22512 + 24 = 22536.
    ''' </summary>
    Friend Shared Function TextAt22512Len24() As String
        Return TextEncoding.GetString(Data, 22512, 24)
    End Function

    ''' <summary>
    ''' This ends at 21480, as does TextAt21444Len36, which is its last 36 bytes.
    ''' </summary>
    Friend Shared Function TextAt21434Len46() As String
        Return TextEncoding.GetString(Data, 21434, 46)
    End Function

    ''' <summary>
    ''' Runs to 20534 + 72 = 20606.
    ''' </summary>
    Friend Shared Function TextAt20534Len72() As String
        Return TextEncoding.GetString(Data, 20534, 72)
    End Function

    ''' <summary>
    ''' Ends at 19290 + 28 = 19318.
    ''' </summary>
    Friend Shared Function TextAt19290Len28() As String
        Return TextEncoding.GetString(Data, 19290, 28)
    End Function

    ''' <summary>
    ''' This ends at 19006, where TextAt19006Len132 starts. That range ends at 19138, and
    ''' TextAt19138Len66 then runs to 19204, where TextAt19204Len44 begins.
    ''' </summary>
    Friend Shared Function TextAt18978Len28() As String
        Return TextEncoding.GetString(Data, 18978, 28)
    End Function

    ''' <summary>
    ''' Ends at 12574 + 20 = 12594.
    ''' </summary>
    Friend Shared Function TextAt12574Len20() As String
        Return TextEncoding.GetString(Data, 12574, 20)
    End Function

    ''' <summary>
    ''' Ends at 18114 + 32 = 18146.
    ''' </summary>
    Friend Shared Function TextAt18114Len32() As String
        Return TextEncoding.GetString(Data, 18114, 32)
    End Function

    ''' <summary>
    ''' This ends at 17680, as does TextAt17638Len42, and TextAt17680Len132 starts there.
    ''' </summary>
    Friend Shared Function TextAt17628Len52() As String
        Return TextEncoding.GetString(Data, 17628, 52)
    End Function

    ''' <summary>
    ''' Ends at 16788 + 60 = 16848, where both 16848 entries begin.
    ''' </summary>
    Friend Shared Function TextAt16788Len60() As String
        Return TextEncoding.GetString(Data, 16788, 60)
    End Function

    ''' <summary>
    ''' Ends at 15752 + 22 = 15774.
    ''' </summary>
    Friend Shared Function TextAt15752Len22() As String
        Return TextEncoding.GetString(Data, 15752, 22)
    End Function

    ''' <summary>
    ''' Ends at 52786 + 36 = 52822.
    ''' </summary>
    Friend Shared Function TextAt52786Len36() As String
        Return TextEncoding.GetString(Data, 52786, 36)
    End Function

    ''' <summary>
    ''' Starts at 39210, where TextAt39196Len14 ends, and ends at 39250, where TextAt39250Len8
    ''' starts. Bytes 39196 to 39257 are therefore read by three back-to-back entries.
    ''' </summary>
    Friend Shared Function TextAt39210Len40() As String
        Return TextEncoding.GetString(Data, 39210, 40)
    End Function

    ''' <summary>
    ''' This ends at 5722, where TextAt5722Len48 starts. That entry ends at 5770, where
    ''' TextAt5770Len126 starts, so the three ranges are back to back.
    ''' </summary>
    Friend Shared Function TextAt5716Len6() As String
        Return TextEncoding.GetString(Data, 5716, 6)
    End Function

    ''' <summary>
    ''' Runs to 51002 + 38 = 51040.
    ''' </summary>
    Friend Shared Function TextAt51002Len38() As String
        Return TextEncoding.GetString(Data, 51002, 38)
    End Function

    ''' <summary>
    ''' Runs to 50346 + 82 = 50428.
    ''' </summary>
    Friend Shared Function TextAt50346Len82() As String
        Return TextEncoding.GetString(Data, 50346, 82)
    End Function

    ''' <summary>
    ''' Ends at 49320 + 74 = 49394, exactly where TextAt49394Len52 starts.
    ''' </summary>
    Friend Shared Function TextAt49320Len74() As String
        Return TextEncoding.GetString(Data, 49320, 74)
    End Function

    ''' <summary>
    ''' Ends at 47864 + 74 = 47938.
    ''' </summary>
    Friend Shared Function TextAt47864Len74() As String
        Return TextEncoding.GetString(Data, 47864, 74)
    End Function

    ''' <summary>
    ''' Starts at 1216, where TextAt1206Len10 ends (1206 + 10), and runs to 1286.
    ''' </summary>
    Friend Shared Function TextAt1216Len70() As String
        Return TextEncoding.GetString(Data, 1216, 70)
    End Function

    ''' <summary>
    ''' Ends at 46086 + 70 = 46156.
    ''' </summary>
    Friend Shared Function TextAt46086Len70() As String
        Return TextEncoding.GetString(Data, 46086, 70)
    End Function

    ''' <summary>
    ''' Ends at 45202 + 58 = 45260, exactly where TextAt45260Len24 starts.
    ''' </summary>
    Friend Shared Function TextAt45202Len58() As String
        Return TextEncoding.GetString(Data, 45202, 58)
    End Function

    ''' <summary>
    ''' This shares its start with TextAt33770Len72, and its 56 bytes are the first 56 of that
    ''' entry.
    ''' </summary>
    Friend Shared Function TextAt33770Len56() As String
        Return TextEncoding.GetString(Data, 33770, 56)
    End Function

    ''' <summary>
    ''' Ends at 43152 + 40 = 43192.
    ''' </summary>
    Friend Shared Function TextAt43152Len40() As String
        Return TextEncoding.GetString(Data, 43152, 40)
    End Function

    Friend Shared Function TextAt42326Len36() As String
        Return TextEncoding.GetString(Data, 42326, 36)
    End Function

    ''' <summary>
    ''' Runs to 41104 + 50 = 41154.
    ''' </summary>
    Friend Shared Function TextAt41104Len50() As String
        Return TextEncoding.GetString(Data, 41104, 50)
    End Function

    ''' <summary>
    ''' Ends at 40636 + 86 = 40722.
    ''' </summary>
    Friend Shared Function TextAt40636Len86() As String
        Return TextEncoding.GetString(Data, 40636, 86)
    End Function

    ''' <summary>
    ''' Ends at 39730 + 82 = 39812.
    ''' </summary>
    Friend Shared Function TextAt39730Len82() As String
        Return TextEncoding.GetString(Data, 39730, 82)
    End Function

    ''' <summary>
    ''' Ends at 38702 + 48 = 38750.
    ''' </summary>
    Friend Shared Function TextAt38702Len48() As String
        Return TextEncoding.GetString(Data, 38702, 48)
    End Function

    ''' <summary>
    ''' Ends at 38042 + 58 = 38100.
    ''' </summary>
    Friend Shared Function TextAt38042Len58() As String
        Return TextEncoding.GetString(Data, 38042, 58)
    End Function

    ''' <summary>
    ''' Ends at 37166 + 58 = 37224.
    ''' </summary>
    Friend Shared Function TextAt37166Len58() As String
        Return TextEncoding.GetString(Data, 37166, 58)
    End Function

    ''' <summary>
    ''' Ends at 36410 + 52 = 36462, exactly where TextAt36462Len16 starts.
    ''' </summary>
    Friend Shared Function TextAt36410Len52() As String
        Return TextEncoding.GetString(Data, 36410, 52)
    End Function

    ''' <summary>
    ''' Ends at 35830 + 62 = 35892.
    ''' </summary>
    Friend Shared Function TextAt35830Len62() As String
        Return TextEncoding.GetString(Data, 35830, 62)
    End Function

    ''' <summary>
    ''' Runs to 34548 + 62 = 34610.
    ''' </summary>
    Friend Shared Function TextAt34548Len62() As String
        Return TextEncoding.GetString(Data, 34548, 62)
    End Function

    ''' <summary>
    ''' This ends at 33770 + 72 = 33842, exactly where TextAt33842Len108 begins.
    ''' </summary>
    Friend Shared Function TextAt33770Len72() As String
        Return TextEncoding.GetString(Data, 33770, 72)
    End Function

    ''' <summary>
    ''' Ends at 32280 + 62 = 32342.
    ''' </summary>
    Friend Shared Function TextAt32280Len62() As String
        Return TextEncoding.GetString(Data, 32280, 62)
    End Function

    ''' <summary>
    ''' Ends at 31532 + 54 = 31586.
    ''' </summary>
    Friend Shared Function TextAt31532Len54() As String
        Return TextEncoding.GetString(Data, 31532, 54)
    End Function

    ''' <summary>
    ''' Ends at 62840 + 92 = 62932.
    ''' </summary>
    Friend Shared Function TextAt62840Len92() As String
        Return TextEncoding.GetString(Data, 62840, 92)
    End Function

    ''' <summary>
    ''' This runs to 18464 + 218 = 18682. It contains TextAt18464Len126 at its start and
    ''' TextAt18656Len26 at its end.
    ''' </summary>
    Friend Shared Function TextAt18464Len218() As String
        Return TextEncoding.GetString(Data, 18464, 218)
    End Function

    ''' <summary>
    ''' This is the first 126 bytes of TextAt18464Len218.
    ''' </summary>
    Friend Shared Function TextAt18464Len126() As String
        Return TextEncoding.GetString(Data, 18464, 126)
    End Function

    ''' <summary>
    ''' Ends at 64034 + 42 = 64076.
    ''' </summary>
    Friend Shared Function TextAt64034Len42() As String
        Return TextEncoding.GetString(Data, 64034, 42)
    End Function

    ''' <summary>
    ''' Ends at 14236 + 30 = 14266, which is 8 bytes before TextAt14220Len54 ends at 14274.
    ''' </summary>
    Friend Shared Function TextAt14236Len30() As String
        Return TextEncoding.GetString(Data, 14236, 30)
    End Function

    ''' <summary>
    ''' Ends at 25962 + 52 = 26014.
    ''' </summary>
    Friend Shared Function TextAt25962Len52() As String
        Return TextEncoding.GetString(Data, 25962, 52)
    End Function

    Friend Shared Function TextAt31754Len24() As String
        Return TextEncoding.GetString(Data, 31754, 24)
    End Function

    Friend Shared Function TextAt67616Len36() As String
        Return TextEncoding.GetString(Data, 67616, 36)
    End Function

    ''' <summary>
    ''' Covers 16536 to 16557, inside TextAt16352Len258, which runs to 16610. Editing these bytes
    ''' changes both texts.
    ''' </summary>
    Friend Shared Function TextAt16536Len22() As String
        Return TextEncoding.GetString(Data, 16536, 22)
    End Function

    ''' <summary>
    ''' Covers 20200 to 20225, inside TextAt20138Len134, which runs to 20272. Editing these bytes
    ''' changes both texts.
    ''' </summary>
    Friend Shared Function TextAt20200Len26() As String
        Return TextEncoding.GetString(Data, 20200, 26)
    End Function

    ''' <summary>
    ''' Ends at 65572 + 54 = 65626.
    ''' </summary>
    Friend Shared Function TextAt65572Len54() As String
        Return TextEncoding.GetString(Data, 65572, 54)
    End Function

    ''' <summary>
    ''' Ends at 17904 + 26 = 17930.
    ''' </summary>
    Friend Shared Function TextAt17904Len26() As String
        Return TextEncoding.GetString(Data, 17904, 26)
    End Function

    ''' <summary>
    ''' Ends at 64662 + 56 = 64718, which is below TextAt64774Len42.
    ''' </summary>
    Friend Shared Function TextAt64662Len56() As String
        Return TextEncoding.GetString(Data, 64662, 56)
    End Function

    ''' <summary>
    ''' Runs to 3646 + 30 = 3676.
    ''' </summary>
    Friend Shared Function TextAt3646Len30() As String
        Return TextEncoding.GetString(Data, 3646, 30)
    End Function

    ''' <summary>
    ''' Ends at 70580 + 44 = 70624.
    ''' </summary>
    Friend Shared Function TextAt70580Len44() As String
        Return TextEncoding.GetString(Data, 70580, 44)
    End Function

    ''' <summary>
    ''' Ends at 69496 + 26 = 69522.
    ''' </summary>
    Friend Shared Function TextAt69496Len26() As String
        Return TextEncoding.GetString(Data, 69496, 26)
    End Function

    Friend Shared Function TextAt5050Len20() As String
        Return TextEncoding.GetString(Data, 5050, 20)
    End Function

    ''' <summary>
    ''' This starts at 35526, where TextAt35426Len100 ends.
    ''' </summary>
    Friend Shared Function TextAt35526Len198() As String
        Return TextEncoding.GetString(Data, 35526, 198)
    End Function

    ''' <summary>
    ''' This ends at 31778, as does TextAt31754Len24, which is its last 24 bytes.
    ''' </summary>
    Friend Shared Function TextAt31740Len38() As String
        Return TextEncoding.GetString(Data, 31740, 38)
    End Function

    Friend Shared Function TextAt30828Len220() As String
        Return TextEncoding.GetString(Data, 30828, 220)
    End Function

    ''' <summary>
    ''' Ends at 27466 + 128 = 27594.
    ''' </summary>
    Friend Shared Function TextAt27466Len128() As String
        Return TextEncoding.GetString(Data, 27466, 128)
    End Function

    ''' <summary>
    ''' Ends at 24956 + 70 = 25026.
    ''' </summary>
    Friend Shared Function TextAt24956Len70() As String
        Return TextEncoding.GetString(Data, 24956, 70)
    End Function

    ''' <summary>
    ''' Ends at 23766 + 132 = 23898.
    ''' </summary>
    Friend Shared Function TextAt23766Len132() As String
        Return TextEncoding.GetString(Data, 23766, 132)
    End Function

    ''' <summary>
    ''' Ends at 52484 + 72 = 52556.
    ''' </summary>
    Friend Shared Function TextAt52484Len72() As String
        Return TextEncoding.GetString(Data, 52484, 72)
    End Function

    ''' <summary>
    ''' Ends at 20138 + 134 = 20272, which is 50 bytes before TextAt20322Len32.
    ''' </summary>
    Friend Shared Function TextAt20138Len134() As String
        Return TextEncoding.GetString(Data, 20138, 134)
    End Function

    ''' <summary>
    ''' Ends at 17202 + 54 = 17256.
    ''' </summary>
    Friend Shared Function TextAt17202Len54() As String
        Return TextEncoding.GetString(Data, 17202, 54)
    End Function

    ''' <summary>
    ''' Ends at 16352 + 258 = 16610, exactly where TextAt16610Len60 starts.
    ''' </summary>
    Friend Shared Function TextAt16352Len258() As String
        Return TextEncoding.GetString(Data, 16352, 258)
    End Function

    ''' <summary>
    ''' This contains TextAt12386Len12 as its first 12 bytes. Its start is also where
    ''' TextAt12350Len36 and TextAt12360Len26 end.
    ''' </summary>
    Friend Shared Function TextAt12386Len40() As String
        Return TextEncoding.GetString(Data, 12386, 40)
    End Function

    ''' <summary>
    ''' Ends at 74200 + 216 = 74416.
    ''' </summary>
    Friend Shared Function TextAt74200Len216() As String
        Return TextEncoding.GetString(Data, 74200, 216)
    End Function

    ''' <summary>
    ''' Ends at 7546 + 78 = 7624.
    ''' </summary>
    Friend Shared Function TextAt7546Len78() As String
        Return TextEncoding.GetString(Data, 7546, 78)
    End Function

    ''' <summary>
    ''' Runs to 5770 + 126 = 5896.
    ''' </summary>
    Friend Shared Function TextAt5770Len126() As String
        Return TextEncoding.GetString(Data, 5770, 126)
    End Function

    Friend Shared Function TextAt2902Len278() As String
        Return TextEncoding.GetString(Data, 2902, 278)
    End Function

    ''' <summary>
    ''' Ends at 274 + 8 = 282.
    ''' </summary>
    Friend Shared Function TextAt274Len8() As String
        Return TextEncoding.GetString(Data, 274, 8)
    End Function

    ''' <summary>
    ''' This ends at 11478, so it is the last 8 bytes of TextAt11410Len68.
    ''' </summary>
    Friend Shared Function TextAt11470Len8() As String
        Return TextEncoding.GetString(Data, 11470, 8)
    End Function

    ''' <summary>
    ''' Ends at 37732 + 16 = 37748, which is 30 bytes after TextAt37646Len56 ends.
    ''' </summary>
    Friend Shared Function TextAt37732Len16() As String
        Return TextEncoding.GetString(Data, 37732, 16)
    End Function

    ''' <summary>
    ''' Ends at 37098 + 52 = 37150.
    ''' </summary>
    Friend Shared Function TextAt37098Len52() As String
        Return TextEncoding.GetString(Data, 37098, 52)
    End Function

    ''' <summary>
    ''' Runs to 36462 + 16 = 36478.
    ''' </summary>
    Friend Shared Function TextAt36462Len16() As String
        Return TextEncoding.GetString(Data, 36462, 16)
    End Function

    ''' <summary>
    ''' Ends at 63148 + 182 = 63330.
    ''' </summary>
    Friend Shared Function TextAt63148Len182() As String
        Return TextEncoding.GetString(Data, 63148, 182)
    End Function

    ''' <summary>
    ''' Ends at 26520 + 18 = 26538.
    ''' </summary>
    Friend Shared Function TextAt26520Len18() As String
        Return TextEncoding.GetString(Data, 26520, 18)
    End Function

    ''' <summary>
    ''' Ends at 26332 + 26 = 26358.
    ''' </summary>
    Friend Shared Function TextAt26332Len26() As String
        Return TextEncoding.GetString(Data, 26332, 26)
    End Function

    ''' <summary>
    ''' This ends at 25900, where TextAt25900Len28 starts.
    ''' </summary>
    Friend Shared Function TextAt25868Len32() As String
        Return TextEncoding.GetString(Data, 25868, 32)
    End Function

    ''' <summary>
    ''' Ends at 38214 + 18 = 38232.
    ''' </summary>
    Friend Shared Function TextAt38214Len18() As String
        Return TextEncoding.GetString(Data, 38214, 18)
    End Function

    ''' <summary>
    ''' Ends at 38484 + 12 = 38496.
    ''' </summary>
    Friend Shared Function TextAt38484Len12() As String
        Return TextEncoding.GetString(Data, 38484, 12)
    End Function

    ''' <summary>
    ''' Runs to 38664 + 14 = 38678.
    ''' </summary>
    Friend Shared Function TextAt38664Len14() As String
        Return TextEncoding.GetString(Data, 38664, 14)
    End Function

    ''' <summary>
    ''' Ends at 38988 + 16 = 39004.
    ''' </summary>
    Friend Shared Function TextAt38988Len16() As String
        Return TextEncoding.GetString(Data, 38988, 16)
    End Function

    Friend Shared Function TextAt39196Len14() As String
        Return TextEncoding.GetString(Data, 39196, 14)
    End Function

    ''' <summary>
    ''' Ends at 39582 + 38 = 39620, exactly where TextAt39620Len46 starts.
    ''' </summary>
    Friend Shared Function TextAt39582Len38() As String
        Return TextEncoding.GetString(Data, 39582, 38)
    End Function

    ''' <summary>
    ''' Ends at 2006 + 8 = 2014.
    ''' </summary>
    Friend Shared Function TextAt2006Len8() As String
        Return TextEncoding.GetString(Data, 2006, 8)
    End Function

    ''' <summary>
    ''' Ends at 40022 + 16 = 40038.
    ''' </summary>
    Friend Shared Function TextAt40022Len16() As String
        Return TextEncoding.GetString(Data, 40022, 16)
    End Function

    ''' <summary>
    ''' Ends at 40346 + 28 = 40374.
    ''' </summary>
    Friend Shared Function TextAt40346Len28() As String
        Return TextEncoding.GetString(Data, 40346, 28)
    End Function

    ''' <summary>
    ''' Ends at 40810 + 58 = 40868.
    ''' </summary>
    Friend Shared Function TextAt40810Len58() As String
        Return TextEncoding.GetString(Data, 40810, 58)
    End Function

    ''' <summary>
    ''' Ends at 41034 + 28 = 41062.
    ''' </summary>
    Friend Shared Function TextAt41034Len28() As String
        Return TextEncoding.GetString(Data, 41034, 28)
    End Function

    ''' <summary>
    ''' Ends at 40910 + 14 = 40924, exactly where TextAt40924Len6 starts.
    ''' </summary>
    Friend Shared Function TextAt40910Len14() As String
        Return TextEncoding.GetString(Data, 40910, 14)
    End Function

    ''' <summary>
    ''' Ends at 41500 + 32 = 41532.
    ''' </summary>
    Friend Shared Function TextAt41500Len32() As String
        Return TextEncoding.GetString(Data, 41500, 32)
    End Function

    ''' <summary>
    ''' Ends at 42572 + 30 = 42602.
    ''' </summary>
    Friend Shared Function TextAt42572Len30() As String
        Return TextEncoding.GetString(Data, 42572, 30)
    End Function

    ''' <summary>
    ''' Ends at 42882 + 18 = 42900.
    ''' </summary>
    Friend Shared Function TextAt42882Len18() As String
        Return TextEncoding.GetString(Data, 42882, 18)
    End Function

    ''' <summary>
    ''' Ends at 43344 + 32 = 43376.
    ''' </summary>
    Friend Shared Function TextAt43344Len32() As String
        Return TextEncoding.GetString(Data, 43344, 32)
    End Function

    ''' <summary>
    ''' This ends at 39448, exactly where TextAt39448Len82 starts.
    ''' </summary>
    Friend Shared Function TextAt39440Len8() As String
        Return TextEncoding.GetString(Data, 39440, 8)
    End Function

    Friend Shared Function TextAt142Len12() As String
        Return TextEncoding.GetString(Data, 142, 12)
    End Function

    Friend Shared Function TextAt1206Len10() As String
        Return TextEncoding.GetString(Data, 1206, 10)
    End Function

    Friend Shared Function TextAt43936Len22() As String
        Return TextEncoding.GetString(Data, 43936, 22)
    End Function

    ''' <summary>
    ''' Ends at 44822 + 18 = 44840.
    ''' </summary>
    Friend Shared Function TextAt44822Len18() As String
        Return TextEncoding.GetString(Data, 44822, 18)
    End Function

    ''' <summary>
    ''' Ends at 44888 + 10 = 44898.
    ''' </summary>
    Friend Shared Function TextAt44888Len10() As String
        Return TextEncoding.GetString(Data, 44888, 10)
    End Function

    ''' <summary>
    ''' Runs to 45260 + 24 = 45284.
    ''' </summary>
    Friend Shared Function TextAt45260Len24() As String
        Return TextEncoding.GetString(Data, 45260, 24)
    End Function

    ''' <summary>
    ''' Ends at 860 + 6 = 866.
    ''' </summary>
    Friend Shared Function TextAt860Len6() As String
        Return TextEncoding.GetString(Data, 860, 6)
    End Function

    ''' <summary>
    ''' Ends at 45432 + 22 = 45454.
    ''' </summary>
    Friend Shared Function TextAt45432Len22() As String
        Return TextEncoding.GetString(Data, 45432, 22)
    End Function

    ''' <summary>
    ''' Ends at 46810 + 74 = 46884.
    ''' </summary>
    Friend Shared Function TextAt46810Len74() As String
        Return TextEncoding.GetString(Data, 46810, 74)
    End Function

    ''' <summary>
    ''' Ends at 3798 + 42 = 3840.
    ''' </summary>
    Friend Shared Function TextAt3798Len42() As String
        Return TextEncoding.GetString(Data, 3798, 42)
    End Function

    Friend Shared Function TextAt19138Len66() As String
        Return TextEncoding.GetString(Data, 19138, 66)
    End Function

    ''' <summary>
    ''' Ends at 732 + 44 = 776.
    ''' </summary>
    Friend Shared Function TextAt732Len44() As String
        Return TextEncoding.GetString(Data, 732, 44)
    End Function

    ''' <summary>
    ''' Ends at 47570 + 68 = 47638.
    ''' </summary>
    Friend Shared Function TextAt47570Len68() As String
        Return TextEncoding.GetString(Data, 47570, 68)
    End Function

    Friend Shared Function TextAt50040Len50() As String
        Return TextEncoding.GetString(Data, 50040, 50)
    End Function

    ''' <summary>
    ''' Runs to 49394 + 52 = 49446.
    ''' </summary>
    Friend Shared Function TextAt49394Len52() As String
        Return TextEncoding.GetString(Data, 49394, 52)
    End Function

    ''' <summary>
    ''' Ends at 52396 + 10 = 52406.
    ''' </summary>
    Friend Shared Function TextAt52396Len10() As String
        Return TextEncoding.GetString(Data, 52396, 10)
    End Function

    ''' <summary>
    ''' Ends at 58156 + 18 = 58174.
    ''' </summary>
    Friend Shared Function TextAt58156Len18() As String
        Return TextEncoding.GetString(Data, 58156, 18)
    End Function

    ''' <summary>
    ''' Runs to 58956 + 18 = 58974.
    ''' </summary>
    Friend Shared Function TextAt58956Len18() As String
        Return TextEncoding.GetString(Data, 58956, 18)
    End Function

    ''' <summary>
    ''' Ends at 9480 + 22 = 9502.
    ''' </summary>
    Friend Shared Function TextAt9480Len22() As String
        Return TextEncoding.GetString(Data, 9480, 22)
    End Function

    Friend Shared Function TextAt39250Len8() As String
        Return TextEncoding.GetString(Data, 39250, 8)
    End Function

    ''' <summary>
    ''' Ends at 304 + 10 = 314, which is 18 bytes before TextAt332Len32.
    ''' </summary>
    Friend Shared Function TextAt304Len10() As String
        Return TextEncoding.GetString(Data, 304, 10)
    End Function

    Friend Shared Function TextAt458Len6() As String
        Return TextEncoding.GetString(Data, 458, 6)
    End Function

    ''' <summary>
    ''' Ends at 16024 + 20 = 16044.
    ''' </summary>
    Friend Shared Function TextAt16024Len20() As String
        Return TextEncoding.GetString(Data, 16024, 20)
    End Function

    Friend Shared Function TextAt74522Len34() As String
        Return TextEncoding.GetString(Data, 74522, 34)
    End Function

    ''' <summary>
    ''' This is the largest slice, 314 bytes. It starts at 73636, where TextAt73600Len36 ends, and
    ''' that slice in turn starts where TextAt73582Len18 ends (73582 + 18 = 73600). These three
    ''' ranges are back to back, so lengthening any one of them reads into the next.
    ''' </summary>
    Friend Shared Function TextAt73636Len314() As String
        Return TextEncoding.GetString(Data, 73636, 314)
    End Function

    ''' <summary>
    ''' Ends at 69326 + 92 = 69418.
    ''' </summary>
    Friend Shared Function TextAt69326Len92() As String
        Return TextEncoding.GetString(Data, 69326, 92)
    End Function

    ''' <summary>
    ''' Ends at 67922 + 92 = 68014.
    ''' </summary>
    Friend Shared Function TextAt67922Len92() As String
        Return TextEncoding.GetString(Data, 67922, 92)
    End Function

    ''' <summary>
    ''' Ends at 58858 + 28 = 58886.
    ''' </summary>
    Friend Shared Function TextAt58858Len28() As String
        Return TextEncoding.GetString(Data, 58858, 28)
    End Function

    ''' <summary>
    ''' Runs to 49716 + 88 = 49804.
    ''' </summary>
    Friend Shared Function TextAt49716Len88() As String
        Return TextEncoding.GetString(Data, 49716, 88)
    End Function

    ''' <summary>
    ''' Ends at 18086 + 16 = 18102.
    ''' </summary>
    Friend Shared Function TextAt18086Len16() As String
        Return TextEncoding.GetString(Data, 18086, 16)
    End Function

    ''' <summary>
    ''' Runs to 40924 + 6 = 40930.
    ''' </summary>
    Friend Shared Function TextAt40924Len6() As String
        Return TextEncoding.GetString(Data, 40924, 6)
    End Function

#End Region
End Class
End Namespace
