Namespace App.Resources
    Partial Friend NotInheritable Class Decompressor

        ''' <summary>
        ''' The string table's packed block and its encoding. The block is not part of this source,
        ''' so both stay Nothing and every TextAt… read fails at run time.
        ''' </summary>
        Friend Shared TextEncoding As System.Text.Encoding
        ''' <summary>
        ''' Shared, so one array serves every TextAt reader in the class. A read first throws
        ''' NullReferenceException while TextEncoding is Nothing, then ArgumentNullException while
        ''' Data is Nothing, and ArgumentOutOfRangeException when offset plus count passes the
        ''' array's length. The array must therefore hold at least 42878 bytes, which is 42632 +
        ''' 246, the end of the highest slice.
        ''' </summary>
        Friend Shared Data() As Byte

        ''' <summary>
        ''' Each name gives the offset and the byte count read from Data; every call decodes again.
        ''' </summary>
        Friend Shared Function TextAt0Len6() As String
            ' Reads bytes 0 to 5, the very start of Data. Six bytes are not six characters: how
            ' many characters they make depends on TextEncoding.
            Return TextEncoding.GetString(Data, 0, 6)
        End Function

        ''' <summary>
        ''' Bytes 6 to 15 follow directly on the 0–5 slice, so the two readers together cover the
        ''' first 16 bytes with no gap or overlap.
        ''' </summary>
        Friend Shared Function TextAt6Len10() As String
            Return TextEncoding.GetString(Data, 6, 10)
        End Function

        ''' <summary>
        ''' A two-byte slice, bytes 28 and 29. Bytes 16 to 27 between it and the previous reader are
        ''' read by none of these members.
        ''' </summary>
        Friend Shared Function TextAt28Len2() As String
            Return TextEncoding.GetString(Data, 28, 2)
        End Function

        ''' <summary>
        ''' Bytes 68 and 69, another two-byte read. Whether that is one character or two depends on
        ''' TextEncoding.
        ''' </summary>
        Friend Shared Function TextAt68Len2() As String
            Return TextEncoding.GetString(Data, 68, 2)
        End Function

        ''' <summary>
        ''' Bytes 72 to 103. That is 32 bytes, starting two bytes after the 68–69 slice ends.
        ''' </summary>
        Friend Shared Function TextAt72Len32() As String
            Return TextEncoding.GetString(Data, 72, 32)
        End Function

        ''' <summary>
        ''' Bytes 134 and 135. This is isolated from its neighbours by unread gaps on both sides.
        ''' </summary>
        Friend Shared Function TextAt134Len2() As String
            Return TextEncoding.GetString(Data, 134, 2)
        End Function

        ''' <summary>
        ''' Bytes 182 to 323, a 142-byte block. The two-byte reader at 208 lies inside this range.
        ''' </summary>
        Friend Shared Function TextAt182Len142() As String
            Return TextEncoding.GetString(Data, 182, 142)
        End Function

        ''' <summary>
        ''' Bytes 208 and 209, which fall wholly inside the 182–323 slice. The same bytes are
        ''' decoded twice by two different members.
        ''' </summary>
        Friend Shared Function TextAt208Len2() As String
            Return TextEncoding.GetString(Data, 208, 2)
        End Function

        ''' <summary>
        ''' Starts at 324, exactly where the 142-byte slice from 182 stops, and reads bytes 324 and
        ''' 325.
        ''' </summary>
        Friend Shared Function TextAt324Len2() As String
            Return TextEncoding.GetString(Data, 324, 2)
        End Function

        ''' <summary>
        ''' Bytes 342 to 345, a four-byte read after an unread gap of 16 bytes.
        ''' </summary>
        Friend Shared Function TextAt342Len4() As String
            Return TextEncoding.GetString(Data, 342, 4)
        End Function

        ''' <summary>
        ''' Bytes 486 to 509. The 16-byte reader at 494 covers the last 16 of these 24 bytes.
        ''' </summary>
        Friend Shared Function TextAt486Len24() As String
            Return TextEncoding.GetString(Data, 486, 24)
        End Function

        ''' <summary>
        ''' Bytes 494 to 509, the tail of the 486 slice: both end at byte 510. If TextEncoding uses
        ''' multi-byte characters, this decode equals the tail of the longer one only when byte 494
        ''' starts a character.
        ''' </summary>
        Friend Shared Function TextAt494Len16() As String
            Return TextEncoding.GetString(Data, 494, 16)
        End Function

        ''' <summary>
        ''' Bytes 530 to 583, 54 bytes.
        ''' </summary>
        Friend Shared Function TextAt530Len54() As String
            Return TextEncoding.GetString(Data, 530, 54)
        End Function

        ''' <summary>
        ''' Bytes 652 to 661, a ten-byte read.
        ''' </summary>
        Friend Shared Function TextAt652Len10() As String
            Return TextEncoding.GetString(Data, 652, 10)
        End Function

        ''' <summary>
        ''' Bytes 762 to 833. Its last eight bytes are also read by TextAt826Len8, and
        ''' TextAt834Len80 begins right after it.
        ''' </summary>
        Friend Shared Function TextAt762Len72() As String
            Return TextEncoding.GetString(Data, 762, 72)
        End Function

        ''' <summary>
        ''' Bytes 826 to 833, the last eight bytes of the 762 slice, ending at the same byte 834.
        ''' </summary>
        Friend Shared Function TextAt826Len8() As String
            Return TextEncoding.GetString(Data, 826, 8)
        End Function

        ''' <summary>
        ''' Bytes 834 to 913. This starts where the 762 and 826 slices both end and stops where both
        ''' 914 slices start.
        ''' </summary>
        Friend Shared Function TextAt834Len80() As String
            Return TextEncoding.GetString(Data, 834, 80)
        End Function

        ''' <summary>
        ''' Bytes 914 to 993. These are the first 80 of the 104 bytes that TextAt914Len104 reads.
        ''' </summary>
        Friend Shared Function TextAt914Len80() As String
            Return TextEncoding.GetString(Data, 914, 80)
        End Function

        ''' <summary>
        ''' Bytes 914 to 1017. It shares its start with the 80-byte reader and runs 24 bytes
        ''' further, ending where TextAt1018Len20 begins.
        ''' </summary>
        Friend Shared Function TextAt914Len104() As String
            Return TextEncoding.GetString(Data, 914, 104)
        End Function

        ''' <summary>
        ''' Bytes 1018 to 1037, adjacent to the end of the 104-byte slice from 914.
        ''' </summary>
        Friend Shared Function TextAt1018Len20() As String
            Return TextEncoding.GetString(Data, 1018, 20)
        End Function

        ''' <summary>
        ''' Bytes 1068 to 1113, 46 bytes.
        ''' </summary>
        Friend Shared Function TextAt1068Len46() As String
            Return TextEncoding.GetString(Data, 1068, 46)
        End Function

        ''' <summary>
        ''' Bytes 1124 to 1143. The next reader starts at 1144, immediately after it.
        ''' </summary>
        Friend Shared Function TextAt1124Len20() As String
            Return TextEncoding.GetString(Data, 1124, 20)
        End Function

        ''' <summary>
        ''' Bytes 1144 and 1145, directly after the 1124–1143 slice.
        ''' </summary>
        Friend Shared Function TextAt1144Len2() As String
            Return TextEncoding.GetString(Data, 1144, 2)
        End Function

        ''' <summary>
        ''' Bytes 1326 to 1357. It is followed without a gap by the 14-byte reader at 1358.
        ''' </summary>
        Friend Shared Function TextAt1326Len32() As String
            Return TextEncoding.GetString(Data, 1326, 32)
        End Function

        ''' <summary>
        ''' Bytes 1358 to 1371, adjacent to the 1326 slice.
        ''' </summary>
        Friend Shared Function TextAt1358Len14() As String
            Return TextEncoding.GetString(Data, 1358, 14)
        End Function

        ''' <summary>
        ''' Bytes 1392 to 1429. The eight bytes 1404 to 1411 are also read by TextAt1404Len8.
        ''' </summary>
        Friend Shared Function TextAt1392Len38() As String
            Return TextEncoding.GetString(Data, 1392, 38)
        End Function

        ''' <summary>
        ''' Bytes 1404 to 1411, twelve bytes into the 1392 slice and wholly inside it.
        ''' </summary>
        Friend Shared Function TextAt1404Len8() As String
            Return TextEncoding.GetString(Data, 1404, 8)
        End Function

        ''' <summary>
        ''' Bytes 1504 to 1549. TextAt1538Len8 reads eight bytes from the middle of this range.
        ''' </summary>
        Friend Shared Function TextAt1504Len46() As String
            Return TextEncoding.GetString(Data, 1504, 46)
        End Function

        ''' <summary>
        ''' Bytes 1538 to 1545, inside the 1504–1549 slice. It begins 34 bytes after that slice's
        ''' start.
        ''' </summary>
        Friend Shared Function TextAt1538Len8() As String
            Return TextEncoding.GetString(Data, 1538, 8)
        End Function

        ''' <summary>
        ''' Bytes 1594 to 1619. It ends exactly where TextAt1620Len32 begins.
        ''' </summary>
        Friend Shared Function TextAt1594Len26() As String
            Return TextEncoding.GetString(Data, 1594, 26)
        End Function

        ''' <summary>
        ''' Bytes 1620 to 1651, adjacent to the 1594 slice.
        ''' </summary>
        Friend Shared Function TextAt1620Len32() As String
            Return TextEncoding.GetString(Data, 1620, 32)
        End Function

        ''' <summary>
        ''' Bytes 1694 to 1713, 20 bytes.
        ''' </summary>
        Friend Shared Function TextAt1694Len20() As String
            Return TextEncoding.GetString(Data, 1694, 20)
        End Function

        ''' <summary>
        ''' Bytes 1840 to 1855. It is followed directly by the 54-byte reader at 1856.
        ''' </summary>
        Friend Shared Function TextAt1840Len16() As String
            Return TextEncoding.GetString(Data, 1840, 16)
        End Function

        ''' <summary>
        ''' Bytes 1856 to 1909.
        ''' </summary>
        Friend Shared Function TextAt1856Len54() As String
            Return TextEncoding.GetString(Data, 1856, 54)
        End Function

        ''' <summary>
        ''' Bytes 1970 to 1989, adjacent to the 88-byte slice that starts at 1990.
        ''' </summary>
        Friend Shared Function TextAt1970Len20() As String
            Return TextEncoding.GetString(Data, 1970, 20)
        End Function

        ''' <summary>
        ''' Bytes 1990 to 2077, 88 bytes.
        ''' </summary>
        Friend Shared Function TextAt1990Len88() As String
            Return TextEncoding.GetString(Data, 1990, 88)
        End Function

        ''' <summary>
        ''' Bytes 2138 and 2139.
        ''' </summary>
        Friend Shared Function TextAt2138Len2() As String
            Return TextEncoding.GetString(Data, 2138, 2)
        End Function

        ''' <summary>
        ''' Bytes 2304 to 2317.
        ''' </summary>
        Friend Shared Function TextAt2304Len14() As String
            Return TextEncoding.GetString(Data, 2304, 14)
        End Function

        ''' <summary>
        ''' Bytes 2416 to 2419, a four-byte read.
        ''' </summary>
        Friend Shared Function TextAt2416Len4() As String
            Return TextEncoding.GetString(Data, 2416, 4)
        End Function

        ''' <summary>
        ''' Bytes 2504 to 2557. It ends where TextAt2558Len90 starts.
        ''' </summary>
        Friend Shared Function TextAt2504Len54() As String
            Return TextEncoding.GetString(Data, 2504, 54)
        End Function

        ''' <summary>
        ''' Bytes 2558 to 2647, 90 bytes.
        ''' </summary>
        Friend Shared Function TextAt2558Len90() As String
            Return TextEncoding.GetString(Data, 2558, 90)
        End Function

        ''' <summary>
        ''' Bytes 2676 to 2715. Its last twelve bytes, 2704 to 2715, are read again by
        ''' TextAt2704Len12.
        ''' </summary>
        Friend Shared Function TextAt2676Len40() As String
            Return TextEncoding.GetString(Data, 2676, 40)
        End Function

        ''' <summary>
        ''' Bytes 2704 to 2715, the tail of the 2676 slice; both end at 2716.
        ''' </summary>
        Friend Shared Function TextAt2704Len12() As String
            Return TextEncoding.GetString(Data, 2704, 12)
        End Function

        ''' <summary>
        ''' Bytes 2716 to 2727. This begins where the 2676 and 2704 slices end.
        ''' </summary>
        Friend Shared Function TextAt2716Len12() As String
            Return TextEncoding.GetString(Data, 2716, 12)
        End Function

        ''' <summary>
        ''' Bytes 2728 to 2743, adjacent to the 2716 slice. Together they make a run of three
        ''' touching readers from 2704 to 2743.
        ''' </summary>
        Friend Shared Function TextAt2728Len16() As String
            Return TextEncoding.GetString(Data, 2728, 16)
        End Function

        ''' <summary>
        ''' Bytes 2790 to 2815. These are the first 26 of the 42 bytes read by TextAt2790Len42.
        ''' </summary>
        Friend Shared Function TextAt2790Len26() As String
            Return TextEncoding.GetString(Data, 2790, 26)
        End Function

        ''' <summary>
        ''' Bytes 2790 to 2831. It has the same start as the 26-byte reader and runs 16 bytes
        ''' further.
        ''' </summary>
        Friend Shared Function TextAt2790Len42() As String
            Return TextEncoding.GetString(Data, 2790, 42)
        End Function

        ''' <summary>
        ''' Bytes 3004 to 3029. TextAt3006Len24 reads the same range minus its first two bytes.
        ''' </summary>
        Friend Shared Function TextAt3004Len26() As String
            Return TextEncoding.GetString(Data, 3004, 26)
        End Function

        ''' <summary>
        ''' Bytes 3006 to 3029, ending with the 3004 slice at 3030. With a multi-byte encoding,
        ''' starting two bytes later can change how every following character decodes.
        ''' </summary>
        Friend Shared Function TextAt3006Len24() As String
            Return TextEncoding.GetString(Data, 3006, 24)
        End Function

        ''' <summary>
        ''' Bytes 3124 to 3173.
        ''' </summary>
        Friend Shared Function TextAt3124Len50() As String
            Return TextEncoding.GetString(Data, 3124, 50)
        End Function

        ''' <summary>
        ''' Bytes 3214 to 3317, a 104-byte read.
        ''' </summary>
        Friend Shared Function TextAt3214Len104() As String
            Return TextEncoding.GetString(Data, 3214, 104)
        End Function

        ''' <summary>
        ''' Bytes 3370 to 3439.
        ''' </summary>
        Friend Shared Function TextAt3370Len70() As String
            Return TextEncoding.GetString(Data, 3370, 70)
        End Function

        ''' <summary>
        ''' Bytes 3470 to 3497.
        ''' </summary>
        Friend Shared Function TextAt3470Len28() As String
            Return TextEncoding.GetString(Data, 3470, 28)
        End Function

        ''' <summary>
        ''' Bytes 3538 to 3549.
        ''' </summary>
        Friend Shared Function TextAt3538Len12() As String
            Return TextEncoding.GetString(Data, 3538, 12)
        End Function

        ''' <summary>
        ''' Bytes 3564 to 3629, 66 bytes.
        ''' </summary>
        Friend Shared Function TextAt3564Len66() As String
            Return TextEncoding.GetString(Data, 3564, 66)
        End Function

        ''' <summary>
        ''' Bytes 3656 to 3701. This is the first 46 bytes of the 68 that TextAt3656Len68 reads.
        ''' </summary>
        Friend Shared Function TextAt3656Len46() As String
            Return TextEncoding.GetString(Data, 3656, 46)
        End Function

        ''' <summary>
        ''' Bytes 3656 to 3723. It shares its start with the 46-byte reader and extends 22 bytes
        ''' past it.
        ''' </summary>
        Friend Shared Function TextAt3656Len68() As String
            Return TextEncoding.GetString(Data, 3656, 68)
        End Function

        ''' <summary>
        ''' Bytes 3798 to 3837.
        ''' </summary>
        Friend Shared Function TextAt3798Len40() As String
            Return TextEncoding.GetString(Data, 3798, 40)
        End Function

        ''' <summary>
        ''' Bytes 3876 to 3923.
        ''' </summary>
        Friend Shared Function TextAt3876Len48() As String
            Return TextEncoding.GetString(Data, 3876, 48)
        End Function

        ''' <summary>
        ''' Bytes 3928 to 3933. Its last four bytes are also read by TextAt3930Len4.
        ''' </summary>
        Friend Shared Function TextAt3928Len6() As String
            Return TextEncoding.GetString(Data, 3928, 6)
        End Function

        ''' <summary>
        ''' Bytes 3930 to 3933, the tail of the 3928 slice, two bytes after that slice's start.
        ''' </summary>
        Friend Shared Function TextAt3930Len4() As String
            Return TextEncoding.GetString(Data, 3930, 4)
        End Function

        ''' <summary>
        ''' Bytes 4136 to 4233, 98 bytes.
        ''' </summary>
        Friend Shared Function TextAt4136Len98() As String
            Return TextEncoding.GetString(Data, 4136, 98)
        End Function

        ''' <summary>
        ''' Bytes 4300 to 4325.
        ''' </summary>
        Friend Shared Function TextAt4300Len26() As String
            Return TextEncoding.GetString(Data, 4300, 26)
        End Function

        ''' <summary>
        ''' Bytes 4468 to 4521.
        ''' </summary>
        Friend Shared Function TextAt4468Len54() As String
            Return TextEncoding.GetString(Data, 4468, 54)
        End Function

        ''' <summary>
        ''' Bytes 4644 to 4663. It ends where TextAt4664Len32 begins.
        ''' </summary>
        Friend Shared Function TextAt4644Len20() As String
            Return TextEncoding.GetString(Data, 4644, 20)
        End Function

        ''' <summary>
        ''' Bytes 4664 to 4695. The eight bytes 4672 to 4679 are also read by TextAt4672Len8.
        ''' </summary>
        Friend Shared Function TextAt4664Len32() As String
            Return TextEncoding.GetString(Data, 4664, 32)
        End Function

        ''' <summary>
        ''' Bytes 4672 to 4679, eight bytes from inside the 4664–4695 slice.
        ''' </summary>
        Friend Shared Function TextAt4672Len8() As String
            Return TextEncoding.GetString(Data, 4672, 8)
        End Function

        ''' <summary>
        ''' Bytes 4784 to 4855, 72 bytes.
        ''' </summary>
        Friend Shared Function TextAt4784Len72() As String
            Return TextEncoding.GetString(Data, 4784, 72)
        End Function

        ''' <summary>
        ''' Bytes 4996 to 5005.
        ''' </summary>
        Friend Shared Function TextAt4996Len10() As String
            Return TextEncoding.GetString(Data, 4996, 10)
        End Function

        ''' <summary>
        ''' Bytes 5008 to 5067, two bytes after the 4996 slice ends.
        ''' </summary>
        Friend Shared Function TextAt5008Len60() As String
            Return TextEncoding.GetString(Data, 5008, 60)
        End Function

        ''' <summary>
        ''' Bytes 5250 to 5265. Both 5266 readers begin immediately after it.
        ''' </summary>
        Friend Shared Function TextAt5250Len16() As String
            Return TextEncoding.GetString(Data, 5250, 16)
        End Function

        ''' <summary>
        ''' Bytes 5266 to 5343. These are the first 78 of the 106 bytes that TextAt5266Len106 reads.
        ''' </summary>
        Friend Shared Function TextAt5266Len78() As String
            Return TextEncoding.GetString(Data, 5266, 78)
        End Function

        ''' <summary>
        ''' Bytes 5266 to 5371. This is the widest of the 5266 readers, and it contains both the
        ''' 5296 and the 5346 slices.
        ''' </summary>
        Friend Shared Function TextAt5266Len106() As String
            Return TextEncoding.GetString(Data, 5266, 106)
        End Function

        ''' <summary>
        ''' Bytes 5296 to 5301. It lies inside both 5266 slices, 30 bytes after their common start.
        ''' </summary>
        Friend Shared Function TextAt5296Len6() As String
            Return TextEncoding.GetString(Data, 5296, 6)
        End Function

        ''' <summary>
        ''' Bytes 5346 to 5367. It lies inside the 106-byte slice from 5266 and starts two bytes
        ''' after the 78-byte one ends.
        ''' </summary>
        Friend Shared Function TextAt5346Len22() As String
            Return TextEncoding.GetString(Data, 5346, 22)
        End Function

        ''' <summary>
        ''' Bytes 5408 to 5483.
        ''' </summary>
        Friend Shared Function TextAt5408Len76() As String
            Return TextEncoding.GetString(Data, 5408, 76)
        End Function

        ''' <summary>
        ''' Bytes 5592 to 5599.
        ''' </summary>
        Friend Shared Function TextAt5592Len8() As String
            Return TextEncoding.GetString(Data, 5592, 8)
        End Function

        ''' <summary>
        ''' Bytes 5648 to 5755. It ends where TextAt5756Len22 starts.
        ''' </summary>
        Friend Shared Function TextAt5648Len108() As String
            Return TextEncoding.GetString(Data, 5648, 108)
        End Function

        ''' <summary>
        ''' Bytes 5756 to 5777. Its last twelve bytes are read again by TextAt5766Len12.
        ''' </summary>
        Friend Shared Function TextAt5756Len22() As String
            Return TextEncoding.GetString(Data, 5756, 22)
        End Function

        ''' <summary>
        ''' Bytes 5766 to 5777, the tail of the 5756 slice; both end at 5778.
        ''' </summary>
        Friend Shared Function TextAt5766Len12() As String
            Return TextEncoding.GetString(Data, 5766, 12)
        End Function

        ''' <summary>
        ''' Bytes 5804 to 5867.
        ''' </summary>
        Friend Shared Function TextAt5804Len64() As String
            Return TextEncoding.GetString(Data, 5804, 64)
        End Function

        ''' <summary>
        ''' Bytes 5940 to 5961. TextAt5948Len14 reads its last 14 bytes.
        ''' </summary>
        Friend Shared Function TextAt5940Len22() As String
            Return TextEncoding.GetString(Data, 5940, 22)
        End Function

        ''' <summary>
        ''' Bytes 5948 to 5961, inside and at the end of the 5940 slice.
        ''' </summary>
        Friend Shared Function TextAt5948Len14() As String
            Return TextEncoding.GetString(Data, 5948, 14)
        End Function

        ''' <summary>
        ''' Bytes 6386 to 6575, a 190-byte block. It contains the 6412 slice and ends where
        ''' TextAt6576Len30 begins.
        ''' </summary>
        Friend Shared Function TextAt6386Len190() As String
            Return TextEncoding.GetString(Data, 6386, 190)
        End Function

        ''' <summary>
        ''' Bytes 6412 to 6419, 26 bytes into the 6386 block.
        ''' </summary>
        Friend Shared Function TextAt6412Len8() As String
            Return TextEncoding.GetString(Data, 6412, 8)
        End Function

        ''' <summary>
        ''' Bytes 6576 to 6605, adjacent to the end of the 190-byte block.
        ''' </summary>
        Friend Shared Function TextAt6576Len30() As String
            Return TextEncoding.GetString(Data, 6576, 30)
        End Function

        ''' <summary>
        ''' Bytes 6624 to 6699.
        ''' </summary>
        Friend Shared Function TextAt6624Len76() As String
            Return TextEncoding.GetString(Data, 6624, 76)
        End Function

        ''' <summary>
        ''' Bytes 6742 to 6779.
        ''' </summary>
        Friend Shared Function TextAt6742Len38() As String
            Return TextEncoding.GetString(Data, 6742, 38)
        End Function

        ''' <summary>
        ''' Bytes 6882 to 6929.
        ''' </summary>
        Friend Shared Function TextAt6882Len48() As String
            Return TextEncoding.GetString(Data, 6882, 48)
        End Function

        ''' <summary>
        ''' Bytes 6956 to 6969. It is followed directly by TextAt6970Len44.
        ''' </summary>
        Friend Shared Function TextAt6956Len14() As String
            Return TextEncoding.GetString(Data, 6956, 14)
        End Function

        ''' <summary>
        ''' Bytes 6970 to 7013. It ends where both 7014 readers begin.
        ''' </summary>
        Friend Shared Function TextAt6970Len44() As String
            Return TextEncoding.GetString(Data, 6970, 44)
        End Function

        ''' <summary>
        ''' Bytes 7014 to 7021. These are the first eight of the 150 bytes read by TextAt7014Len150.
        ''' </summary>
        Friend Shared Function TextAt7014Len8() As String
            Return TextEncoding.GetString(Data, 7014, 8)
        End Function

        ''' <summary>
        ''' Bytes 7014 to 7163. It shares its start with the eight-byte reader.
        ''' </summary>
        Friend Shared Function TextAt7014Len150() As String
            Return TextEncoding.GetString(Data, 7014, 150)
        End Function

        ''' <summary>
        ''' Bytes 7284 to 7315.
        ''' </summary>
        Friend Shared Function TextAt7284Len32() As String
            Return TextEncoding.GetString(Data, 7284, 32)
        End Function

        ''' <summary>
        ''' Bytes 7498 to 7575. It is the first of three touching readers that run without a gap to
        ''' byte 7659.
        ''' </summary>
        Friend Shared Function TextAt7498Len78() As String
            Return TextEncoding.GetString(Data, 7498, 78)
        End Function

        ''' <summary>
        ''' Bytes 7576 to 7635, between the 7498 and 7636 slices.
        ''' </summary>
        Friend Shared Function TextAt7576Len60() As String
            Return TextEncoding.GetString(Data, 7576, 60)
        End Function

        ''' <summary>
        ''' Bytes 7636 to 7659, the last of the three touching readers.
        ''' </summary>
        Friend Shared Function TextAt7636Len24() As String
            Return TextEncoding.GetString(Data, 7636, 24)
        End Function

        ''' <summary>
        ''' Bytes 7734 to 7751.
        ''' </summary>
        Friend Shared Function TextAt7734Len18() As String
            Return TextEncoding.GetString(Data, 7734, 18)
        End Function

        ''' <summary>
        ''' Bytes 7830 to 7875.
        ''' </summary>
        Friend Shared Function TextAt7830Len46() As String
            Return TextEncoding.GetString(Data, 7830, 46)
        End Function

        ''' <summary>
        ''' Bytes 7898 to 7973.
        ''' </summary>
        Friend Shared Function TextAt7898Len76() As String
            Return TextEncoding.GetString(Data, 7898, 76)
        End Function

        ''' <summary>
        ''' Bytes 7992 to 8003. It ends where TextAt8004Len42 starts.
        ''' </summary>
        Friend Shared Function TextAt7992Len12() As String
            Return TextEncoding.GetString(Data, 7992, 12)
        End Function

        ''' <summary>
        ''' Bytes 8004 to 8045.
        ''' </summary>
        Friend Shared Function TextAt8004Len42() As String
            Return TextEncoding.GetString(Data, 8004, 42)
        End Function

        ''' <summary>
        ''' Bytes 8094 to 8133.
        ''' </summary>
        Friend Shared Function TextAt8094Len40() As String
            Return TextEncoding.GetString(Data, 8094, 40)
        End Function

        ''' <summary>
        ''' Bytes 8158 to 8197.
        ''' </summary>
        Friend Shared Function TextAt8158Len40() As String
            Return TextEncoding.GetString(Data, 8158, 40)
        End Function

        ''' <summary>
        ''' Bytes 8274 to 8383, 110 bytes.
        ''' </summary>
        Friend Shared Function TextAt8274Len110() As String
            Return TextEncoding.GetString(Data, 8274, 110)
        End Function

        ''' <summary>
        ''' Bytes 8392 to 8409.
        ''' </summary>
        Friend Shared Function TextAt8392Len18() As String
            Return TextEncoding.GetString(Data, 8392, 18)
        End Function

        ''' <summary>
        ''' Bytes 8522 to 8651, 130 bytes.
        ''' </summary>
        Friend Shared Function TextAt8522Len130() As String
            Return TextEncoding.GetString(Data, 8522, 130)
        End Function

        ''' <summary>
        ''' Bytes 8726 to 8751.
        ''' </summary>
        Friend Shared Function TextAt8726Len26() As String
            Return TextEncoding.GetString(Data, 8726, 26)
        End Function

        ''' <summary>
        ''' Bytes 8806 to 8883.
        ''' </summary>
        Friend Shared Function TextAt8806Len78() As String
            Return TextEncoding.GetString(Data, 8806, 78)
        End Function

        ''' <summary>
        ''' Bytes 8914 to 8949.
        ''' </summary>
        Friend Shared Function TextAt8914Len36() As String
            Return TextEncoding.GetString(Data, 8914, 36)
        End Function

        ''' <summary>
        ''' Bytes 9068 to 9215, 148 bytes.
        ''' </summary>
        Friend Shared Function TextAt9068Len148() As String
            Return TextEncoding.GetString(Data, 9068, 148)
        End Function

        ''' <summary>
        ''' Bytes 9258 to 9291. The four-byte reader at 9292 follows it directly.
        ''' </summary>
        Friend Shared Function TextAt9258Len34() As String
            Return TextEncoding.GetString(Data, 9258, 34)
        End Function

        ''' <summary>
        ''' Bytes 9292 to 9295, adjacent to the 9258 slice.
        ''' </summary>
        Friend Shared Function TextAt9292Len4() As String
            Return TextEncoding.GetString(Data, 9292, 4)
        End Function

        ''' <summary>
        ''' Bytes 9598 to 9689. It is the first of three touching readers that cover 9598 to 9839
        ''' with no gap.
        ''' </summary>
        Friend Shared Function TextAt9598Len92() As String
            Return TextEncoding.GetString(Data, 9598, 92)
        End Function

        ''' <summary>
        ''' Bytes 9690 to 9799, between the 9598 and 9800 slices.
        ''' </summary>
        Friend Shared Function TextAt9690Len110() As String
            Return TextEncoding.GetString(Data, 9690, 110)
        End Function

        ''' <summary>
        ''' Bytes 9800 to 9839.
        ''' </summary>
        Friend Shared Function TextAt9800Len40() As String
            Return TextEncoding.GetString(Data, 9800, 40)
        End Function

        ''' <summary>
        ''' Bytes 9856 to 9927.
        ''' </summary>
        Friend Shared Function TextAt9856Len72() As String
            Return TextEncoding.GetString(Data, 9856, 72)
        End Function

        ''' <summary>
        ''' Bytes 9956 to 9995. It ends where TextAt9996Len64 begins.
        ''' </summary>
        Friend Shared Function TextAt9956Len40() As String
            Return TextEncoding.GetString(Data, 9956, 40)
        End Function

        ''' <summary>
        ''' Bytes 9996 to 10059. Its last 16 bytes are read again by TextAt10044Len16.
        ''' </summary>
        Friend Shared Function TextAt9996Len64() As String
            Return TextEncoding.GetString(Data, 9996, 64)
        End Function

        ''' <summary>
        ''' Bytes 10044 to 10059, the tail of the 9996 slice; both end at 10060.
        ''' </summary>
        Friend Shared Function TextAt10044Len16() As String
            Return TextEncoding.GetString(Data, 10044, 16)
        End Function

        ''' <summary>
        ''' Bytes 10102 to 10145.
        ''' </summary>
        Friend Shared Function TextAt10102Len44() As String
            Return TextEncoding.GetString(Data, 10102, 44)
        End Function

        ''' <summary>
        ''' Bytes 10168 to 10181.
        ''' </summary>
        Friend Shared Function TextAt10168Len14() As String
            Return TextEncoding.GetString(Data, 10168, 14)
        End Function

        ''' <summary>
        ''' Bytes 10350 to 10383. It is followed without a gap by the 10384 slice.
        ''' </summary>
        Friend Shared Function TextAt10350Len34() As String
            Return TextEncoding.GetString(Data, 10350, 34)
        End Function

        ''' <summary>
        ''' Bytes 10384 to 10401.
        ''' </summary>
        Friend Shared Function TextAt10384Len18() As String
            Return TextEncoding.GetString(Data, 10384, 18)
        End Function

        ''' <summary>
        ''' Bytes 10470 to 10493.
        ''' </summary>
        Friend Shared Function TextAt10470Len24() As String
            Return TextEncoding.GetString(Data, 10470, 24)
        End Function

        ''' <summary>
        ''' Bytes 10518 to 10539.
        ''' </summary>
        Friend Shared Function TextAt10518Len22() As String
            Return TextEncoding.GetString(Data, 10518, 22)
        End Function

        ''' <summary>
        ''' Bytes 10660 to 10667.
        ''' </summary>
        Friend Shared Function TextAt10660Len8() As String
            Return TextEncoding.GetString(Data, 10660, 8)
        End Function

        ''' <summary>
        ''' Bytes 10696 to 10787. It ends where TextAt10788Len38 begins.
        ''' </summary>
        Friend Shared Function TextAt10696Len92() As String
            Return TextEncoding.GetString(Data, 10696, 92)
        End Function

        ''' <summary>
        ''' Bytes 10788 to 10825.
        ''' </summary>
        Friend Shared Function TextAt10788Len38() As String
            Return TextEncoding.GetString(Data, 10788, 38)
        End Function

        ''' <summary>
        ''' Bytes 10956 to 10965. It starts a run of four touching readers that reaches byte 11089.
        ''' </summary>
        Friend Shared Function TextAt10956Len10() As String
            Return TextEncoding.GetString(Data, 10956, 10)
        End Function

        ''' <summary>
        ''' Bytes 10966 to 11027, second in the run from 10956.
        ''' </summary>
        Friend Shared Function TextAt10966Len62() As String
            Return TextEncoding.GetString(Data, 10966, 62)
        End Function

        ''' <summary>
        ''' Bytes 11028 to 11079, third in the same run.
        ''' </summary>
        Friend Shared Function TextAt11028Len52() As String
            Return TextEncoding.GetString(Data, 11028, 52)
        End Function

        ''' <summary>
        ''' Bytes 11080 to 11089, the last of the four touching readers.
        ''' </summary>
        Friend Shared Function TextAt11080Len10() As String
            Return TextEncoding.GetString(Data, 11080, 10)
        End Function

        ''' <summary>
        ''' Bytes 11170 to 11183.
        ''' </summary>
        Friend Shared Function TextAt11170Len14() As String
            Return TextEncoding.GetString(Data, 11170, 14)
        End Function

        ''' <summary>
        ''' Bytes 11232 to 11319.
        ''' </summary>
        Friend Shared Function TextAt11232Len88() As String
            Return TextEncoding.GetString(Data, 11232, 88)
        End Function

        ''' <summary>
        ''' Bytes 11370 to 11391. The 152-byte reader at 11392 follows it directly.
        ''' </summary>
        Friend Shared Function TextAt11370Len22() As String
            Return TextEncoding.GetString(Data, 11370, 22)
        End Function

        ''' <summary>
        ''' Bytes 11392 to 11543.
        ''' </summary>
        Friend Shared Function TextAt11392Len152() As String
            Return TextEncoding.GetString(Data, 11392, 152)
        End Function

        ''' <summary>
        ''' Bytes 11648 to 11683. It ends where TextAt11684Len34 starts.
        ''' </summary>
        Friend Shared Function TextAt11648Len36() As String
            Return TextEncoding.GetString(Data, 11648, 36)
        End Function

        ''' <summary>
        ''' Bytes 11684 to 11717.
        ''' </summary>
        Friend Shared Function TextAt11684Len34() As String
            Return TextEncoding.GetString(Data, 11684, 34)
        End Function

        ''' <summary>
        ''' Bytes 11820 to 11851.
        ''' </summary>
        Friend Shared Function TextAt11820Len32() As String
            Return TextEncoding.GetString(Data, 11820, 32)
        End Function

        ''' <summary>
        ''' Bytes 11942 to 11971.
        ''' </summary>
        Friend Shared Function TextAt11942Len30() As String
            Return TextEncoding.GetString(Data, 11942, 30)
        End Function

        ''' <summary>
        ''' Bytes 12162 to 12211. These are the first 50 of the 72 bytes read by TextAt12162Len72.
        ''' </summary>
        Friend Shared Function TextAt12162Len50() As String
            Return TextEncoding.GetString(Data, 12162, 50)
        End Function

        ''' <summary>
        ''' Bytes 12162 to 12233. It has the same start as the 50-byte reader and runs 22 bytes
        ''' further.
        ''' </summary>
        Friend Shared Function TextAt12162Len72() As String
            Return TextEncoding.GetString(Data, 12162, 72)
        End Function

        ''' <summary>
        ''' Bytes 12364 to 12387. It is followed directly by TextAt12388Len70.
        ''' </summary>
        Friend Shared Function TextAt12364Len24() As String
            Return TextEncoding.GetString(Data, 12364, 24)
        End Function

        ''' <summary>
        ''' Bytes 12388 to 12457.
        ''' </summary>
        Friend Shared Function TextAt12388Len70() As String
            Return TextEncoding.GetString(Data, 12388, 70)
        End Function

        ''' <summary>
        ''' Bytes 12514 to 12607. It contains the four bytes 12544 to 12547 that TextAt12544Len4
        ''' reads.
        ''' </summary>
        Friend Shared Function TextAt12514Len94() As String
            Return TextEncoding.GetString(Data, 12514, 94)
        End Function

        ''' <summary>
        ''' Bytes 12544 to 12547, 30 bytes inside the 12514 slice.
        ''' </summary>
        Friend Shared Function TextAt12544Len4() As String
            Return TextEncoding.GetString(Data, 12544, 4)
        End Function

        ''' <summary>
        ''' Bytes 12636 to 12671.
        ''' </summary>
        Friend Shared Function TextAt12636Len36() As String
            Return TextEncoding.GetString(Data, 12636, 36)
        End Function

        ''' <summary>
        ''' Bytes 12816 to 12867.
        ''' </summary>
        Friend Shared Function TextAt12816Len52() As String
            Return TextEncoding.GetString(Data, 12816, 52)
        End Function

        ''' <summary>
        ''' Bytes 13132 to 13141. These are the first ten of the 22 bytes read by TextAt13132Len22.
        ''' </summary>
        Friend Shared Function TextAt13132Len10() As String
            Return TextEncoding.GetString(Data, 13132, 10)
        End Function

        ''' <summary>
        ''' Bytes 13132 to 13153. It shares its start with the ten-byte reader.
        ''' </summary>
        Friend Shared Function TextAt13132Len22() As String
            Return TextEncoding.GetString(Data, 13132, 22)
        End Function

        ''' <summary>
        ''' Bytes 13192 to 13209.
        ''' </summary>
        Friend Shared Function TextAt13192Len18() As String
            Return TextEncoding.GetString(Data, 13192, 18)
        End Function

        ''' <summary>
        ''' Bytes 13480 to 13553. It starts a run of three touching readers that ends at byte 13633.
        ''' </summary>
        Friend Shared Function TextAt13480Len74() As String
            Return TextEncoding.GetString(Data, 13480, 74)
        End Function

        ''' <summary>
        ''' Bytes 13554 to 13617, between the 13480 and 13618 slices.
        ''' </summary>
        Friend Shared Function TextAt13554Len64() As String
            Return TextEncoding.GetString(Data, 13554, 64)
        End Function

        ''' <summary>
        ''' Bytes 13618 to 13633.
        ''' </summary>
        Friend Shared Function TextAt13618Len16() As String
            Return TextEncoding.GetString(Data, 13618, 16)
        End Function

        ''' <summary>
        ''' Bytes 13668 to 13697.
        ''' </summary>
        Friend Shared Function TextAt13668Len30() As String
            Return TextEncoding.GetString(Data, 13668, 30)
        End Function

        ''' <summary>
        ''' Bytes 13832 to 13909.
        ''' </summary>
        Friend Shared Function TextAt13832Len78() As String
            Return TextEncoding.GetString(Data, 13832, 78)
        End Function

        ''' <summary>
        ''' Bytes 13940 to 13951.
        ''' </summary>
        Friend Shared Function TextAt13940Len12() As String
            Return TextEncoding.GetString(Data, 13940, 12)
        End Function

        ''' <summary>
        ''' Bytes 14248 to 14299.
        ''' </summary>
        Friend Shared Function TextAt14248Len52() As String
            Return TextEncoding.GetString(Data, 14248, 52)
        End Function

        ''' <summary>
        ''' Bytes 14412 to 14445. Its last 20 bytes are also read by TextAt14426Len20.
        ''' </summary>
        Friend Shared Function TextAt14412Len34() As String
            Return TextEncoding.GetString(Data, 14412, 34)
        End Function

        ''' <summary>
        ''' Bytes 14426 to 14445. Both this and the 14412 slice end at 14446, where the 396-byte
        ''' reader begins.
        ''' </summary>
        Friend Shared Function TextAt14426Len20() As String
            Return TextEncoding.GetString(Data, 14426, 20)
        End Function

        ''' <summary>
        ''' Bytes 14446 to 14841, 396 bytes. It is one of the larger slices and is followed directly
        ''' by TextAt14842Len112.
        ''' </summary>
        Friend Shared Function TextAt14446Len396() As String
            Return TextEncoding.GetString(Data, 14446, 396)
        End Function

        ''' <summary>
        ''' Bytes 14842 to 14953.
        ''' </summary>
        Friend Shared Function TextAt14842Len112() As String
            Return TextEncoding.GetString(Data, 14842, 112)
        End Function

        ''' <summary>
        ''' Bytes 14966 to 14993. It ends where TextAt14994Len84 starts.
        ''' </summary>
        Friend Shared Function TextAt14966Len28() As String
            Return TextEncoding.GetString(Data, 14966, 28)
        End Function

        ''' <summary>
        ''' Bytes 14994 to 15077.
        ''' </summary>
        Friend Shared Function TextAt14994Len84() As String
            Return TextEncoding.GetString(Data, 14994, 84)
        End Function

        ''' <summary>
        ''' Bytes 15154 to 15229.
        ''' </summary>
        Friend Shared Function TextAt15154Len76() As String
            Return TextEncoding.GetString(Data, 15154, 76)
        End Function

        ''' <summary>
        ''' Bytes 15472 to 15485. These are the first 14 of the 24 bytes read by TextAt15472Len24,
        ''' and they end at the same byte as TextAt15480Len6.
        ''' </summary>
        Friend Shared Function TextAt15472Len14() As String
            Return TextEncoding.GetString(Data, 15472, 14)
        End Function

        ''' <summary>
        ''' Bytes 15472 to 15495. This contains both the 14-byte reader at the same start and the
        ''' six bytes from 15480.
        ''' </summary>
        Friend Shared Function TextAt15472Len24() As String
            Return TextEncoding.GetString(Data, 15472, 24)
        End Function

        ''' <summary>
        ''' Bytes 15480 to 15485, inside both 15472 slices. Eight bytes in, this decode matches part
        ''' of theirs only if byte 15480 starts a character in TextEncoding.
        ''' </summary>
        Friend Shared Function TextAt15480Len6() As String
            Return TextEncoding.GetString(Data, 15480, 6)
        End Function

        ''' <summary>
        ''' Bytes 15588 to 15611. It is followed directly by the 15612 slice.
        ''' </summary>
        Friend Shared Function TextAt15588Len24() As String
            Return TextEncoding.GetString(Data, 15588, 24)
        End Function

        ''' <summary>
        ''' Bytes 15612 to 15649.
        ''' </summary>
        Friend Shared Function TextAt15612Len38() As String
            Return TextEncoding.GetString(Data, 15612, 38)
        End Function

        ''' <summary>
        ''' Bytes 15828 to 16111, 284 bytes. It ends where TextAt16112Len30 starts.
        ''' </summary>
        Friend Shared Function TextAt15828Len284() As String
            Return TextEncoding.GetString(Data, 15828, 284)
        End Function

        ''' <summary>
        ''' Bytes 16112 to 16141.
        ''' </summary>
        Friend Shared Function TextAt16112Len30() As String
            Return TextEncoding.GetString(Data, 16112, 30)
        End Function

        ''' <summary>
        ''' Bytes 16186 to 16399, 214 bytes.
        ''' </summary>
        Friend Shared Function TextAt16186Len214() As String
            Return TextEncoding.GetString(Data, 16186, 214)
        End Function

        ''' <summary>
        ''' Bytes 16560 to 16619.
        ''' </summary>
        Friend Shared Function TextAt16560Len60() As String
            Return TextEncoding.GetString(Data, 16560, 60)
        End Function

        ''' <summary>
        ''' Bytes 16900 to 16941. It starts a run of four touching readers that reaches byte 17095.
        ''' </summary>
        Friend Shared Function TextAt16900Len42() As String
            Return TextEncoding.GetString(Data, 16900, 42)
        End Function

        ''' <summary>
        ''' Bytes 16942 to 17033, second in the run from 16900.
        ''' </summary>
        Friend Shared Function TextAt16942Len92() As String
            Return TextEncoding.GetString(Data, 16942, 92)
        End Function

        ''' <summary>
        ''' Bytes 17034 to 17051, third in that run.
        ''' </summary>
        Friend Shared Function TextAt17034Len18() As String
            Return TextEncoding.GetString(Data, 17034, 18)
        End Function

        ''' <summary>
        ''' Bytes 17052 to 17095, the last of the four.
        ''' </summary>
        Friend Shared Function TextAt17052Len44() As String
            Return TextEncoding.GetString(Data, 17052, 44)
        End Function

        ''' <summary>
        ''' Bytes 17132 to 17147.
        ''' </summary>
        Friend Shared Function TextAt17132Len16() As String
            Return TextEncoding.GetString(Data, 17132, 16)
        End Function

        ''' <summary>
        ''' Bytes 17388 to 17515, 128 bytes.
        ''' </summary>
        Friend Shared Function TextAt17388Len128() As String
            Return TextEncoding.GetString(Data, 17388, 128)
        End Function

        ''' <summary>
        ''' Bytes 17582 to 17613.
        ''' </summary>
        Friend Shared Function TextAt17582Len32() As String
            Return TextEncoding.GetString(Data, 17582, 32)
        End Function

        ''' <summary>
        ''' Bytes 17692 to 17825, 134 bytes.
        ''' </summary>
        Friend Shared Function TextAt17692Len134() As String
            Return TextEncoding.GetString(Data, 17692, 134)
        End Function

        ''' <summary>
        ''' Bytes 17880 to 17911.
        ''' </summary>
        Friend Shared Function TextAt17880Len32() As String
            Return TextEncoding.GetString(Data, 17880, 32)
        End Function

        ''' <summary>
        ''' Bytes 18012 to 18025.
        ''' </summary>
        Friend Shared Function TextAt18012Len14() As String
            Return TextEncoding.GetString(Data, 18012, 14)
        End Function

        ''' <summary>
        ''' Bytes 18426 to 18497.
        ''' </summary>
        Friend Shared Function TextAt18426Len72() As String
            Return TextEncoding.GetString(Data, 18426, 72)
        End Function

        ''' <summary>
        ''' Bytes 18840 to 18923. The 18878 and 18890 readers cover its last 46 and 34 bytes.
        ''' </summary>
        Friend Shared Function TextAt18840Len84() As String
            Return TextEncoding.GetString(Data, 18840, 84)
        End Function

        ''' <summary>
        ''' Bytes 18878 to 18922 plus 18923, that is 46 bytes ending at 18924 like the 18840 slice.
        ''' </summary>
        Friend Shared Function TextAt18878Len46() As String
            Return TextEncoding.GetString(Data, 18878, 46)
        End Function

        ''' <summary>
        ''' Bytes 18890 to 18923, the last 34 bytes of both the 18840 and 18878 slices.
        ''' </summary>
        Friend Shared Function TextAt18890Len34() As String
            Return TextEncoding.GetString(Data, 18890, 34)
        End Function

        ''' <summary>
        ''' Bytes 18924 to 18977. It begins where the three slices above end, and it is the first 54
        ''' bytes of TextAt18924Len104.
        ''' </summary>
        Friend Shared Function TextAt18924Len54() As String
            Return TextEncoding.GetString(Data, 18924, 54)
        End Function

        ''' <summary>
        ''' Bytes 18924 to 19027. It contains the 54-byte reader at the same start and the 32 bytes
        ''' from 18946.
        ''' </summary>
        Friend Shared Function TextAt18924Len104() As String
            Return TextEncoding.GetString(Data, 18924, 104)
        End Function

        ''' <summary>
        ''' Bytes 18946 to 18977. This is the tail of the 54-byte slice from 18924, ending at the
        ''' same byte 18978.
        ''' </summary>
        Friend Shared Function TextAt18946Len32() As String
            Return TextEncoding.GetString(Data, 18946, 32)
        End Function

        ''' <summary>
        ''' Bytes 19112 to 19137. It is followed directly by the 498-byte reader.
        ''' </summary>
        Friend Shared Function TextAt19112Len26() As String
            Return TextEncoding.GetString(Data, 19112, 26)
        End Function

        ''' <summary>
        ''' Bytes 19138 to 19635, 498 bytes. This is the longest single read in the table.
        ''' </summary>
        Friend Shared Function TextAt19138Len498() As String
            Return TextEncoding.GetString(Data, 19138, 498)
        End Function

        ''' <summary>
        ''' Bytes 19690 to 19737. These are the first 48 of the 70 bytes read by TextAt19690Len70.
        ''' </summary>
        Friend Shared Function TextAt19690Len48() As String
            Return TextEncoding.GetString(Data, 19690, 48)
        End Function

        ''' <summary>
        ''' Bytes 19690 to 19759. It has the same start as the 48-byte reader.
        ''' </summary>
        Friend Shared Function TextAt19690Len70() As String
            Return TextEncoding.GetString(Data, 19690, 70)
        End Function

        ''' <summary>
        ''' Bytes 20470 to 20483.
        ''' </summary>
        Friend Shared Function TextAt20470Len14() As String
            Return TextEncoding.GetString(Data, 20470, 14)
        End Function

        ''' <summary>
        ''' Bytes 20518 to 20583.
        ''' </summary>
        Friend Shared Function TextAt20518Len66() As String
            Return TextEncoding.GetString(Data, 20518, 66)
        End Function

        ''' <summary>
        ''' Bytes 20638 to 20659. It starts a run of three touching readers up to byte 20873.
        ''' </summary>
        Friend Shared Function TextAt20638Len22() As String
            Return TextEncoding.GetString(Data, 20638, 22)
        End Function

        ''' <summary>
        ''' Bytes 20660 to 20713, between the 20638 and 20714 slices.
        ''' </summary>
        Friend Shared Function TextAt20660Len54() As String
            Return TextEncoding.GetString(Data, 20660, 54)
        End Function

        ''' <summary>
        ''' Bytes 20714 to 20873, 160 bytes, ending that run.
        ''' </summary>
        Friend Shared Function TextAt20714Len160() As String
            Return TextEncoding.GetString(Data, 20714, 160)
        End Function

        ''' <summary>
        ''' Bytes 20938 to 20943.
        ''' </summary>
        Friend Shared Function TextAt20938Len6() As String
            Return TextEncoding.GetString(Data, 20938, 6)
        End Function

        ''' <summary>
        ''' Bytes 21016 to 21143, 128 bytes.
        ''' </summary>
        Friend Shared Function TextAt21016Len128() As String
            Return TextEncoding.GetString(Data, 21016, 128)
        End Function

        ''' <summary>
        ''' Bytes 21184 to 21205.
        ''' </summary>
        Friend Shared Function TextAt21184Len22() As String
            Return TextEncoding.GetString(Data, 21184, 22)
        End Function

        ''' <summary>
        ''' Bytes 21294 to 21523, 230 bytes. It ends where TextAt21524Len90 begins.
        ''' </summary>
        Friend Shared Function TextAt21294Len230() As String
            Return TextEncoding.GetString(Data, 21294, 230)
        End Function

        ''' <summary>
        ''' Bytes 21524 to 21613.
        ''' </summary>
        Friend Shared Function TextAt21524Len90() As String
            Return TextEncoding.GetString(Data, 21524, 90)
        End Function

        ''' <summary>
        ''' Bytes 21640 to 21673.
        ''' </summary>
        Friend Shared Function TextAt21640Len34() As String
            Return TextEncoding.GetString(Data, 21640, 34)
        End Function

        ''' <summary>
        ''' Bytes 21786 to 21823. It is followed directly by the 21824 slice.
        ''' </summary>
        Friend Shared Function TextAt21786Len38() As String
            Return TextEncoding.GetString(Data, 21786, 38)
        End Function

        ''' <summary>
        ''' Bytes 21824 to 21847.
        ''' </summary>
        Friend Shared Function TextAt21824Len24() As String
            Return TextEncoding.GetString(Data, 21824, 24)
        End Function

        ''' <summary>
        ''' Bytes 21886 to 21997. This is the shortest of three readers that all start at 21886.
        ''' </summary>
        Friend Shared Function TextAt21886Len112() As String
            Return TextEncoding.GetString(Data, 21886, 112)
        End Function

        ''' <summary>
        ''' Bytes 21886 to 22075. It extends the 112-byte read by 78 bytes.
        ''' </summary>
        Friend Shared Function TextAt21886Len190() As String
            Return TextEncoding.GetString(Data, 21886, 190)
        End Function

        ''' <summary>
        ''' Bytes 21886 to 22091. This is the longest of the three and adds 16 bytes past the
        ''' 190-byte one.
        ''' </summary>
        Friend Shared Function TextAt21886Len206() As String
            Return TextEncoding.GetString(Data, 21886, 206)
        End Function

        ''' <summary>
        ''' Bytes 22202 to 22235.
        ''' </summary>
        Friend Shared Function TextAt22202Len34() As String
            Return TextEncoding.GetString(Data, 22202, 34)
        End Function

        ''' <summary>
        ''' Bytes 22284 to 22311. It ends where TextAt22312Len48 starts.
        ''' </summary>
        Friend Shared Function TextAt22284Len28() As String
            Return TextEncoding.GetString(Data, 22284, 28)
        End Function

        ''' <summary>
        ''' Bytes 22312 to 22359.
        ''' </summary>
        Friend Shared Function TextAt22312Len48() As String
            Return TextEncoding.GetString(Data, 22312, 48)
        End Function

        ''' <summary>
        ''' Bytes 22388 to 22393. These are the first six of the 16 bytes read by TextAt22388Len16.
        ''' </summary>
        Friend Shared Function TextAt22388Len6() As String
            Return TextEncoding.GetString(Data, 22388, 6)
        End Function

        ''' <summary>
        ''' Bytes 22388 to 22403.
        ''' </summary>
        Friend Shared Function TextAt22388Len16() As String
            Return TextEncoding.GetString(Data, 22388, 16)
        End Function

        ''' <summary>
        ''' Bytes 22504 to 22517. It is followed directly by the eight-byte reader at 22518.
        ''' </summary>
        Friend Shared Function TextAt22504Len14() As String
            Return TextEncoding.GetString(Data, 22504, 14)
        End Function

        ''' <summary>
        ''' Bytes 22518 to 22525.
        ''' </summary>
        Friend Shared Function TextAt22518Len8() As String
            Return TextEncoding.GetString(Data, 22518, 8)
        End Function

        ''' <summary>
        ''' Bytes 22544 to 22585.
        ''' </summary>
        Friend Shared Function TextAt22544Len42() As String
            Return TextEncoding.GetString(Data, 22544, 42)
        End Function

        ''' <summary>
        ''' Bytes 22746 to 22821. It ends where TextAt22822Len118 starts.
        ''' </summary>
        Friend Shared Function TextAt22746Len76() As String
            Return TextEncoding.GetString(Data, 22746, 76)
        End Function

        ''' <summary>
        ''' Bytes 22822 to 22939.
        ''' </summary>
        Friend Shared Function TextAt22822Len118() As String
            Return TextEncoding.GetString(Data, 22822, 118)
        End Function

        ''' <summary>
        ''' Bytes 23122 to 23185. It starts a run of three touching readers up to byte 23399.
        ''' </summary>
        Friend Shared Function TextAt23122Len64() As String
            Return TextEncoding.GetString(Data, 23122, 64)
        End Function

        ''' <summary>
        ''' Bytes 23186 to 23277, in the middle of that run.
        ''' </summary>
        Friend Shared Function TextAt23186Len92() As String
            Return TextEncoding.GetString(Data, 23186, 92)
        End Function

        ''' <summary>
        ''' Bytes 23278 to 23399, 122 bytes, ending the run.
        ''' </summary>
        Friend Shared Function TextAt23278Len122() As String
            Return TextEncoding.GetString(Data, 23278, 122)
        End Function

        ''' <summary>
        ''' Bytes 23436 to 23491.
        ''' </summary>
        Friend Shared Function TextAt23436Len56() As String
            Return TextEncoding.GetString(Data, 23436, 56)
        End Function

        ''' <summary>
        ''' Bytes 23614 to 23623. These are the first ten of the 18 bytes read by TextAt23614Len18.
        ''' </summary>
        Friend Shared Function TextAt23614Len10() As String
            Return TextEncoding.GetString(Data, 23614, 10)
        End Function

        ''' <summary>
        ''' Bytes 23614 to 23631.
        ''' </summary>
        Friend Shared Function TextAt23614Len18() As String
            Return TextEncoding.GetString(Data, 23614, 18)
        End Function

        ''' <summary>
        ''' Bytes 23986 to 24021.
        ''' </summary>
        Friend Shared Function TextAt23986Len36() As String
            Return TextEncoding.GetString(Data, 23986, 36)
        End Function

        ''' <summary>
        ''' Bytes 24078 to 24225, 148 bytes. It ends where TextAt24226Len14 begins.
        ''' </summary>
        Friend Shared Function TextAt24078Len148() As String
            Return TextEncoding.GetString(Data, 24078, 148)
        End Function

        ''' <summary>
        ''' Bytes 24226 to 24239.
        ''' </summary>
        Friend Shared Function TextAt24226Len14() As String
            Return TextEncoding.GetString(Data, 24226, 14)
        End Function

        ''' <summary>
        ''' Bytes 24262 to 24287.
        ''' </summary>
        Friend Shared Function TextAt24262Len26() As String
            Return TextEncoding.GetString(Data, 24262, 26)
        End Function

        ''' <summary>
        ''' Bytes 24340 to 24359. It is followed directly by the 24360 slice.
        ''' </summary>
        Friend Shared Function TextAt24340Len20() As String
            Return TextEncoding.GetString(Data, 24340, 20)
        End Function

        ''' <summary>
        ''' Bytes 24360 to 24411.
        ''' </summary>
        Friend Shared Function TextAt24360Len52() As String
            Return TextEncoding.GetString(Data, 24360, 52)
        End Function

        ''' <summary>
        ''' Bytes 24496 to 24551.
        ''' </summary>
        Friend Shared Function TextAt24496Len56() As String
            Return TextEncoding.GetString(Data, 24496, 56)
        End Function

        ''' <summary>
        ''' Bytes 24684 to 24747.
        ''' </summary>
        Friend Shared Function TextAt24684Len64() As String
            Return TextEncoding.GetString(Data, 24684, 64)
        End Function

        ''' <summary>
        ''' Bytes 24914 to 24999.
        ''' </summary>
        Friend Shared Function TextAt24914Len86() As String
            Return TextEncoding.GetString(Data, 24914, 86)
        End Function

        ''' <summary>
        ''' Bytes 25176 to 25289, 114 bytes.
        ''' </summary>
        Friend Shared Function TextAt25176Len114() As String
            Return TextEncoding.GetString(Data, 25176, 114)
        End Function

        ''' <summary>
        ''' Bytes 25320 to 25353.
        ''' </summary>
        Friend Shared Function TextAt25320Len34() As String
            Return TextEncoding.GetString(Data, 25320, 34)
        End Function

        ''' <summary>
        ''' Bytes 25416 to 25421.
        ''' </summary>
        Friend Shared Function TextAt25416Len6() As String
            Return TextEncoding.GetString(Data, 25416, 6)
        End Function

        ''' <summary>
        ''' Bytes 25586 to 25645.
        ''' </summary>
        Friend Shared Function TextAt25586Len60() As String
            Return TextEncoding.GetString(Data, 25586, 60)
        End Function

        ''' <summary>
        ''' Bytes 25716 to 25777.
        ''' </summary>
        Friend Shared Function TextAt25716Len62() As String
            Return TextEncoding.GetString(Data, 25716, 62)
        End Function

        ''' <summary>
        ''' Bytes 25804 to 25831.
        ''' </summary>
        Friend Shared Function TextAt25804Len28() As String
            Return TextEncoding.GetString(Data, 25804, 28)
        End Function

        ''' <summary>
        ''' Bytes 25868 to 25903.
        ''' </summary>
        Friend Shared Function TextAt25868Len36() As String
            Return TextEncoding.GetString(Data, 25868, 36)
        End Function

        ''' <summary>
        ''' Bytes 26134 to 26191.
        ''' </summary>
        Friend Shared Function TextAt26134Len58() As String
            Return TextEncoding.GetString(Data, 26134, 58)
        End Function

        ''' <summary>
        ''' Bytes 26360 to 26437.
        ''' </summary>
        Friend Shared Function TextAt26360Len78() As String
            Return TextEncoding.GetString(Data, 26360, 78)
        End Function

        ''' <summary>
        ''' Bytes 26484 to 26505.
        ''' </summary>
        Friend Shared Function TextAt26484Len22() As String
            Return TextEncoding.GetString(Data, 26484, 22)
        End Function

        ''' <summary>
        ''' Bytes 26562 to 26597. It ends where TextAt26598Len16 starts.
        ''' </summary>
        Friend Shared Function TextAt26562Len36() As String
            Return TextEncoding.GetString(Data, 26562, 36)
        End Function

        ''' <summary>
        ''' Bytes 26598 to 26613.
        ''' </summary>
        Friend Shared Function TextAt26598Len16() As String
            Return TextEncoding.GetString(Data, 26598, 16)
        End Function

        ''' <summary>
        ''' Bytes 26624 to 26705.
        ''' </summary>
        Friend Shared Function TextAt26624Len82() As String
            Return TextEncoding.GetString(Data, 26624, 82)
        End Function

        ''' <summary>
        ''' Bytes 26762 to 26773.
        ''' </summary>
        Friend Shared Function TextAt26762Len12() As String
            Return TextEncoding.GetString(Data, 26762, 12)
        End Function

        ''' <summary>
        ''' Bytes 27032 to 27045.
        ''' </summary>
        Friend Shared Function TextAt27032Len14() As String
            Return TextEncoding.GetString(Data, 27032, 14)
        End Function

        ''' <summary>
        ''' Bytes 27140 to 27217.
        ''' </summary>
        Friend Shared Function TextAt27140Len78() As String
            Return TextEncoding.GetString(Data, 27140, 78)
        End Function

        ''' <summary>
        ''' Bytes 27342 to 27373.
        ''' </summary>
        Friend Shared Function TextAt27342Len32() As String
            Return TextEncoding.GetString(Data, 27342, 32)
        End Function

        ''' <summary>
        ''' Bytes 27464 to 27471.
        ''' </summary>
        Friend Shared Function TextAt27464Len8() As String
            Return TextEncoding.GetString(Data, 27464, 8)
        End Function

        ''' <summary>
        ''' Bytes 27764 to 27935, 172 bytes.
        ''' </summary>
        Friend Shared Function TextAt27764Len172() As String
            Return TextEncoding.GetString(Data, 27764, 172)
        End Function

        ''' <summary>
        ''' Bytes 28008 to 28075. It is followed directly by TextAt28076Len34.
        ''' </summary>
        Friend Shared Function TextAt28008Len68() As String
            Return TextEncoding.GetString(Data, 28008, 68)
        End Function

        ''' <summary>
        ''' Bytes 28076 to 28109.
        ''' </summary>
        Friend Shared Function TextAt28076Len34() As String
            Return TextEncoding.GetString(Data, 28076, 34)
        End Function

        ''' <summary>
        ''' Bytes 28168 to 28197.
        ''' </summary>
        Friend Shared Function TextAt28168Len30() As String
            Return TextEncoding.GetString(Data, 28168, 30)
        End Function

        ''' <summary>
        ''' Bytes 28644 to 28663. It ends where TextAt28664Len26 starts.
        ''' </summary>
        Friend Shared Function TextAt28644Len20() As String
            Return TextEncoding.GetString(Data, 28644, 20)
        End Function

        ''' <summary>
        ''' Bytes 28664 to 28689.
        ''' </summary>
        Friend Shared Function TextAt28664Len26() As String
            Return TextEncoding.GetString(Data, 28664, 26)
        End Function

        ''' <summary>
        ''' Bytes 28824 to 28895. This is the first of two equal 72-byte reads that touch end to
        ''' end.
        ''' </summary>
        Friend Shared Function TextAt28824Len72() As String
            Return TextEncoding.GetString(Data, 28824, 72)
        End Function

        ''' <summary>
        ''' Bytes 28896 to 28967, directly after the 28824 slice and of the same length.
        ''' </summary>
        Friend Shared Function TextAt28896Len72() As String
            Return TextEncoding.GetString(Data, 28896, 72)
        End Function

        ''' <summary>
        ''' Bytes 29030 to 29101, a third 72-byte read, 62 bytes after the previous one ends.
        ''' </summary>
        Friend Shared Function TextAt29030Len72() As String
            Return TextEncoding.GetString(Data, 29030, 72)
        End Function

        ''' <summary>
        ''' Bytes 29154 to 29205.
        ''' </summary>
        Friend Shared Function TextAt29154Len52() As String
            Return TextEncoding.GetString(Data, 29154, 52)
        End Function

        ''' <summary>
        ''' Bytes 29610 to 29695.
        ''' </summary>
        Friend Shared Function TextAt29610Len86() As String
            Return TextEncoding.GetString(Data, 29610, 86)
        End Function

        ''' <summary>
        ''' Bytes 29796 to 29831.
        ''' </summary>
        Friend Shared Function TextAt29796Len36() As String
            Return TextEncoding.GetString(Data, 29796, 36)
        End Function

        ''' <summary>
        ''' Bytes 29888 to 29929. It ends where TextAt29930Len38 starts.
        ''' </summary>
        Friend Shared Function TextAt29888Len42() As String
            Return TextEncoding.GetString(Data, 29888, 42)
        End Function

        ''' <summary>
        ''' Bytes 29930 to 29967.
        ''' </summary>
        Friend Shared Function TextAt29930Len38() As String
            Return TextEncoding.GetString(Data, 29930, 38)
        End Function

        ''' <summary>
        ''' Bytes 29994 to 30007.
        ''' </summary>
        Friend Shared Function TextAt29994Len14() As String
            Return TextEncoding.GetString(Data, 29994, 14)
        End Function

        ''' <summary>
        ''' Bytes 30074 to 30105. It is followed directly by the 30106 slice.
        ''' </summary>
        Friend Shared Function TextAt30074Len32() As String
            Return TextEncoding.GetString(Data, 30074, 32)
        End Function

        ''' <summary>
        ''' Bytes 30106 to 30147.
        ''' </summary>
        Friend Shared Function TextAt30106Len42() As String
            Return TextEncoding.GetString(Data, 30106, 42)
        End Function

        ''' <summary>
        ''' Bytes 30172 to 30185. It ends where TextAt30186Len16 starts.
        ''' </summary>
        Friend Shared Function TextAt30172Len14() As String
            Return TextEncoding.GetString(Data, 30172, 14)
        End Function

        ''' <summary>
        ''' Bytes 30186 to 30201.
        ''' </summary>
        Friend Shared Function TextAt30186Len16() As String
            Return TextEncoding.GetString(Data, 30186, 16)
        End Function

        ''' <summary>
        ''' Bytes 30282 to 30343.
        ''' </summary>
        Friend Shared Function TextAt30282Len62() As String
            Return TextEncoding.GetString(Data, 30282, 62)
        End Function

        ''' <summary>
        ''' Bytes 30386 to 30391.
        ''' </summary>
        Friend Shared Function TextAt30386Len6() As String
            Return TextEncoding.GetString(Data, 30386, 6)
        End Function

        ''' <summary>
        ''' Bytes 30504 to 30511.
        ''' </summary>
        Friend Shared Function TextAt30504Len8() As String
            Return TextEncoding.GetString(Data, 30504, 8)
        End Function

        ''' <summary>
        ''' Bytes 30546 to 30577. It is followed directly by the 30578 slice.
        ''' </summary>
        Friend Shared Function TextAt30546Len32() As String
            Return TextEncoding.GetString(Data, 30546, 32)
        End Function

        ''' <summary>
        ''' Bytes 30578 to 30591.
        ''' </summary>
        Friend Shared Function TextAt30578Len14() As String
            Return TextEncoding.GetString(Data, 30578, 14)
        End Function

        ''' <summary>
        ''' Bytes 30642 to 30705.
        ''' </summary>
        Friend Shared Function TextAt30642Len64() As String
            Return TextEncoding.GetString(Data, 30642, 64)
        End Function

        ''' <summary>
        ''' Bytes 30822 to 30873.
        ''' </summary>
        Friend Shared Function TextAt30822Len52() As String
            Return TextEncoding.GetString(Data, 30822, 52)
        End Function

        ''' <summary>
        ''' Bytes 30890 to 30911.
        ''' </summary>
        Friend Shared Function TextAt30890Len22() As String
            Return TextEncoding.GetString(Data, 30890, 22)
        End Function

        ''' <summary>
        ''' Bytes 30948 to 30971.
        ''' </summary>
        Friend Shared Function TextAt30948Len24() As String
            Return TextEncoding.GetString(Data, 30948, 24)
        End Function

        ''' <summary>
        ''' Bytes 31196 to 31551, 356 bytes, the second longest read in the table.
        ''' </summary>
        Friend Shared Function TextAt31196Len356() As String
            Return TextEncoding.GetString(Data, 31196, 356)
        End Function

        ''' <summary>
        ''' Bytes 31686 to 31729.
        ''' </summary>
        Friend Shared Function TextAt31686Len44() As String
            Return TextEncoding.GetString(Data, 31686, 44)
        End Function

        ''' <summary>
        ''' Bytes 31768 to 31809. It starts a run of four touching readers that reaches byte 32077.
        ''' </summary>
        Friend Shared Function TextAt31768Len42() As String
            Return TextEncoding.GetString(Data, 31768, 42)
        End Function

        ''' <summary>
        ''' Bytes 31810 to 31839, second in that run.
        ''' </summary>
        Friend Shared Function TextAt31810Len30() As String
            Return TextEncoding.GetString(Data, 31810, 30)
        End Function

        ''' <summary>
        ''' Bytes 31840 to 32045, 206 bytes, third in the run.
        ''' </summary>
        Friend Shared Function TextAt31840Len206() As String
            Return TextEncoding.GetString(Data, 31840, 206)
        End Function

        ''' <summary>
        ''' Bytes 32046 to 32077, the last of the four.
        ''' </summary>
        Friend Shared Function TextAt32046Len32() As String
            Return TextEncoding.GetString(Data, 32046, 32)
        End Function

        ''' <summary>
        ''' Bytes 32274 to 32505, 232 bytes.
        ''' </summary>
        Friend Shared Function TextAt32274Len232() As String
            Return TextEncoding.GetString(Data, 32274, 232)
        End Function

        ''' <summary>
        ''' Bytes 32598 to 32621.
        ''' </summary>
        Friend Shared Function TextAt32598Len24() As String
            Return TextEncoding.GetString(Data, 32598, 24)
        End Function

        ''' <summary>
        ''' Bytes 32730 to 32779.
        ''' </summary>
        Friend Shared Function TextAt32730Len50() As String
            Return TextEncoding.GetString(Data, 32730, 50)
        End Function

        ''' <summary>
        ''' Bytes 32798 to 32845.
        ''' </summary>
        Friend Shared Function TextAt32798Len48() As String
            Return TextEncoding.GetString(Data, 32798, 48)
        End Function

        ''' <summary>
        ''' Bytes 33264 to 33339.
        ''' </summary>
        Friend Shared Function TextAt33264Len76() As String
            Return TextEncoding.GetString(Data, 33264, 76)
        End Function

        ''' <summary>
        ''' Bytes 33358 to 33381.
        ''' </summary>
        Friend Shared Function TextAt33358Len24() As String
            Return TextEncoding.GetString(Data, 33358, 24)
        End Function

        ''' <summary>
        ''' Bytes 33888 to 33923. It ends where TextAt33924Len60 starts.
        ''' </summary>
        Friend Shared Function TextAt33888Len36() As String
            Return TextEncoding.GetString(Data, 33888, 36)
        End Function

        ''' <summary>
        ''' Bytes 33924 to 33983.
        ''' </summary>
        Friend Shared Function TextAt33924Len60() As String
            Return TextEncoding.GetString(Data, 33924, 60)
        End Function

        ''' <summary>
        ''' Bytes 34706 to 34761. It is followed directly by an equal-length 56-byte read.
        ''' </summary>
        Friend Shared Function TextAt34706Len56() As String
            Return TextEncoding.GetString(Data, 34706, 56)
        End Function

        ''' <summary>
        ''' Bytes 34762 to 34817.
        ''' </summary>
        Friend Shared Function TextAt34762Len56() As String
            Return TextEncoding.GetString(Data, 34762, 56)
        End Function

        ''' <summary>
        ''' Bytes 34834 to 34837. It starts a run of four touching readers up to byte 34977.
        ''' </summary>
        Friend Shared Function TextAt34834Len4() As String
            Return TextEncoding.GetString(Data, 34834, 4)
        End Function

        ''' <summary>
        ''' Bytes 34838 to 34865, second in that run.
        ''' </summary>
        Friend Shared Function TextAt34838Len28() As String
            Return TextEncoding.GetString(Data, 34838, 28)
        End Function

        ''' <summary>
        ''' Bytes 34866 to 34929, third in the run.
        ''' </summary>
        Friend Shared Function TextAt34866Len64() As String
            Return TextEncoding.GetString(Data, 34866, 64)
        End Function

        ''' <summary>
        ''' Bytes 34930 to 34977, ending the run.
        ''' </summary>
        Friend Shared Function TextAt34930Len48() As String
            Return TextEncoding.GetString(Data, 34930, 48)
        End Function

        ''' <summary>
        ''' Bytes 35248 to 35291. These are the first 44 of the 210 bytes read by TextAt35248Len210.
        ''' </summary>
        Friend Shared Function TextAt35248Len44() As String
            Return TextEncoding.GetString(Data, 35248, 44)
        End Function

        ''' <summary>
        ''' Bytes 35248 to 35457. It shares its start with the 44-byte reader.
        ''' </summary>
        Friend Shared Function TextAt35248Len210() As String
            Return TextEncoding.GetString(Data, 35248, 210)
        End Function

        ''' <summary>
        ''' Bytes 35914 to 35967.
        ''' </summary>
        Friend Shared Function TextAt35914Len54() As String
            Return TextEncoding.GetString(Data, 35914, 54)
        End Function

        ''' <summary>
        ''' Bytes 36252 to 36309.
        ''' </summary>
        Friend Shared Function TextAt36252Len58() As String
            Return TextEncoding.GetString(Data, 36252, 58)
        End Function

        ''' <summary>
        ''' Bytes 36330 to 36391. It ends where TextAt36392Len6 starts.
        ''' </summary>
        Friend Shared Function TextAt36330Len62() As String
            Return TextEncoding.GetString(Data, 36330, 62)
        End Function

        ''' <summary>
        ''' Bytes 36392 to 36397.
        ''' </summary>
        Friend Shared Function TextAt36392Len6() As String
            Return TextEncoding.GetString(Data, 36392, 6)
        End Function

        ''' <summary>
        ''' Bytes 36664 to 36707.
        ''' </summary>
        Friend Shared Function TextAt36664Len44() As String
            Return TextEncoding.GetString(Data, 36664, 44)
        End Function

        ''' <summary>
        ''' Bytes 36814 to 36839. It is followed directly by the 36840 slice.
        ''' </summary>
        Friend Shared Function TextAt36814Len26() As String
            Return TextEncoding.GetString(Data, 36814, 26)
        End Function

        ''' <summary>
        ''' Bytes 36840 to 36915.
        ''' </summary>
        Friend Shared Function TextAt36840Len76() As String
            Return TextEncoding.GetString(Data, 36840, 76)
        End Function

        ''' <summary>
        ''' Bytes 37028 to 37085.
        ''' </summary>
        Friend Shared Function TextAt37028Len58() As String
            Return TextEncoding.GetString(Data, 37028, 58)
        End Function

        ''' <summary>
        ''' Bytes 37126 to 37149. It ends where both 37150 readers begin.
        ''' </summary>
        Friend Shared Function TextAt37126Len24() As String
            Return TextEncoding.GetString(Data, 37126, 24)
        End Function

        ''' <summary>
        ''' Bytes 37150 to 37153. These are the first four of the six bytes read by TextAt37150Len6.
        ''' </summary>
        Friend Shared Function TextAt37150Len4() As String
            Return TextEncoding.GetString(Data, 37150, 4)
        End Function

        ''' <summary>
        ''' Bytes 37150 to 37155.
        ''' </summary>
        Friend Shared Function TextAt37150Len6() As String
            Return TextEncoding.GetString(Data, 37150, 6)
        End Function

        ''' <summary>
        ''' Bytes 37182 to 37223.
        ''' </summary>
        Friend Shared Function TextAt37182Len42() As String
            Return TextEncoding.GetString(Data, 37182, 42)
        End Function

        ''' <summary>
        ''' Bytes 37756 to 37807.
        ''' </summary>
        Friend Shared Function TextAt37756Len52() As String
            Return TextEncoding.GetString(Data, 37756, 52)
        End Function

        ''' <summary>
        ''' Bytes 37866 to 38019, 154 bytes.
        ''' </summary>
        Friend Shared Function TextAt37866Len154() As String
            Return TextEncoding.GetString(Data, 37866, 154)
        End Function

        ''' <summary>
        ''' Bytes 38052 to 38083.
        ''' </summary>
        Friend Shared Function TextAt38052Len32() As String
            Return TextEncoding.GetString(Data, 38052, 32)
        End Function

        ''' <summary>
        ''' Bytes 38150 to 38193.
        ''' </summary>
        Friend Shared Function TextAt38150Len44() As String
            Return TextEncoding.GetString(Data, 38150, 44)
        End Function

        ''' <summary>
        ''' Bytes 38272 to 38307.
        ''' </summary>
        Friend Shared Function TextAt38272Len36() As String
            Return TextEncoding.GetString(Data, 38272, 36)
        End Function

        ''' <summary>
        ''' Bytes 38406 to 38487.
        ''' </summary>
        Friend Shared Function TextAt38406Len82() As String
            Return TextEncoding.GetString(Data, 38406, 82)
        End Function

        ''' <summary>
        ''' Bytes 38532 to 38571. It starts a run of three touching readers up to byte 38667.
        ''' </summary>
        Friend Shared Function TextAt38532Len40() As String
            Return TextEncoding.GetString(Data, 38532, 40)
        End Function

        ''' <summary>
        ''' Bytes 38572 to 38629, in the middle of that run.
        ''' </summary>
        Friend Shared Function TextAt38572Len58() As String
            Return TextEncoding.GetString(Data, 38572, 58)
        End Function

        ''' <summary>
        ''' Bytes 38630 to 38667, ending the run.
        ''' </summary>
        Friend Shared Function TextAt38630Len38() As String
            Return TextEncoding.GetString(Data, 38630, 38)
        End Function

        ''' <summary>
        ''' Bytes 38690 to 38731.
        ''' </summary>
        Friend Shared Function TextAt38690Len42() As String
            Return TextEncoding.GetString(Data, 38690, 42)
        End Function

        ''' <summary>
        ''' Bytes 38986 to 39031.
        ''' </summary>
        Friend Shared Function TextAt38986Len46() As String
            Return TextEncoding.GetString(Data, 38986, 46)
        End Function

        ''' <summary>
        ''' Bytes 39236 to 39299.
        ''' </summary>
        Friend Shared Function TextAt39236Len64() As String
            Return TextEncoding.GetString(Data, 39236, 64)
        End Function

        ''' <summary>
        ''' Bytes 39318 to 39369. It is followed directly by an equal-length 52-byte read.
        ''' </summary>
        Friend Shared Function TextAt39318Len52() As String
            Return TextEncoding.GetString(Data, 39318, 52)
        End Function

        ''' <summary>
        ''' Bytes 39370 to 39421.
        ''' </summary>
        Friend Shared Function TextAt39370Len52() As String
            Return TextEncoding.GetString(Data, 39370, 52)
        End Function

        ''' <summary>
        ''' Bytes 39462 to 39497.
        ''' </summary>
        Friend Shared Function TextAt39462Len36() As String
            Return TextEncoding.GetString(Data, 39462, 36)
        End Function

        ''' <summary>
        ''' Bytes 39542 to 39555. Its last twelve bytes are also read by TextAt39544Len12.
        ''' </summary>
        Friend Shared Function TextAt39542Len14() As String
            Return TextEncoding.GetString(Data, 39542, 14)
        End Function

        ''' <summary>
        ''' Bytes 39544 to 39555. This is the tail of the 39542 slice, two bytes after its start,
        ''' and both end at 39556.
        ''' </summary>
        Friend Shared Function TextAt39544Len12() As String
            Return TextEncoding.GetString(Data, 39544, 12)
        End Function

        ''' <summary>
        ''' Bytes 39578 to 39651.
        ''' </summary>
        Friend Shared Function TextAt39578Len74() As String
            Return TextEncoding.GetString(Data, 39578, 74)
        End Function

        ''' <summary>
        ''' Bytes 39894 to 39933.
        ''' </summary>
        Friend Shared Function TextAt39894Len40() As String
            Return TextEncoding.GetString(Data, 39894, 40)
        End Function

        ''' <summary>
        ''' Bytes 40078 to 40115. It starts a run of four touching readers that reaches byte 40337.
        ''' </summary>
        Friend Shared Function TextAt40078Len38() As String
            Return TextEncoding.GetString(Data, 40078, 38)
        End Function

        ''' <summary>
        ''' Bytes 40116 to 40165, second in that run.
        ''' </summary>
        Friend Shared Function TextAt40116Len50() As String
            Return TextEncoding.GetString(Data, 40116, 50)
        End Function

        ''' <summary>
        ''' Bytes 40166 to 40321, 156 bytes, third in the run.
        ''' </summary>
        Friend Shared Function TextAt40166Len156() As String
            Return TextEncoding.GetString(Data, 40166, 156)
        End Function

        ''' <summary>
        ''' Bytes 40322 to 40337, the last of the four.
        ''' </summary>
        Friend Shared Function TextAt40322Len16() As String
            Return TextEncoding.GetString(Data, 40322, 16)
        End Function

        ''' <summary>
        ''' Bytes 40546 to 40565. It ends where TextAt40566Len34 starts.
        ''' </summary>
        Friend Shared Function TextAt40546Len20() As String
            Return TextEncoding.GetString(Data, 40546, 20)
        End Function

        ''' <summary>
        ''' Bytes 40566 to 40599.
        ''' </summary>
        Friend Shared Function TextAt40566Len34() As String
            Return TextEncoding.GetString(Data, 40566, 34)
        End Function

        ''' <summary>
        ''' Bytes 40722 to 40737.
        ''' </summary>
        Friend Shared Function TextAt40722Len16() As String
            Return TextEncoding.GetString(Data, 40722, 16)
        End Function

        ''' <summary>
        ''' Bytes 40896 to 40979.
        ''' </summary>
        Friend Shared Function TextAt40896Len84() As String
            Return TextEncoding.GetString(Data, 40896, 84)
        End Function

        ''' <summary>
        ''' Bytes 41114 to 41145.
        ''' </summary>
        Friend Shared Function TextAt41114Len32() As String
            Return TextEncoding.GetString(Data, 41114, 32)
        End Function

        ''' <summary>
        ''' Bytes 41184 to 41209.
        ''' </summary>
        Friend Shared Function TextAt41184Len26() As String
            Return TextEncoding.GetString(Data, 41184, 26)
        End Function

        ''' <summary>
        ''' Bytes 41450 to 41495. It is followed directly by the 41496 slice.
        ''' </summary>
        Friend Shared Function TextAt41450Len46() As String
            Return TextEncoding.GetString(Data, 41450, 46)
        End Function

        ''' <summary>
        ''' Bytes 41496 to 41529.
        ''' </summary>
        Friend Shared Function TextAt41496Len34() As String
            Return TextEncoding.GetString(Data, 41496, 34)
        End Function

        ''' <summary>
        ''' Bytes 41574 to 41869, 296 bytes.
        ''' </summary>
        Friend Shared Function TextAt41574Len296() As String
            Return TextEncoding.GetString(Data, 41574, 296)
        End Function

        ''' <summary>
        ''' Bytes 41988 to 42111, 124 bytes. It ends where TextAt42112Len18 starts.
        ''' </summary>
        Friend Shared Function TextAt41988Len124() As String
            Return TextEncoding.GetString(Data, 41988, 124)
        End Function

        ''' <summary>
        ''' Bytes 42112 to 42129.
        ''' </summary>
        Friend Shared Function TextAt42112Len18() As String
            Return TextEncoding.GetString(Data, 42112, 18)
        End Function

        ''' <summary>
        ''' Bytes 42162 to 42229.
        ''' </summary>
        Friend Shared Function TextAt42162Len68() As String
            Return TextEncoding.GetString(Data, 42162, 68)
        End Function

        ''' <summary>
        ''' Bytes 42250 to 42267.
        ''' </summary>
        Friend Shared Function TextAt42250Len18() As String
            Return TextEncoding.GetString(Data, 42250, 18)
        End Function

        ''' <summary>
        ''' Bytes 42302 to 42431, 130 bytes.
        ''' </summary>
        Friend Shared Function TextAt42302Len130() As String
            Return TextEncoding.GetString(Data, 42302, 130)
        End Function

        ''' <summary>
        ''' Bytes 42632 to 42877. This is the highest slice, so its end, 42878, is the least length
        ''' Data must have for every TextAt reader to succeed.
        ''' </summary>
        Friend Shared Function TextAt42632Len246() As String
            Return TextEncoding.GetString(Data, 42632, 246)
        End Function

        ''' <summary>
        ''' Members whose names carry no offset: their text is not known here, so they return Nothing.
        ''' </summary>
        Friend Shared Function AddGroupErrorText() As String
            ' These members read neither Data nor TextEncoding, so unlike the TextAt readers they
            ' return without throwing whatever state those fields are in. A caller calling a
            ' String method such as Length or Trim on the result gets a NullReferenceException.
            Return Nothing
        End Function

        ''' <summary>
        ''' Every call yields Nothing, so String.IsNullOrEmpty on this result is always True.
        ''' </summary>
        Friend Shared Function AddGroupMethodName() As String
            Return Nothing
        End Function

        Friend Shared Function AddGroupToRoleMethodName() As String
            Return Nothing
        End Function

        Friend Shared Function AddRoleDefinitionErrorText() As String
            Return Nothing
        End Function

        ''' <summary>
        ''' Two members here returning Nothing compare equal with String.Equals, whatever their
        ''' names suggest about their text.
        ''' </summary>
        Friend Shared Function AddRoleDefMethodName() As String
            Return Nothing
        End Function

        Friend Shared Function AddRoleMethodName() As String
            Return Nothing
        End Function

        Friend Shared Function AddUserCollectionToGroupMethodName() As String
            Return Nothing
        End Function

        Friend Shared Function AddUserCollectionToRoleMethodName() As String
            Return Nothing
        End Function

        ''' <summary>
        ''' Passed as a Dictionary(Of String, …) key or to a lookup on one, Nothing raises
        ''' ArgumentNullException.
        ''' </summary>
        Friend Shared Function AddUserRootElementName() As String
            Return Nothing
        End Function

        Friend Shared Function AddUsersErrorText() As String
            Return Nothing
        End Function

        Friend Shared Function AddUserToGroupMethodName() As String
            Return Nothing
        End Function

        Friend Shared Function AddUserToRoleMethodName() As String
            Return Nothing
        End Function

        Friend Shared Function AlternateFolderAttribute() As String
            Return Nothing
        End Function

        Friend Shared Function AlternateTypeAttributeName() As String
            Return Nothing
        End Function

        ''' <summary>
        ''' Used as the search text of String.Replace, Nothing raises ArgumentNullException rather
        ''' than replacing anything.
        ''' </summary>
        Friend Shared Function AltLineBreakText() As String
            Return Nothing
        End Function

        Friend Shared Function AltLinkType() As String
            Return Nothing
        End Function

        Friend Shared Function AltNameAttribute() As String
            Return Nothing
        End Function

        Friend Shared Function AltPathAttribute() As String
            Return Nothing
        End Function

        Friend Shared Function AreaIdErrorText() As String
            Return Nothing
        End Function

        ''' <summary>
        ''' As a key into a Dictionary(Of String, …), this Nothing makes Add, Item and TryGetValue
        ''' raise ArgumentNullException.
        ''' </summary>
        Friend Shared Function AuthorKey() As String
            Return Nothing
        End Function

        Friend Shared Function AuthorNameKey() As String
            Return Nothing
        End Function

        Friend Shared Function ave() As String
            Return Nothing
        End Function

        Friend Shared Function avr() As String
            Return Nothing
        End Function

        Friend Shared Function avw() As String
            Return Nothing
        End Function

        Friend Shared Function avy() As String
            Return Nothing
        End Function

        Friend Shared Function awb() As String
            Return Nothing
        End Function

        Friend Shared Function axh() As String
            Return Nothing
        End Function

        Friend Shared Function axi() As String
            Return Nothing
        End Function

        Friend Shared Function axj() As String
            Return Nothing
        End Function

        Friend Shared Function axk() As String
            Return Nothing
        End Function

        Friend Shared Function axl() As String
            Return Nothing
        End Function

        Friend Shared Function axm() As String
            Return Nothing
        End Function

        Friend Shared Function axn() As String
            Return Nothing
        End Function

        Friend Shared Function axo() As String
            Return Nothing
        End Function

        Friend Shared Function axp() As String
            Return Nothing
        End Function

        Friend Shared Function axq() As String
            Return Nothing
        End Function

        Friend Shared Function axr() As String
            Return Nothing
        End Function

        Friend Shared Function axs() As String
            Return Nothing
        End Function

        Friend Shared Function axt() As String
            Return Nothing
        End Function

        Friend Shared Function axu() As String
            Return Nothing
        End Function

        Friend Shared Function axv() As String
            Return Nothing
        End Function

        Friend Shared Function axw() As String
            Return Nothing
        End Function

        Friend Shared Function axx() As String
            Return Nothing
        End Function

        Friend Shared Function ayd() As String
            Return Nothing
        End Function

        Friend Shared Function aye() As String
            Return Nothing
        End Function

        Friend Shared Function ayf() As String
            Return Nothing
        End Function

        Friend Shared Function ayg() As String
            Return Nothing
        End Function

        Friend Shared Function ayk() As String
            Return Nothing
        End Function

        Friend Shared Function ayp() As String
            Return Nothing
        End Function

        Friend Shared Function ayq() As String
            Return Nothing
        End Function

        Friend Shared Function ayr() As String
            Return Nothing
        End Function

        Friend Shared Function ays() As String
            Return Nothing
        End Function

        Friend Shared Function ayt() As String
            Return Nothing
        End Function

        Friend Shared Function ayu() As String
            Return Nothing
        End Function

        Friend Shared Function ayv() As String
            Return Nothing
        End Function

        Friend Shared Function ayw() As String
            Return Nothing
        End Function

        Friend Shared Function ayx() As String
            Return Nothing
        End Function

        Friend Shared Function ayy() As String
            Return Nothing
        End Function

        Friend Shared Function ayz() As String
            Return Nothing
        End Function

        Friend Shared Function aza() As String
            Return Nothing
        End Function

        Friend Shared Function azb() As String
            Return Nothing
        End Function

        Friend Shared Function azc() As String
            Return Nothing
        End Function

        Friend Shared Function azd() As String
            Return Nothing
        End Function

        Friend Shared Function aze() As String
            Return Nothing
        End Function

        Friend Shared Function azf() As String
            Return Nothing
        End Function

        Friend Shared Function azg() As String
            Return Nothing
        End Function

        Friend Shared Function azh() As String
            Return Nothing
        End Function

        Friend Shared Function azi() As String
            Return Nothing
        End Function

        Friend Shared Function azj() As String
            Return Nothing
        End Function

        Friend Shared Function azk() As String
            Return Nothing
        End Function

        Friend Shared Function azl() As String
            Return Nothing
        End Function

        Friend Shared Function azm() As String
            Return Nothing
        End Function

        Friend Shared Function azn() As String
            Return Nothing
        End Function

        Friend Shared Function azo() As String
            Return Nothing
        End Function

        Friend Shared Function azp() As String
            Return Nothing
        End Function

        Friend Shared Function azq() As String
            Return Nothing
        End Function

        Friend Shared Function azr() As String
            Return Nothing
        End Function

        Friend Shared Function azs() As String
            Return Nothing
        End Function

        Friend Shared Function azt() As String
            Return Nothing
        End Function

        Friend Shared Function azu() As String
            Return Nothing
        End Function

        Friend Shared Function azv() As String
            Return Nothing
        End Function

        Friend Shared Function azw() As String
            Return Nothing
        End Function

        Friend Shared Function azx() As String
            Return Nothing
        End Function

        Friend Shared Function azy() As String
            Return Nothing
        End Function

        Friend Shared Function azz() As String
            Return Nothing
        End Function

        Friend Shared Function baa() As String
            Return Nothing
        End Function

        Friend Shared Function bab() As String
            Return Nothing
        End Function

        Friend Shared Function bac() As String
            Return Nothing
        End Function

        ''' <summary>
        ''' A Nothing passed as the path part of System.IO.Path.Combine raises
        ''' ArgumentNullException.
        ''' </summary>
        Friend Shared Function BackSlash() As String
            Return Nothing
        End Function

        Friend Shared Function bad() As String
            Return Nothing
        End Function

        Friend Shared Function bae() As String
            Return Nothing
        End Function

        Friend Shared Function baf() As String
            Return Nothing
        End Function

        Friend Shared Function bag() As String
            Return Nothing
        End Function

        Friend Shared Function bah() As String
            Return Nothing
        End Function

        Friend Shared Function bai() As String
            Return Nothing
        End Function

        Friend Shared Function baj() As String
            Return Nothing
        End Function

        Friend Shared Function bak() As String
            Return Nothing
        End Function

        Friend Shared Function bal() As String
            Return Nothing
        End Function

        Friend Shared Function bam() As String
            Return Nothing
        End Function

        Friend Shared Function ban() As String
            Return Nothing
        End Function

        Friend Shared Function bao() As String
            Return Nothing
        End Function

        Friend Shared Function bap() As String
            Return Nothing
        End Function

        Friend Shared Function baq() As String
            Return Nothing
        End Function

        Friend Shared Function bar() As String
            Return Nothing
        End Function

        Friend Shared Function bas() As String
            Return Nothing
        End Function

        Friend Shared Function bat() As String
            Return Nothing
        End Function

        Friend Shared Function bau() As String
            Return Nothing
        End Function

        Friend Shared Function bav() As String
            Return Nothing
        End Function

        Friend Shared Function baw() As String
            Return Nothing
        End Function

        Friend Shared Function bax() As String
            Return Nothing
        End Function

        Friend Shared Function bay() As String
            Return Nothing
        End Function

        Friend Shared Function baz() As String
            Return Nothing
        End Function

        Friend Shared Function bba() As String
            Return Nothing
        End Function

        Friend Shared Function bbg() As String
            Return Nothing
        End Function

        Friend Shared Function bbh() As String
            Return Nothing
        End Function

        Friend Shared Function bbi() As String
            Return Nothing
        End Function

        Friend Shared Function bbj() As String
            Return Nothing
        End Function

        Friend Shared Function bbk() As String
            Return Nothing
        End Function

        Friend Shared Function bbl() As String
            Return Nothing
        End Function

        Friend Shared Function bbm() As String
            Return Nothing
        End Function

        Friend Shared Function bbn() As String
            Return Nothing
        End Function

        Friend Shared Function bbo() As String
            Return Nothing
        End Function

        Friend Shared Function bbp() As String
            Return Nothing
        End Function

        Friend Shared Function bbs() As String
            Return Nothing
        End Function

        Friend Shared Function bbw() As String
            Return Nothing
        End Function

        Friend Shared Function bbx() As String
            Return Nothing
        End Function

        Friend Shared Function bby() As String
            Return Nothing
        End Function

        Friend Shared Function bbz() As String
            Return Nothing
        End Function

        Friend Shared Function bca() As String
            Return Nothing
        End Function

        Friend Shared Function bcb() As String
            Return Nothing
        End Function

        Friend Shared Function bcc() As String
            Return Nothing
        End Function

        Friend Shared Function bcd() As String
            Return Nothing
        End Function

        Friend Shared Function bce() As String
            Return Nothing
        End Function

        Friend Shared Function bcf() As String
            Return Nothing
        End Function

        Friend Shared Function bcg() As String
            Return Nothing
        End Function

        Friend Shared Function bch() As String
            Return Nothing
        End Function

        Friend Shared Function bci() As String
            Return Nothing
        End Function

        Friend Shared Function bcj() As String
            Return Nothing
        End Function

        Friend Shared Function bck() As String
            Return Nothing
        End Function

        Friend Shared Function bcl() As String
            Return Nothing
        End Function

        Friend Shared Function bcm() As String
            Return Nothing
        End Function

        Friend Shared Function bcn() As String
            Return Nothing
        End Function

        Friend Shared Function bco() As String
            Return Nothing
        End Function

        Friend Shared Function bcp() As String
            Return Nothing
        End Function

        Friend Shared Function bcq() As String
            Return Nothing
        End Function

        Friend Shared Function bcr() As String
            Return Nothing
        End Function

        Friend Shared Function bcs() As String
            Return Nothing
        End Function

        Friend Shared Function bct() As String
            Return Nothing
        End Function

        Friend Shared Function bcu() As String
            Return Nothing
        End Function

        Friend Shared Function bcv() As String
            Return Nothing
        End Function

        Friend Shared Function bcw() As String
            Return Nothing
        End Function

        Friend Shared Function bcx() As String
            Return Nothing
        End Function

        Friend Shared Function bcy() As String
            Return Nothing
        End Function

        Friend Shared Function bcz() As String
            Return Nothing
        End Function

        Friend Shared Function bda() As String
            Return Nothing
        End Function

        Friend Shared Function bdb() As String
            Return Nothing
        End Function

        Friend Shared Function bdc() As String
            Return Nothing
        End Function

        Friend Shared Function bdd() As String
            Return Nothing
        End Function

        Friend Shared Function bde() As String
            Return Nothing
        End Function

        Friend Shared Function bdf() As String
            Return Nothing
        End Function

        Friend Shared Function bdg() As String
            Return Nothing
        End Function

        Friend Shared Function bdh() As String
            Return Nothing
        End Function

        Friend Shared Function bdi() As String
            Return Nothing
        End Function

        Friend Shared Function bdj() As String
            Return Nothing
        End Function

        Friend Shared Function bdk() As String
            Return Nothing
        End Function

        Friend Shared Function bdl() As String
            Return Nothing
        End Function

        Friend Shared Function bdm() As String
            Return Nothing
        End Function

        Friend Shared Function bdn() As String
            Return Nothing
        End Function

        Friend Shared Function bdo() As String
            Return Nothing
        End Function

        Friend Shared Function bdp() As String
            Return Nothing
        End Function

        Friend Shared Function bdq() As String
            Return Nothing
        End Function

        Friend Shared Function bdr() As String
            Return Nothing
        End Function

        Friend Shared Function bds() As String
            Return Nothing
        End Function

        Friend Shared Function bdt() As String
            Return Nothing
        End Function

        Friend Shared Function bdu() As String
            Return Nothing
        End Function

        Friend Shared Function bdv() As String
            Return Nothing
        End Function

        Friend Shared Function bdw() As String
            Return Nothing
        End Function

        Friend Shared Function bdx() As String
            Return Nothing
        End Function

        Friend Shared Function bdy() As String
            Return Nothing
        End Function

        Friend Shared Function bdz() As String
            Return Nothing
        End Function

        Friend Shared Function bea() As String
            Return Nothing
        End Function

        Friend Shared Function beb() As String
            Return Nothing
        End Function

        Friend Shared Function bec() As String
            Return Nothing
        End Function

        Friend Shared Function bed() As String
            Return Nothing
        End Function

        Friend Shared Function bee() As String
            Return Nothing
        End Function

        Friend Shared Function bef() As String
            Return Nothing
        End Function

        ''' <summary>
        ''' Appended with the VB &amp; operator, Nothing adds no characters, so the combined text is
        ''' only the other operand.
        ''' </summary>
        Friend Shared Function BeforeDateFilterStart() As String
            Return Nothing
        End Function

        Friend Shared Function beg() As String
            Return Nothing
        End Function

        Friend Shared Function beh() As String
            Return Nothing
        End Function

        Friend Shared Function bei() As String
            Return Nothing
        End Function

        Friend Shared Function bej() As String
            Return Nothing
        End Function

        Friend Shared Function bek() As String
            Return Nothing
        End Function

        Friend Shared Function bel() As String
            Return Nothing
        End Function

        Friend Shared Function bem() As String
            Return Nothing
        End Function

        Friend Shared Function ben() As String
            Return Nothing
        End Function

        Friend Shared Function beo() As String
            Return Nothing
        End Function

        Friend Shared Function bep() As String
            Return Nothing
        End Function

        Friend Shared Function beq() As String
            Return Nothing
        End Function

        Friend Shared Function ber() As String
            Return Nothing
        End Function

        Friend Shared Function bes() As String
            Return Nothing
        End Function

        Friend Shared Function bet() As String
            Return Nothing
        End Function

        Friend Shared Function beu() As String
            Return Nothing
        End Function

        Friend Shared Function bev() As String
            Return Nothing
        End Function

        Friend Shared Function bew() As String
            Return Nothing
        End Function

        Friend Shared Function bex() As String
            Return Nothing
        End Function

        Friend Shared Function bey() As String
            Return Nothing
        End Function

        Friend Shared Function bez() As String
            Return Nothing
        End Function

        Friend Shared Function bfa() As String
            Return Nothing
        End Function

        Friend Shared Function bfb() As String
            Return Nothing
        End Function

        Friend Shared Function bfc() As String
            Return Nothing
        End Function

        Friend Shared Function bfd() As String
            Return Nothing
        End Function

        Friend Shared Function bfe() As String
            Return Nothing
        End Function

        Friend Shared Function bff() As String
            Return Nothing
        End Function

        Friend Shared Function bfg() As String
            Return Nothing
        End Function

        Friend Shared Function bfh() As String
            Return Nothing
        End Function

        Friend Shared Function bfi() As String
            Return Nothing
        End Function

        Friend Shared Function bfj() As String
            Return Nothing
        End Function

        Friend Shared Function bfk() As String
            Return Nothing
        End Function

        Friend Shared Function bfl() As String
            Return Nothing
        End Function

        Friend Shared Function bfm() As String
            Return Nothing
        End Function

        Friend Shared Function bfn() As String
            Return Nothing
        End Function

        Friend Shared Function bfo() As String
            Return Nothing
        End Function

        Friend Shared Function bfp() As String
            Return Nothing
        End Function

        Friend Shared Function bfq() As String
            Return Nothing
        End Function

        Friend Shared Function bfr() As String
            Return Nothing
        End Function

        Friend Shared Function bfs() As String
            Return Nothing
        End Function

        Friend Shared Function bft() As String
            Return Nothing
        End Function

        Friend Shared Function bfu() As String
            Return Nothing
        End Function

        Friend Shared Function bfv() As String
            Return Nothing
        End Function

        Friend Shared Function bfw() As String
            Return Nothing
        End Function

        Friend Shared Function bfx() As String
            Return Nothing
        End Function

        Friend Shared Function bfy() As String
            Return Nothing
        End Function

        Friend Shared Function bfz() As String
            Return Nothing
        End Function

        Friend Shared Function bga() As String
            Return Nothing
        End Function

        Friend Shared Function bgb() As String
            Return Nothing
        End Function

        Friend Shared Function bgc() As String
            Return Nothing
        End Function

        Friend Shared Function bgd() As String
            Return Nothing
        End Function

        Friend Shared Function bge() As String
            Return Nothing
        End Function

        Friend Shared Function bgf() As String
            Return Nothing
        End Function

        Friend Shared Function bgg() As String
            Return Nothing
        End Function

        Friend Shared Function bgh() As String
            Return Nothing
        End Function

        Friend Shared Function bgi() As String
            Return Nothing
        End Function

        Friend Shared Function bgj() As String
            Return Nothing
        End Function

        Friend Shared Function bgk() As String
            Return Nothing
        End Function

        Friend Shared Function bgl() As String
            Return Nothing
        End Function

        Friend Shared Function bgm() As String
            Return Nothing
        End Function

        Friend Shared Function bgn() As String
            Return Nothing
        End Function

        Friend Shared Function bgo() As String
            Return Nothing
        End Function

        Friend Shared Function bgp() As String
            Return Nothing
        End Function

        Friend Shared Function bgq() As String
            Return Nothing
        End Function

        Friend Shared Function bgr() As String
            Return Nothing
        End Function

        Friend Shared Function bgs() As String
            Return Nothing
        End Function

        Friend Shared Function bgt() As String
            Return Nothing
        End Function

        Friend Shared Function bgu() As String
            Return Nothing
        End Function

        Friend Shared Function bgv() As String
            Return Nothing
        End Function

        Friend Shared Function bgw() As String
            Return Nothing
        End Function

        Friend Shared Function bgx() As String
            Return Nothing
        End Function

        Friend Shared Function bgy() As String
            Return Nothing
        End Function

        Friend Shared Function bgz() As String
            Return Nothing
        End Function

        Friend Shared Function bha() As String
            Return Nothing
        End Function

        Friend Shared Function bhb() As String
            Return Nothing
        End Function

        Friend Shared Function bhc() As String
            Return Nothing
        End Function

        Friend Shared Function bhd() As String
            Return Nothing
        End Function

        Friend Shared Function bhe() As String
            Return Nothing
        End Function

        Friend Shared Function bhf() As String
            Return Nothing
        End Function

        Friend Shared Function bhj() As String
            Return Nothing
        End Function

        Friend Shared Function bhn() As String
            Return Nothing
        End Function

        Friend Shared Function bhq() As String
            Return Nothing
        End Function

        Friend Shared Function bhr() As String
            Return Nothing
        End Function

        Friend Shared Function bhs() As String
            Return Nothing
        End Function

        Friend Shared Function bht() As String
            Return Nothing
        End Function

        Friend Shared Function bhu() As String
            Return Nothing
        End Function

        Friend Shared Function bhv() As String
            Return Nothing
        End Function

        Friend Shared Function bhw() As String
            Return Nothing
        End Function

        Friend Shared Function bhx() As String
            Return Nothing
        End Function

        Friend Shared Function bid() As String
            Return Nothing
        End Function

        Friend Shared Function big() As String
            Return Nothing
        End Function

        Friend Shared Function bii() As String
            Return Nothing
        End Function

        Friend Shared Function biq() As String
            Return Nothing
        End Function

        Friend Shared Function bir() As String
            Return Nothing
        End Function

        Friend Shared Function bis() As String
            Return Nothing
        End Function

        Friend Shared Function bit() As String
            Return Nothing
        End Function

        Friend Shared Function biu() As String
            Return Nothing
        End Function

        Friend Shared Function biv() As String
            Return Nothing
        End Function

        Friend Shared Function bja() As String
            Return Nothing
        End Function

        Friend Shared Function bjb() As String
            Return Nothing
        End Function

        Friend Shared Function bjc() As String
            Return Nothing
        End Function

        Friend Shared Function bje() As String
            Return Nothing
        End Function

        Friend Shared Function bjf() As String
            Return Nothing
        End Function

        Friend Shared Function bjg() As String
            Return Nothing
        End Function

        Friend Shared Function bjh() As String
            Return Nothing
        End Function

        Friend Shared Function bjj() As String
            Return Nothing
        End Function

        Friend Shared Function bjk() As String
            Return Nothing
        End Function

        Friend Shared Function bjl() As String
            Return Nothing
        End Function

        Friend Shared Function bjm() As String
            Return Nothing
        End Function

        Friend Shared Function bjn() As String
            Return Nothing
        End Function

        Friend Shared Function bjo() As String
            Return Nothing
        End Function

        Friend Shared Function bjr() As String
            Return Nothing
        End Function

        Friend Shared Function bjs() As String
            Return Nothing
        End Function

        Friend Shared Function bju() As String
            Return Nothing
        End Function

        Friend Shared Function bjv() As String
            Return Nothing
        End Function

        Friend Shared Function bjw() As String
            Return Nothing
        End Function

        Friend Shared Function bjx() As String
            Return Nothing
        End Function

        Friend Shared Function bjy() As String
            Return Nothing
        End Function

        Friend Shared Function bjz() As String
            Return Nothing
        End Function

        Friend Shared Function bka() As String
            Return Nothing
        End Function

        Friend Shared Function bkb() As String
            Return Nothing
        End Function

        Friend Shared Function bkc() As String
            Return Nothing
        End Function

        Friend Shared Function bkd() As String
            Return Nothing
        End Function

        Friend Shared Function bke() As String
            Return Nothing
        End Function

        Friend Shared Function bkf() As String
            Return Nothing
        End Function

        Friend Shared Function bkg() As String
            Return Nothing
        End Function

        Friend Shared Function bkh() As String
            Return Nothing
        End Function

        Friend Shared Function bki() As String
            Return Nothing
        End Function

        Friend Shared Function bkj() As String
            Return Nothing
        End Function

        Friend Shared Function bkk() As String
            Return Nothing
        End Function

        Friend Shared Function bkl() As String
            Return Nothing
        End Function

        Friend Shared Function bkm() As String
            Return Nothing
        End Function

        Friend Shared Function bkn() As String
            Return Nothing
        End Function

        Friend Shared Function bko() As String
            Return Nothing
        End Function

        Friend Shared Function bkr() As String
            Return Nothing
        End Function

        Friend Shared Function bkz() As String
            Return Nothing
        End Function

        Friend Shared Function bla() As String
            Return Nothing
        End Function

        Friend Shared Function boo() As String
            Return Nothing
        End Function

        Friend Shared Function BooleanAliasTypeName() As String
            Return Nothing
        End Function

        Friend Shared Function BooleanTypeName() As String
            Return Nothing
        End Function

        Friend Shared Function CalculatedType() As String
            Return Nothing
        End Function

        ''' <summary>
        ''' Like the other members here, this returns the same Nothing on every call and holds no
        ''' state between calls.
        ''' </summary>
        Friend Shared Function CamlValueClose() As String
            Return Nothing
        End Function

        Friend Shared Function ccd() As String
            Return Nothing
        End Function

        Friend Shared Function cce() As String
            Return Nothing
        End Function

        Friend Shared Function ccf() As String
            Return Nothing
        End Function

        Friend Shared Function ccg() As String
            Return Nothing
        End Function

        Friend Shared Function cch() As String
            Return Nothing
        End Function

        Friend Shared Function cci() As String
            Return Nothing
        End Function

        Friend Shared Function ccj() As String
            Return Nothing
        End Function

        Friend Shared Function cck() As String
            Return Nothing
        End Function

        Friend Shared Function ccl() As String
            Return Nothing
        End Function

        Friend Shared Function ccm() As String
            Return Nothing
        End Function

        Friend Shared Function ccn() As String
            Return Nothing
        End Function

        Friend Shared Function cco() As String
            Return Nothing
        End Function

        Friend Shared Function ccp() As String
            Return Nothing
        End Function

        Friend Shared Function ccq() As String
            Return Nothing
        End Function

        Friend Shared Function ccr() As String
            Return Nothing
        End Function

        Friend Shared Function ccs() As String
            Return Nothing
        End Function

        Friend Shared Function cct() As String
            Return Nothing
        End Function

        Friend Shared Function ccu() As String
            Return Nothing
        End Function

        Friend Shared Function ccv() As String
            Return Nothing
        End Function

        Friend Shared Function ccw() As String
            Return Nothing
        End Function

        Friend Shared Function ccx() As String
            Return Nothing
        End Function

        Friend Shared Function ccy() As String
            Return Nothing
        End Function

        Friend Shared Function ccz() As String
            Return Nothing
        End Function

        Friend Shared Function cda() As String
            Return Nothing
        End Function

        Friend Shared Function cdb() As String
            Return Nothing
        End Function

        Friend Shared Function cdc() As String
            Return Nothing
        End Function

        Friend Shared Function cdd() As String
            Return Nothing
        End Function

        Friend Shared Function cde() As String
            Return Nothing
        End Function

        Friend Shared Function cdf() As String
            Return Nothing
        End Function

        Friend Shared Function cdg() As String
            Return Nothing
        End Function

        Friend Shared Function cdh() As String
            Return Nothing
        End Function

        Friend Shared Function cdi() As String
            Return Nothing
        End Function

        Friend Shared Function cdj() As String
            Return Nothing
        End Function

        Friend Shared Function cdk() As String
            Return Nothing
        End Function

        Friend Shared Function cdl() As String
            Return Nothing
        End Function

        Friend Shared Function cdm() As String
            Return Nothing
        End Function

        Friend Shared Function cdn() As String
            Return Nothing
        End Function

        Friend Shared Function cdo() As String
            Return Nothing
        End Function

        Friend Shared Function cdp() As String
            Return Nothing
        End Function

        Friend Shared Function cdq() As String
            Return Nothing
        End Function

        Friend Shared Function cdr() As String
            Return Nothing
        End Function

        Friend Shared Function cds() As String
            Return Nothing
        End Function

        Friend Shared Function cdt() As String
            Return Nothing
        End Function

        Friend Shared Function cdu() As String
            Return Nothing
        End Function

        Friend Shared Function cdv() As String
            Return Nothing
        End Function

        Friend Shared Function cdw() As String
            Return Nothing
        End Function

        Friend Shared Function cdx() As String
            Return Nothing
        End Function

        Friend Shared Function cdy() As String
            Return Nothing
        End Function

        Friend Shared Function cdz() As String
            Return Nothing
        End Function

        Friend Shared Function cea() As String
            Return Nothing
        End Function

        Friend Shared Function ceb() As String
            Return Nothing
        End Function

        Friend Shared Function cec() As String
            Return Nothing
        End Function

        Friend Shared Function ced() As String
            Return Nothing
        End Function

        Friend Shared Function cfa() As String
            Return Nothing
        End Function

        Friend Shared Function cfb() As String
            Return Nothing
        End Function

        Friend Shared Function cfc() As String
            Return Nothing
        End Function

        Friend Shared Function cfd() As String
            Return Nothing
        End Function

        Friend Shared Function cfe() As String
            Return Nothing
        End Function

        Friend Shared Function cff() As String
            Return Nothing
        End Function

        Friend Shared Function cfg() As String
            Return Nothing
        End Function

        Friend Shared Function cfh() As String
            Return Nothing
        End Function

        Friend Shared Function cfi() As String
            Return Nothing
        End Function

        Friend Shared Function cfj() As String
            Return Nothing
        End Function

        Friend Shared Function cfk() As String
            Return Nothing
        End Function

        Friend Shared Function cfl() As String
            Return Nothing
        End Function

        Friend Shared Function cfm() As String
            Return Nothing
        End Function

        Friend Shared Function cfn() As String
            Return Nothing
        End Function

        Friend Shared Function cfo() As String
            Return Nothing
        End Function

        Friend Shared Function cfp() As String
            Return Nothing
        End Function

        Friend Shared Function cfq() As String
            Return Nothing
        End Function

        Friend Shared Function cfr() As String
            Return Nothing
        End Function

        Friend Shared Function cfs() As String
            Return Nothing
        End Function

        Friend Shared Function cft() As String
            Return Nothing
        End Function

        Friend Shared Function cfu() As String
            Return Nothing
        End Function

        Friend Shared Function cfv() As String
            Return Nothing
        End Function

        Friend Shared Function cfw() As String
            Return Nothing
        End Function

        Friend Shared Function cfx() As String
            Return Nothing
        End Function

        Friend Shared Function cfy() As String
            Return Nothing
        End Function

        Friend Shared Function cfz() As String
            Return Nothing
        End Function

        Friend Shared Function cga() As String
            Return Nothing
        End Function

        Friend Shared Function cgb() As String
            Return Nothing
        End Function

        Friend Shared Function cgc() As String
            Return Nothing
        End Function

        Friend Shared Function cgd() As String
            Return Nothing
        End Function

        Friend Shared Function cge() As String
            Return Nothing
        End Function

        Friend Shared Function cgf() As String
            Return Nothing
        End Function

        Friend Shared Function cgg() As String
            Return Nothing
        End Function

        Friend Shared Function cgh() As String
            Return Nothing
        End Function

        Friend Shared Function cgi() As String
            Return Nothing
        End Function

        Friend Shared Function cgj() As String
            Return Nothing
        End Function

        Friend Shared Function cgk() As String
            Return Nothing
        End Function

        Friend Shared Function cgl() As String
            Return Nothing
        End Function

        Friend Shared Function cgm() As String
            Return Nothing
        End Function

        Friend Shared Function cgn() As String
            Return Nothing
        End Function

        Friend Shared Function cgo() As String
            Return Nothing
        End Function

        Friend Shared Function cgp() As String
            Return Nothing
        End Function

        Friend Shared Function cgq() As String
            Return Nothing
        End Function

        Friend Shared Function cgr() As String
            Return Nothing
        End Function

        Friend Shared Function cgs() As String
            Return Nothing
        End Function

        Friend Shared Function cgt() As String
            Return Nothing
        End Function

        Friend Shared Function cgu() As String
            Return Nothing
        End Function

        Friend Shared Function cgv() As String
            Return Nothing
        End Function

        Friend Shared Function cgw() As String
            Return Nothing
        End Function

        Friend Shared Function cgx() As String
            Return Nothing
        End Function

        Friend Shared Function cgy() As String
            Return Nothing
        End Function

        Friend Shared Function cgz() As String
            Return Nothing
        End Function

        Friend Shared Function cha() As String
            Return Nothing
        End Function

        Friend Shared Function chb() As String
            Return Nothing
        End Function

        Friend Shared Function chc() As String
            Return Nothing
        End Function

        Friend Shared Function chd() As String
            Return Nothing
        End Function

        Friend Shared Function che() As String
            Return Nothing
        End Function

        Friend Shared Function CheckInFileLogKey() As String
            Return Nothing
        End Function

        ''' <summary>
        ''' Given as the format of String.Format, Nothing raises ArgumentNullException before any
        ''' argument is formatted.
        ''' </summary>
        Friend Shared Function CheckInTypeFormat() As String
            Return Nothing
        End Function

        Friend Shared Function chf() As String
            Return Nothing
        End Function

        Friend Shared Function chg() As String
            Return Nothing
        End Function

        Friend Shared Function chh() As String
            Return Nothing
        End Function

        Friend Shared Function chi() As String
            Return Nothing
        End Function

        Friend Shared Function chj() As String
            Return Nothing
        End Function

        Friend Shared Function chk() As String
            Return Nothing
        End Function

        Friend Shared Function chl() As String
            Return Nothing
        End Function

        Friend Shared Function chm() As String
            Return Nothing
        End Function

        Friend Shared Function chn() As String
            Return Nothing
        End Function

        Friend Shared Function cho() As String
            Return Nothing
        End Function

        Friend Shared Function ChoiceFieldType() As String
            Return Nothing
        End Function

        ''' <summary>
        ''' This returns the same Nothing as ChoiceTokenB, so a test that tells the two tokens apart
        ''' by value sees them as equal.
        ''' </summary>
        Friend Shared Function ChoiceTokenA() As String
            Return Nothing
        End Function

        Friend Shared Function ChoiceTokenB() As String
            Return Nothing
        End Function

        ''' <summary>
        ''' Used as the replacement of String.Replace, Nothing removes the matched text instead of
        ''' raising, which differs from a Nothing search text.
        ''' </summary>
        Friend Shared Function ChoiceTokenReplacement() As String
            Return Nothing
        End Function

        Friend Shared Function chp() As String
            Return Nothing
        End Function

        Friend Shared Function chq() As String
            Return Nothing
        End Function

        Friend Shared Function chr() As String
            Return Nothing
        End Function

        Friend Shared Function chs() As String
            Return Nothing
        End Function

        Friend Shared Function cht() As String
            Return Nothing
        End Function

        Friend Shared Function chu() As String
            Return Nothing
        End Function

        Friend Shared Function chv() As String
            Return Nothing
        End Function

        Friend Shared Function chw() As String
            Return Nothing
        End Function

        Friend Shared Function chx() As String
            Return Nothing
        End Function

        Friend Shared Function chy() As String
            Return Nothing
        End Function

        Friend Shared Function chz() As String
            Return Nothing
        End Function

        Friend Shared Function cia() As String
            Return Nothing
        End Function

        Friend Shared Function cib() As String
            Return Nothing
        End Function

        Friend Shared Function CollectError() As String
            Return Nothing
        End Function

        Friend Shared Function CollectGroupUsersErrorText() As String
            Return Nothing
        End Function

        Friend Shared Function CollectorLogSource() As String
            Return Nothing
        End Function

        Friend Shared Function CollectPrincipalsErrorText() As String
            Return Nothing
        End Function

        Friend Shared Function CollectScopesErrorText() As String
            Return Nothing
        End Function

        Friend Shared Function CollectServicesErrorText() As String
            Return Nothing
        End Function

        Friend Shared Function CommentKey() As String
            Return Nothing
        End Function

        Friend Shared Function CompareMessageText() As String
            Return Nothing
        End Function

        ''' <summary>
        ''' Given as the format of String.Format, this Nothing raises ArgumentNullException.
        ''' </summary>
        Friend Shared Function ContentTypeCreatedFormat() As String
            Return Nothing
        End Function

        Friend Shared Function ContentTypeFieldsName() As String
            Return Nothing
        End Function

        Friend Shared Function ContentTypeParentId() As String
            Return Nothing
        End Function

        Friend Shared Function ContentTypeSiteColumnsName() As String
            Return Nothing
        End Function

        Friend Shared Function CounterFilterStart() As String
            Return Nothing
        End Function

        Friend Shared Function CreateContentTypeLogKey() As String
            Return Nothing
        End Function

        Friend Shared Function CreatorTimeText() As String
            Return Nothing
        End Function

        Friend Shared Function CurrentVersionErrorKey() As String
            Return Nothing
        End Function

        Friend Shared Function CurrentVersionKey() As String
            Return Nothing
        End Function

        Friend Shared Function CurrentVersionRemoteErrorKey() As String
            Return Nothing
        End Function

        Friend Shared Function czg() As String
            Return Nothing
        End Function

        Friend Shared Function czh() As String
            Return Nothing
        End Function

        Friend Shared Function czj() As String
            Return Nothing
        End Function

        Friend Shared Function czo() As String
            Return Nothing
        End Function

        Friend Shared Function czp() As String
            Return Nothing
        End Function

        Friend Shared Function DataSetNameText() As String
            Return Nothing
        End Function

        Friend Shared Function DateOnlyFormat() As String
            Return Nothing
        End Function

        Friend Shared Function DateOnlyOrder() As String
            Return Nothing
        End Function

        Friend Shared Function DateRangeFilterStart() As String
            Return Nothing
        End Function

        Friend Shared Function DateTimeFieldType() As String
            Return Nothing
        End Function

        Friend Shared Function DateTimeOrder() As String
            Return Nothing
        End Function

        Friend Shared Function DateTimeType() As String
            Return Nothing
        End Function

        Friend Shared Function DateTimeTypeName() As String
            Return Nothing
        End Function

        Friend Shared Function DefaultMethodCommand() As String
            Return Nothing
        End Function

        Friend Shared Function DefaultPreCalc() As String
            Return Nothing
        End Function

        Friend Shared Function DefaultQueryXml() As String
            Return Nothing
        End Function

        Friend Shared Function DefaultVersion() As String
            Return Nothing
        End Function

        Friend Shared Function DefaultViewQuery() As String
            Return Nothing
        End Function

        Friend Shared Function DescriptionColumnText() As String
            Return Nothing
        End Function

        Friend Shared Function DescriptionKey() As String
            Return Nothing
        End Function

        Friend Shared Function DescriptionLogMessage() As String
            Return Nothing
        End Function

        Friend Shared Function DisplayNameAttribute() As String
            Return Nothing
        End Function

        Friend Shared Function DisplayNameAttributeName() As String
            Return Nothing
        End Function

        Friend Shared Function EditorField() As String
            Return Nothing
        End Function

        Friend Shared Function EditorKey() As String
            Return Nothing
        End Function

        Friend Shared Function EditorLogMessage() As String
            Return Nothing
        End Function

        Friend Shared Function EditorNameKey() As String
            Return Nothing
        End Function

        Friend Shared Function EmailColumnText() As String
            Return Nothing
        End Function

        Friend Shared Function EnterpriseSearchFailedText() As String
            Return Nothing
        End Function

        ''' <summary>
        ''' Given as the pattern to a Regex constructor or static Regex method, Nothing raises
        ''' ArgumentNullException.
        ''' </summary>
        Friend Shared Function ErrorMessagePattern() As String
            Return Nothing
        End Function

        ''' <summary>
        ''' As the replacement in Regex.Replace, Nothing raises ArgumentNullException, unlike
        ''' String.Replace, which accepts a Nothing replacement.
        ''' </summary>
        Friend Shared Function ErrorMessageReplacement() As String
            Return Nothing
        End Function

        Friend Shared Function ExcludedTypePrefix() As String
            Return Nothing
        End Function

        Friend Shared Function FallbackDisplayNameAttribute() As String
            Return Nothing
        End Function

        Friend Shared Function FallbackNameAttribute() As String
            Return Nothing
        End Function

        Friend Shared Function FamilyName0() As String
            Return Nothing
        End Function

        Friend Shared Function FamilyName1() As String
            Return Nothing
        End Function

        Friend Shared Function FamilyName2() As String
            Return Nothing
        End Function

        Friend Shared Function FamilyName3() As String
            Return Nothing
        End Function

        Friend Shared Function FamilyName4() As String
            Return Nothing
        End Function

        Friend Shared Function FieldAttributePrefix() As String
            Return Nothing
        End Function

        Friend Shared Function FieldDelimiter() As String
            Return Nothing
        End Function

        ''' <summary>
        ''' As a String.Format format this raises ArgumentNullException, the same as the other
        ''' members returning Nothing.
        ''' </summary>
        Friend Shared Function FieldErrorFormat() As String
            Return Nothing
        End Function

        Friend Shared Function FieldHistoryErrorKey() As String
            Return Nothing
        End Function

        Friend Shared Function FieldHistoryRemoteErrorKey() As String
            Return Nothing
        End Function

        Friend Shared Function FieldLogMessage() As String
            Return Nothing
        End Function

        Friend Shared Function FieldMethodElementName() As String
            Return Nothing
        End Function

        Friend Shared Function FieldNameAttribute() As String
            Return Nothing
        End Function

        Friend Shared Function FieldValueDelimiter() As String
            Return Nothing
        End Function

        Friend Shared Function FieldVersionsErrorKey() As String
            Return Nothing
        End Function

        Friend Shared Function FieldVersionsRemoteErrorKey() As String
            Return Nothing
        End Function

        Friend Shared Function FieldVersionTableErrorKey() As String
            Return Nothing
        End Function

        Friend Shared Function FileObjectTypeValue() As String
            Return Nothing
        End Function

        ''' <summary>
        ''' This returns the same Nothing as FileRefAttributeName, so the two values compare equal.
        ''' </summary>
        Friend Shared Function FileRefAttribute() As String
            Return Nothing
        End Function

        Friend Shared Function FileRefAttributeName() As String
            Return Nothing
        End Function

        Friend Shared Function FilterEnd() As String
            Return Nothing
        End Function

        Friend Shared Function FilterSuffix() As String
            Return Nothing
        End Function

        Friend Shared Function FindOwnedObjectErrorText() As String
            Return Nothing
        End Function

        Friend Shared Function FindRemoteObjectErrorText() As String
            Return Nothing
        End Function

        Friend Shared Function FirstValue() As String
            Return Nothing
        End Function

        Friend Shared Function FolderObjectTypeSuffix() As String
            Return Nothing
        End Function

        Friend Shared Function FolderTypeAttribute() As String
            Return Nothing
        End Function

        Friend Shared Function FolderTypeMarker() As String
            Return Nothing
        End Function

        Friend Shared Function FolderTypeSuffix() As String
            Return Nothing
        End Function

        ''' <summary>
        ''' This returns the same Nothing as BackSlash, so code choosing between the two separators
        ''' by value cannot tell them apart.
        ''' </summary>
        Friend Shared Function ForwardSlash() As String
            Return Nothing
        End Function

        Friend Shared Function GeneralLogSource() As String
            Return Nothing
        End Function

        Friend Shared Function GetAllUserCollectionFromWebMethodName() As String
            Return Nothing
        End Function

        Friend Shared Function GetGroupCollectionFromRoleMethodName() As String
            Return Nothing
        End Function

        Friend Shared Function GetGroupCollectionFromSiteMethodName() As String
            Return Nothing
        End Function

        Friend Shared Function GetGroupCollectionFromUserMethodName() As String
            Return Nothing
        End Function

        Friend Shared Function GetGroupCollectionFromWebMethodName() As String
            Return Nothing
        End Function

        Friend Shared Function GetGroupCollectionMethodName() As String
            Return Nothing
        End Function

        Friend Shared Function GetGroupInfoMethodName() As String
            Return Nothing
        End Function

        Friend Shared Function GetListErrorMessage() As String
            Return Nothing
        End Function

        Friend Shared Function GetListLogKey() As String
            Return Nothing
        End Function

        Friend Shared Function GetRoleCollectionFromGroupMethodName() As String
            Return Nothing
        End Function

        Friend Shared Function GetRoleCollectionFromUserMethodName() As String
            Return Nothing
        End Function

        Friend Shared Function GetRoleCollectionFromWebMethodName() As String
            Return Nothing
        End Function

        Friend Shared Function GetRoleCollectionMethodName() As String
            Return Nothing
        End Function

        Friend Shared Function GetRoleInfoMethodName() As String
            Return Nothing
        End Function

        Friend Shared Function GetRolesAndPermissionsForCurrentUserMethodName() As String
            Return Nothing
        End Function

        Friend Shared Function GetRolesAndPermissionsForSiteMethodName() As String
            Return Nothing
        End Function

        Friend Shared Function GetUrlSegmentsErrorMessage() As String
            Return Nothing
        End Function

        Friend Shared Function GetUrlSegmentsLogKey() As String
            Return Nothing
        End Function

        Friend Shared Function GetUserCollectionFromGroupMethodName() As String
            Return Nothing
        End Function

        Friend Shared Function GetUserCollectionFromRoleMethodName() As String
            Return Nothing
        End Function

        Friend Shared Function GetUserCollectionFromSiteMethodName() As String
            Return Nothing
        End Function

        Friend Shared Function GetUserCollectionFromWebMethodName() As String
            Return Nothing
        End Function

        Friend Shared Function GetUserCollectionMethodName() As String
            Return Nothing
        End Function

        Friend Shared Function GetUserInfoMethodName() As String
            Return Nothing
        End Function

        Friend Shared Function GetUserLoginFromEmailMethodName() As String
            Return Nothing
        End Function

        Friend Shared Function GetVersionCollectionErrorMessage() As String
            Return Nothing
        End Function

        Friend Shared Function GetVersionCollectionLogKey() As String
            Return Nothing
        End Function

        Friend Shared Function GetWebErrorText() As String
            Return Nothing
        End Function

        Friend Shared Function GetWebMetadataErrorText() As String
            Return Nothing
        End Function

        Friend Shared Function IdAttribute() As String
            Return Nothing
        End Function

        Friend Shared Function IdAttributeName() As String
            Return Nothing
        End Function

        Friend Shared Function IdAttributeText() As String
            Return Nothing
        End Function

        Friend Shared Function IdColumnText() As String
            Return Nothing
        End Function

        Friend Shared Function IdField() As String
            Return Nothing
        End Function

        Friend Shared Function IdFieldName() As String
            Return Nothing
        End Function

        Friend Shared Function IdPathSeparator() As String
            Return Nothing
        End Function

        Friend Shared Function InternalVersionField() As String
            Return Nothing
        End Function

        Friend Shared Function ItemHistoryErrorKey() As String
            Return Nothing
        End Function

        Friend Shared Function ItemHistoryErrorPrefix() As String
            Return Nothing
        End Function

        Friend Shared Function ItemHistoryRemoteErrorKey() As String
            Return Nothing
        End Function

        Friend Shared Function ItemIdAttribute() As String
            Return Nothing
        End Function

        Friend Shared Function ItemObjectTypeValue() As String
            Return Nothing
        End Function

        Friend Shared Function ItemPathSuffix() As String
            Return Nothing
        End Function

        Friend Shared Function ItemTypeAttribute() As String
            Return Nothing
        End Function

        Friend Shared Function LineBreakReplacement() As String
            Return Nothing
        End Function

        Friend Shared Function LineBreakText() As String
            Return Nothing
        End Function

        Friend Shared Function LineSeparator() As String
            Return Nothing
        End Function

        Friend Shared Function LinkNameAttribute() As String
            Return Nothing
        End Function

        Friend Shared Function LinkType() As String
            Return Nothing
        End Function

        ''' <summary>
        ''' As a format for String.Format, this Nothing raises ArgumentNullException.
        ''' </summary>
        Friend Shared Function ListAddFailedFormat() As String
            Return Nothing
        End Function

        Friend Shared Function ListIdAttribute() As String
            Return Nothing
        End Function

        Friend Shared Function ListItemIdKey() As String
            Return Nothing
        End Function

        Friend Shared Function ListItemLabel() As String
            Return Nothing
        End Function

        Friend Shared Function ListItemsLogCategory() As String
            Return Nothing
        End Function

        Friend Shared Function ListModuleName() As String
            Return Nothing
        End Function

        Friend Shared Function ListSeparator() As String
            Return Nothing
        End Function

        Friend Shared Function ListTimeText() As String
            Return Nothing
        End Function

        Friend Shared Function ListUpdateFailedFormat() As String
            Return Nothing
        End Function

        ''' <summary>
        ''' Comparing this result with the text False by String.Equals gives False, because Nothing
        ''' equals only another Nothing.
        ''' </summary>
        Friend Shared Function LiteralStringFalse() As String
            Return Nothing
        End Function

        Friend Shared Function LoadFieldsLogMessage() As String
            Return Nothing
        End Function

        Friend Shared Function LoadPropertiesLogMessage() As String
            Return Nothing
        End Function

        Friend Shared Function LocalHostName() As String
            Return Nothing
        End Function

        Friend Shared Function LocalServiceHost() As String
            Return Nothing
        End Function

        Friend Shared Function LogCategory() As String
            Return Nothing
        End Function

        Friend Shared Function LoginNameColumnText() As String
            Return Nothing
        End Function

        Friend Shared Function LoginOperationName() As String
            Return Nothing
        End Function

        Friend Shared Function LogSource() As String
            Return Nothing
        End Function

        Friend Shared Function LogTextSuffix() As String
            Return Nothing
        End Function

        Friend Shared Function LogValueEnd() As String
            Return Nothing
        End Function

        Friend Shared Function LookupMultiType() As String
            Return Nothing
        End Function

        Friend Shared Function LookupMultiTypeName() As String
            Return Nothing
        End Function

        Friend Shared Function LookupType() As String
            Return Nothing
        End Function

        Friend Shared Function LookupTypeName() As String
            Return Nothing
        End Function

        Friend Shared Function MethodElementName() As String
            Return Nothing
        End Function

        Friend Shared Function MethodId() As String
            Return Nothing
        End Function

        Friend Shared Function ModeOperationName() As String
            Return Nothing
        End Function

        Friend Shared Function ModifiedAscending() As String
            Return Nothing
        End Function

        Friend Shared Function ModifiedAttribute() As String
            Return Nothing
        End Function

        Friend Shared Function ModifiedDateKey() As String
            Return Nothing
        End Function

        Friend Shared Function ModifiedDateTimeKey() As String
            Return Nothing
        End Function

        Friend Shared Function ModifiedDescending() As String
            Return Nothing
        End Function

        Friend Shared Function ModifiedField() As String
            Return Nothing
        End Function

        Friend Shared Function ModifiedKey() As String
            Return Nothing
        End Function

        Friend Shared Function ModifiedKeyLegacy() As String
            Return Nothing
        End Function

        Friend Shared Function ModifiedOnOrAfterFilter() As String
            Return Nothing
        End Function

        Friend Shared Function ModifiedOnOrBeforeFilter() As String
            Return Nothing
        End Function

        Friend Shared Function ModifierTimeText() As String
            Return Nothing
        End Function

        ''' <summary>
        ''' Given to String.Split inside a string array, a Nothing separator is skipped, and a Split
        ''' with no usable separator returns the whole input as one element.
        ''' </summary>
        Friend Shared Function MultiChoiceSeparator() As String
            Return Nothing
        End Function

        Friend Shared Function MultiUserFieldType() As String
            Return Nothing
        End Function

        Friend Shared Function MultiValueFieldType() As String
            Return Nothing
        End Function

        Friend Shared Function MultiValueSeparator() As String
            Return Nothing
        End Function

        Friend Shared Function NameAttribute() As String
            Return Nothing
        End Function

        Friend Shared Function NameAttributeName() As String
            Return Nothing
        End Function

        Friend Shared Function NameAttributeText() As String
            Return Nothing
        End Function

        Friend Shared Function NameColumnText() As String
            Return Nothing
        End Function

        Friend Shared Function NewCommand() As String
            Return Nothing
        End Function

        Friend Shared Function NewContentTypeElementName() As String
            Return Nothing
        End Function

        Friend Shared Function NoResponseMessage() As String
            Return Nothing
        End Function

        Friend Shared Function NoteType() As String
            Return Nothing
        End Function

        Friend Shared Function NothingToUpdateMessage() As String
            Return Nothing
        End Function

        Friend Shared Function NullModifiedDateMessage() As String
            Return Nothing
        End Function

        Friend Shared Function NullVersionDateMessage() As String
            Return Nothing
        End Function

        Friend Shared Function NumberValueSuffix() As String
            Return Nothing
        End Function

        Friend Shared Function ObjectTypeAttribute() As String
            Return Nothing
        End Function

        Friend Shared Function ObjectTypeAttributeName() As String
            Return Nothing
        End Function

        Friend Shared Function OldContentTypeElementName() As String
            Return Nothing
        End Function

        Friend Shared Function OnCollectErrorKey() As String
            Return Nothing
        End Function

        Friend Shared Function OperationModuleName() As String
            Return Nothing
        End Function

        Friend Shared Function OwnerIdColumnText() As String
            Return Nothing
        End Function

        Friend Shared Function OwnerTypeGroupText() As String
            Return Nothing
        End Function

        Friend Shared Function OwnerTypeUserText() As String
            Return Nothing
        End Function

        Friend Shared Function ParentContentTypeId() As String
            Return Nothing
        End Function

        Friend Shared Function ParseError() As String
            Return Nothing
        End Function

        Friend Shared Function ParseUsersErrorText() As String
            Return Nothing
        End Function

        Friend Shared Function PathAttribute() As String
            Return Nothing
        End Function

        ''' <summary>
        ''' This returns the same Nothing as ForwardSlash and BackSlash, so all three separators
        ''' compare equal.
        ''' </summary>
        Friend Shared Function PathSeparator() As String
            Return Nothing
        End Function

        Friend Shared Function PercentTypeName() As String
            Return Nothing
        End Function

        Friend Shared Function PrimaryTypeValue() As String
            Return Nothing
        End Function

        Friend Shared Function QueryElementName() As String
            Return Nothing
        End Function

        Friend Shared Function QueryOptionsClose() As String
            Return Nothing
        End Function

        Friend Shared Function QuoteSuffix() As String
            Return Nothing
        End Function

        Friend Shared Function RemotingLogSource() As String
            Return Nothing
        End Function

        Friend Shared Function RemoveGroupFromRoleMethodName() As String
            Return Nothing
        End Function

        Friend Shared Function RemoveGroupMethodName() As String
            Return Nothing
        End Function

        Friend Shared Function RemoveRoleErrorText() As String
            Return Nothing
        End Function

        Friend Shared Function RemoveRoleMethodName() As String
            Return Nothing
        End Function

        Friend Shared Function RemoveUserCollectionFromGroupMethodName() As String
            Return Nothing
        End Function

        Friend Shared Function RemoveUserCollectionFromRoleMethodName() As String
            Return Nothing
        End Function

        Friend Shared Function RemoveUserCollectionFromSiteMethodName() As String
            Return Nothing
        End Function

        Friend Shared Function RemoveUserFromGroupMethodName() As String
            Return Nothing
        End Function

        Friend Shared Function RemoveUserFromRoleMethodName() As String
            Return Nothing
        End Function

        Friend Shared Function RemoveUserFromSiteMethodName() As String
            Return Nothing
        End Function

        Friend Shared Function RemoveUserFromWebMethodName() As String
            Return Nothing
        End Function

        Friend Shared Function ReplacementSeparator() As String
            Return Nothing
        End Function

        Friend Shared Function ResolvableFieldType() As String
            Return Nothing
        End Function

        Friend Shared Function ResolvedUserMarker() As String
            Return Nothing
        End Function

        Friend Shared Function ResolveObjectErrorText() As String
            Return Nothing
        End Function

        Friend Shared Function ResponseErrorText() As String
            Return Nothing
        End Function

        Friend Shared Function SchemaMessageText() As String
            Return Nothing
        End Function

        Friend Shared Function SearchSiteLogMessage() As String
            Return Nothing
        End Function

        Friend Shared Function SearchStatusOnline() As String
            Return Nothing
        End Function

        Friend Shared Function SecondaryTypeAttribute() As String
            Return Nothing
        End Function

        Friend Shared Function SecondaryTypeValue() As String
            Return Nothing
        End Function

        Friend Shared Function SegmentSeparator() As String
            Return Nothing
        End Function

        Friend Shared Function ServerTimeText() As String
            Return Nothing
        End Function

        Friend Shared Function SiteAdminColumnText() As String
            Return Nothing
        End Function

        Friend Shared Function SpecialFieldKey() As String
            Return Nothing
        End Function

        Friend Shared Function SpecialFieldName() As String
            Return Nothing
        End Function

        ''' <summary>
        ''' SplitFieldTypeA to SplitFieldTypeD all return Nothing, so a check of a value against any
        ''' of them matches only a Nothing value.
        ''' </summary>
        Friend Shared Function SplitFieldTypeA() As String
            Return Nothing
        End Function

        Friend Shared Function SplitFieldTypeB() As String
            Return Nothing
        End Function

        Friend Shared Function SplitFieldTypeC() As String
            Return Nothing
        End Function

        Friend Shared Function SplitFieldTypeD() As String
            Return Nothing
        End Function

        Friend Shared Function StandardSearchFailedText() As String
            Return Nothing
        End Function

        ''' <summary>
        ''' Compared by String.Equals with a code read elsewhere, this matches only when that code
        ''' is also Nothing.
        ''' </summary>
        Friend Shared Function SuccessCode() As String
            Return Nothing
        End Function

        Friend Shared Function TemplateAttribute() As String
            Return Nothing
        End Function

        Friend Shared Function TextCreateFields() As String
            Return Nothing
        End Function

        Friend Shared Function TextFieldError() As String
            Return Nothing
        End Function

        ''' <summary>
        ''' Used as the replacement in String.Replace, this Nothing deletes every match of the
        ''' search text.
        ''' </summary>
        Friend Shared Function TextReplacement() As String
            Return Nothing
        End Function

        ''' <summary>
        ''' Used as the search text of String.Replace, this Nothing raises ArgumentNullException.
        ''' </summary>
        Friend Shared Function TextToReplace() As String
            Return Nothing
        End Function

        Friend Shared Function TextTypeName() As String
            Return Nothing
        End Function

        Friend Shared Function TitleAttribute() As String
            Return Nothing
        End Function

        Friend Shared Function TitleKey() As String
            Return Nothing
        End Function

        Friend Shared Function TitleLogMessage() As String
            Return Nothing
        End Function

        Friend Shared Function TrueText() As String
            Return Nothing
        End Function

        Friend Shared Function TypeAttributeName() As String
            Return Nothing
        End Function

        Friend Shared Function TypeColumnText() As String
            Return Nothing
        End Function

        Friend Shared Function TypeIdAttribute() As String
            Return Nothing
        End Function

        Friend Shared Function TypeIdKey() As String
            Return Nothing
        End Function

        ''' <summary>
        ''' A Nothing used as a String.Split separator inside a string array is skipped, as with the
        ''' other separators in this class.
        ''' </summary>
        Friend Shared Function TypeIdSeparator() As String
            Return Nothing
        End Function

        Friend Shared Function UniqueIdAttribute() As String
            Return Nothing
        End Function

        Friend Shared Function UniqueIdPrefix() As String
            Return Nothing
        End Function

        Friend Shared Function UnresolvedUserMarker() As String
            Return Nothing
        End Function

        Friend Shared Function UpdateColumnsLogKey() As String
            Return Nothing
        End Function

        Friend Shared Function UpdateCommand() As String
            Return Nothing
        End Function

        ''' <summary>
        ''' Given to String.Format as its format, this raises ArgumentNullException.
        ''' </summary>
        Friend Shared Function UpdateErrorFormat() As String
            Return Nothing
        End Function

        Friend Shared Function UpdateFailedMessage() As String
            Return Nothing
        End Function

        Friend Shared Function UpdateFailedText() As String
            Return Nothing
        End Function

        Friend Shared Function UpdateGroupInfoMethodName() As String
            Return Nothing
        End Function

        Friend Shared Function UpdateListErrorText() As String
            Return Nothing
        End Function

        Friend Shared Function UpdateListFieldsLogKey() As String
            Return Nothing
        End Function

        Friend Shared Function UpdateListItemLogKey() As String
            Return Nothing
        End Function

        Friend Shared Function UpdateListItemsBatchLogKey() As String
            Return Nothing
        End Function

        Friend Shared Function UpdateListItemsLogKey() As String
            Return Nothing
        End Function

        Friend Shared Function UpdateListLogKey() As String
            Return Nothing
        End Function

        Friend Shared Function UpdateLogMessage() As String
            Return Nothing
        End Function

        Friend Shared Function UpdateRoleDefInfoMethodName() As String
            Return Nothing
        End Function

        Friend Shared Function UpdateRoleDefinitionErrorText() As String
            Return Nothing
        End Function

        Friend Shared Function UpdateRoleInfoMethodName() As String
            Return Nothing
        End Function

        Friend Shared Function UpdateUserInfoMethodName() As String
            Return Nothing
        End Function

        Friend Shared Function UrlPathPrefix() As String
            Return Nothing
        End Function

        Friend Shared Function UrlPathSuffix() As String
            Return Nothing
        End Function

        Friend Shared Function UrlSeparator() As String
            Return Nothing
        End Function

        Friend Shared Function UrlType() As String
            Return Nothing
        End Function

        Friend Shared Function UserFieldType() As String
            Return Nothing
        End Function

        Friend Shared Function UserIdAttributeName() As String
            Return Nothing
        End Function

        Friend Shared Function UserMultiType() As String
            Return Nothing
        End Function

        Friend Shared Function UserMultiTypeName() As String
            Return Nothing
        End Function

        Friend Shared Function UserTimeText() As String
            Return Nothing
        End Function

        Friend Shared Function UserType() As String
            Return Nothing
        End Function

        Friend Shared Function UserTypeName() As String
            Return Nothing
        End Function

        ''' <summary>
        ''' This returns the same Nothing as the other separators here, so no two of them can be
        ''' told apart by value.
        ''' </summary>
        Friend Shared Function ValueSeparator() As String
            Return Nothing
        End Function

        Friend Shared Function VersionAttribute() As String
            Return Nothing
        End Function

        Friend Shared Function VersionColumn() As String
            Return Nothing
        End Function

        Friend Shared Function VersionCountFilter() As String
            Return Nothing
        End Function

        Friend Shared Function VersionDateErrorKey() As String
            Return Nothing
        End Function

        Friend Shared Function VersionFetchAreaError() As String
            Return Nothing
        End Function

        Friend Shared Function VersionFetchError() As String
            Return Nothing
        End Function

        Friend Shared Function VersionField() As String
            Return Nothing
        End Function

        Friend Shared Function VersionFilterPrefix() As String
            Return Nothing
        End Function

        Friend Shared Function VersionItemErrorPrefix() As String
            Return Nothing
        End Function

        Friend Shared Function VersionItemLabel() As String
            Return Nothing
        End Function

        Friend Shared Function VersionKey() As String
            Return Nothing
        End Function

        Friend Shared Function VersionLabelField() As String
            Return Nothing
        End Function

        Friend Shared Function VersionNumberColumn() As String
            Return Nothing
        End Function

        Friend Shared Function VersionNumbersErrorKey() As String
            Return Nothing
        End Function

        Friend Shared Function VersionNumbersErrorPrefix() As String
            Return Nothing
        End Function

        Friend Shared Function VersionNumbersRemoteErrorKey() As String
            Return Nothing
        End Function

        Friend Shared Function VersionTrimText() As String
            Return Nothing
        End Function

        ''' <summary>
        ''' Used as a String.Format format, this Nothing raises ArgumentNullException, as
        ''' ViewAddFailedFormat does.
        ''' </summary>
        Friend Shared Function ViewAddedFormat() As String
            Return Nothing
        End Function

        Friend Shared Function ViewAddFailedFormat() As String
            Return Nothing
        End Function

        Friend Shared Function ViewAggregationsName() As String
            Return Nothing
        End Function

        Friend Shared Function ViewFieldsElementName() As String
            Return Nothing
        End Function

        Friend Shared Function ViewFieldsName() As String
            Return Nothing
        End Function

        Friend Shared Function ViewQueryName() As String
            Return Nothing
        End Function

        ''' <summary>
        ''' This is the last of the members returning Nothing. Like every one before it, it reads no
        ''' shared field and can be called in any order.
        ''' </summary>
        Friend Shared Function WebLogSourceText() As String
            Return Nothing
        End Function

    End Class
End Namespace
