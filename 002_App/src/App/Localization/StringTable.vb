Namespace App.Localization
Partial Friend NotInheritable Class StringTable
    ''' <summary>
    ''' Each reader decodes one fixed byte range of Data with TextEncoding. The start offset and
    ''' byte count are written into the method name; for example, ReadText13758Of28 decodes bytes
    ''' 13758 to 13785. Every call decodes again and returns a new String, and nothing is cached.
    ''' Both fields must be set before the first read. If Data is Nothing, GetString throws
    ''' ArgumentNullException, and if TextEncoding is Nothing, the call fails with
    ''' NullReferenceException. Ranges are checked only when a reader runs, so a block that is too
    ''' short fails on the first read past its end, with ArgumentOutOfRangeException, and not when
    ''' the fields are assigned. TextEncoding has to be the encoding the block was written in.
    ''' Another encoding generally gives wrong text rather than an exception. Every offset and count
    ''' in this file is even. If the encoding uses two-byte units, an odd start or count would split
    ''' a unit.
    ''' </summary>
    Friend Shared TextEncoding As System.Text.Encoding
    ''' <summary>
    ''' The texts are packed back to back, and many ranges are adjacent, overlap, or share a start.
    ''' Inserting, removing or resizing one text therefore shifts everything after it, and every
    ''' reader whose range touches those bytes has to change with it, name included. The furthest
    ''' end read here is 75080, from ReadText75040Of40, so Data needs at least 75080 bytes for every
    ''' reader in this file to succeed. Reassigning this field changes the result of every later
    ''' call.
    ''' </summary>
    Friend Shared Data() As Byte

    Friend Shared Function ReadText13758Of28() As String
        ' Data must hold at least 13786 bytes (13758 + 28) for this call. With a 13785-byte block,
        ' GetString finds that index plus count passes the end and throws
        ' ArgumentOutOfRangeException before it decodes anything.
        Return TextEncoding.GetString(Data, 13758, 28)
    End Function

    ''' <summary>
    ''' This range begins at 13390, right after ReadText13352Of38 and ReadText13376Of14 end, so all
    ''' three sit back to back.
    ''' </summary>
    Friend Shared Function ReadText13390Of34() As String
        Return TextEncoding.GetString(Data, 13390, 34)
    End Function

    Friend Shared Function ReadText12754Of90() As String
        ' No reader in this file starts or ends in the 28 bytes from 12726, where
        ' ReadText12694Of32 ends, up to this start at 12754. The 12574 run and this 90-byte text
        ' therefore share no bytes.
        Return TextEncoding.GetString(Data, 12754, 90)
    End Function

    Friend Shared Function ReadText11336Of24() As String
        ' This range starts where ReadText11162Of174 ends (11162 + 174 = 11336) and ends at 11360
        ' (11336 + 24), where ReadText11360Of20 begins. Bytes 11162 to 11379 hold three texts back
        ' to back, so resizing this one moves the start of the 20-byte text.
        Return TextEncoding.GetString(Data, 11336, 24)
    End Function

    ''' <summary>
    ''' This range ends at 10888 (10854 + 34), the start of ReadText10888Of24.
    ''' </summary>
    Friend Shared Function ReadText10854Of34() As String
        Return TextEncoding.GetString(Data, 10854, 34)
    End Function

    Friend Shared Function ReadText10230Of40() As String
        ' This range covers 10230 to 10269. ReadText10112Of42 and ReadText10154Of46 form a run
        ' that ends at 10200, 30 bytes before this start, so this text is not part of that run.
        Return TextEncoding.GetString(Data, 10230, 40)
    End Function

    Friend Shared Function ReadText9650Of52() As String
        ' This range ends at 9702 (9650 + 52), exactly where ReadText9702Of62 starts. The two are
        ' contiguous, so any change to this text's length moves the start of the 62-byte text.
        Return TextEncoding.GetString(Data, 9650, 52)
    End Function

    Friend Shared Function ReadText30482Of34() As String
        ' This range starts where ReadText30464Of18 ends (30464 + 18 = 30482) and ends at 30516,
        ' the start of ReadText30516Of58. With ReadText30376Of26 and ReadText30402Of62, five texts
        ' run without a gap from 30376 to 30573.
        Return TextEncoding.GetString(Data, 30482, 34)
    End Function

    ''' <summary>
    ''' This range ends at 12610, where ReadText12610Of84 begins. That one ends at 12694, where
    ''' ReadText12694Of32 begins, so the three are contiguous.
    ''' </summary>
    Friend Shared Function ReadText12574Of36() As String
        Return TextEncoding.GetString(Data, 12574, 36)
    End Function

    Friend Shared Function ReadText59896Of40() As String
        ' This range is the middle of a run. ReadText59830Of66 ends at 59896, where this one
        ' begins, and this one ends at 59936, where ReadText59936Of46 begins. Bytes 59830 to 59981
        ' decode as three texts with no gap.
        Return TextEncoding.GetString(Data, 59896, 40)
    End Function

    Friend Shared Function ReadText46294Of46() As String
        ' This range covers 46294 to 46339. ReadText46366Of52 starts 26 bytes later, so the two
        ' share no bytes, and no reader in this file covers 46340 to 46365.
        Return TextEncoding.GetString(Data, 46294, 46)
    End Function

    Friend Shared Function ReadText69582Of28() As String
        ' 69582 + 28 = 69610, the start of ReadText69610Of78. That one ends at 69688, the start of
        ' ReadText69688Of52, so the run goes unbroken from 69582 to 69739.
        Return TextEncoding.GetString(Data, 69582, 28)
    End Function

    Friend Shared Function ReadText70508Of72() As String
        ' This range ends at 70580 (70508 + 72), 44 bytes before ReadText70624Of266 begins, so the
        ' two ranges do not overlap.
        Return TextEncoding.GetString(Data, 70508, 72)
    End Function

    Friend Shared Function ReadText74680Of8() As String
        ' If TextEncoding uses two-byte units, these 8 bytes (74680 to 74687) give a String of 4
        ' chars. ReadText74604Of36 ends at 74640, 40 bytes earlier.
        Return TextEncoding.GetString(Data, 74680, 8)
    End Function

    Friend Shared Function ReadText28990Of114() As String
        ' This range starts where ReadText28930Of60 ends (28930 + 60 = 28990) and runs 114 bytes
        ' to 29103. A change to the length of the 60-byte text moves this start.
        Return TextEncoding.GetString(Data, 28990, 114)
    End Function

    Friend Shared Function ReadText74604Of36() As String
        ' This range begins at 74604, the end of ReadText74570Of34 (74570 + 34), and ends at
        ' 74640, 40 bytes before ReadText74680Of8 starts.
        Return TextEncoding.GetString(Data, 74604, 36)
    End Function

    Friend Shared Function ReadText74054Of30() As String
        ' 74054 + 30 = 74084, the start of ReadText74084Of58. That range ends at 74142, and
        ' ReadText74156Of44 starts 14 bytes after it.
        Return TextEncoding.GetString(Data, 74054, 30)
    End Function

    Friend Shared Function ReadText12610Of84() As String
        Return TextEncoding.GetString(Data, 12610, 84)
    End Function

    Friend Shared Function ReadText10888Of24() As String
        ' This range ends at 10912, and ReadText10984Of18 starts 72 bytes later. Only
        ' ReadText10854Of34, before it, touches this text's boundary.
        Return TextEncoding.GetString(Data, 10888, 24)
    End Function

    Friend Shared Function ReadText71926Of20() As String
        ' 71926 + 20 = 71946, where ReadText71946Of32 begins. The pair covers 71926 to 71977
        ' without a gap.
        Return TextEncoding.GetString(Data, 71926, 20)
    End Function

    Friend Shared Function ReadText71762Of34() As String
        ' This range covers 71762 to 71795. ReadText71846Of20 starts 50 bytes after its end, and
        ' no reader in this file covers the bytes between them.
        Return TextEncoding.GetString(Data, 71762, 34)
    End Function

    Friend Shared Function ReadText71308Of28() As String
        ' This range is the last of a run. ReadText71076Of152 ends at 71228, ReadText71228Of80
        ' ends at 71308, and this one ends at 71336, so 71076 to 71335 hold three back-to-back
        ' texts.
        Return TextEncoding.GetString(Data, 71308, 28)
    End Function

    Friend Shared Function ReadText5188Of60() As String
        ' This range opens a run: 5188 + 60 = 5248 starts ReadText5248Of184, 5248 + 184 = 5432
        ' starts ReadText5432Of34, and that one ends at 5466. Growing this text shifts both later
        ' starts.
        Return TextEncoding.GetString(Data, 5188, 60)
    End Function

    Friend Shared Function ReadText70268Of34() As String
        ' This range begins at 70268 = 70238 + 30, the end of ReadText70238Of30, and stops at
        ' 70302. ReadText70508Of72 starts 206 bytes later.
        Return TextEncoding.GetString(Data, 70268, 34)
    End Function

    Friend Shared Function ReadText69948Of46() As String
        ' This range covers 69948 to 69993. It starts 108 bytes after ReadText69788Of52 ends at
        ' 69840, so it is separate from the 69582 and 69788 ranges.
        Return TextEncoding.GetString(Data, 69948, 46)
    End Function

    Friend Shared Function ReadText69226Of34() As String
        Return TextEncoding.GetString(Data, 69226, 34)
    End Function

    Friend Shared Function ReadText68484Of56() As String
        Return TextEncoding.GetString(Data, 68484, 56)
    End Function

    Friend Shared Function ReadText67652Of24() As String
        Return TextEncoding.GetString(Data, 67652, 24)
    End Function

    Friend Shared Function ReadText67308Of36() As String
        Return TextEncoding.GetString(Data, 67308, 36)
    End Function

    Friend Shared Function ReadText66052Of20() As String
        ' This range sits in the longest chain here. ReadText65872Of126 ends at 65998,
        ' ReadText65998Of54 at 66052, this one at 66072, and ReadText66072Of158 at 66230, so 65872
        ' to 66229 is one unbroken run of four texts.
        Return TextEncoding.GetString(Data, 66052, 20)
    End Function

    Friend Shared Function ReadText65626Of80() As String
        Return TextEncoding.GetString(Data, 65626, 80)
    End Function

    Friend Shared Function ReadText64816Of32() As String
        Return TextEncoding.GetString(Data, 64816, 32)
    End Function

    Friend Shared Function ReadText64520Of54() As String
        ' This range covers 64520 to 64573. ReadText64450Of28 ends 42 bytes before it and
        ' ReadText64596Of30 starts 22 bytes after it, so neither neighbour shares a byte with it.
        Return TextEncoding.GetString(Data, 64520, 54)
    End Function

    Friend Shared Function ReadText63912Of18() As String
        Return TextEncoding.GetString(Data, 63912, 18)
    End Function

    Friend Shared Function ReadText36540Of18() As String
        ' This range ends at 36558 (36540 + 18), and ReadText36592Of46 starts 34 bytes later. The
        ' two stay separate unless one grows across that gap.
        Return TextEncoding.GetString(Data, 36540, 18)
    End Function

    ''' <summary>
    ''' This range ends at 406 (364 + 42), the start of ReadText406Of4. Growing this text would run
    ''' into that one.
    ''' </summary>
    Friend Shared Function ReadText364Of42() As String
        Return TextEncoding.GetString(Data, 364, 42)
    End Function

    Friend Shared Function ReadText62524Of18() As String
        Return TextEncoding.GetString(Data, 62524, 18)
    End Function

    ''' <summary>
    ''' This reader shares its start with ReadText62144Of20 and decodes only the first 6 bytes of
    ''' that range. With a variable-width encoding, it equals the start of the longer text only if
    ''' byte 62150 begins a character.
    ''' </summary>
    Friend Shared Function ReadText62144Of6() As String
        Return TextEncoding.GetString(Data, 62144, 6)
    End Function

    Friend Shared Function ReadText62230Of10() As String
        ' This range covers 62230 to 62239. It begins 66 bytes after ReadText62144Of20 ends at
        ' 62164 and ends 38 bytes before ReadText62278Of32.
        Return TextEncoding.GetString(Data, 62230, 10)
    End Function

    ''' <summary>
    ''' This range starts exactly where ReadText61988Of156 ends (61988 + 156 = 62144).
    ''' </summary>
    Friend Shared Function ReadText62144Of20() As String
        Return TextEncoding.GetString(Data, 62144, 20)
    End Function

    Friend Shared Function ReadText37818Of6() As String
        ' This range ends at 37824, and ReadText37826Of8 starts 2 bytes later. No reader in this
        ' file covers bytes 37824 and 37825.
        Return TextEncoding.GetString(Data, 37818, 6)
    End Function

    Friend Shared Function ReadText61546Of10() As String
        ' 61546 + 10 = 61556, the start of ReadText61556Of62. That one ends at 61618, where
        ' ReadText61618Of42 begins, so the three run from 61546 to 61659.
        Return TextEncoding.GetString(Data, 61546, 10)
    End Function

    ''' <summary>
    ''' Three readers start at 61258, with 6, 10 and 16 bytes. Each shorter range is a byte prefix
    ''' of the next, so bytes 61258 to 61273 feed all three.
    ''' </summary>
    Friend Shared Function ReadText61258Of6() As String
        Return TextEncoding.GetString(Data, 61258, 6)
    End Function

    Friend Shared Function ReadText61258Of10() As String
        Return TextEncoding.GetString(Data, 61258, 10)
    End Function

    Friend Shared Function ReadText61258Of16() As String
        Return TextEncoding.GetString(Data, 61258, 16)
    End Function

    ''' <summary>
    ''' This range is a byte prefix of ReadText11484Of10; both start at 11484.
    ''' </summary>
    Friend Shared Function ReadText11484Of6() As String
        Return TextEncoding.GetString(Data, 11484, 6)
    End Function

    Friend Shared Function ReadText11484Of10() As String
        ' This range ends at 11494, where ReadText11494Of138 begins. The 11484 texts and the
        ' 138-byte text sit back to back through 11631.
        Return TextEncoding.GetString(Data, 11484, 10)
    End Function

    Friend Shared Function ReadText60748Of16() As String
        ' This range ends at 60764, 26 bytes before ReadText60790Of264 starts. It shares no bytes
        ' with that longer range.
        Return TextEncoding.GetString(Data, 60748, 16)
    End Function

    Friend Shared Function ReadText60566Of26() As String
        ' This range begins at 60566 = 60542 + 24, the end of ReadText60542Of24, and ends at
        ' 60592. The pair covers 60542 to 60591.
        Return TextEncoding.GetString(Data, 60566, 26)
    End Function

    Friend Shared Function ReadText60268Of26() As String
        Return TextEncoding.GetString(Data, 60268, 26)
    End Function

    Friend Shared Function ReadText59528Of12() As String
        Return TextEncoding.GetString(Data, 59528, 12)
    End Function

    ''' <summary>
    ''' This range ends at the same byte as ReadText55174Of36. With a variable-width encoding, this
    ''' result matches the tail of the longer text only if byte 55186 starts a character.
    ''' </summary>
    Friend Shared Function ReadText55186Of24() As String
        Return TextEncoding.GetString(Data, 55186, 24)
    End Function

    ''' <summary>
    ''' This reader has the same start as ReadText58370Of16 and is 4 bytes shorter. The 58342 ranges
    ''' end at 58358 at most, so they do not reach these bytes.
    ''' </summary>
    Friend Shared Function ReadText58370Of12() As String
        Return TextEncoding.GetString(Data, 58370, 12)
    End Function

    ''' <summary>
    ''' This range is a byte prefix of ReadText58342Of16.
    ''' </summary>
    Friend Shared Function ReadText58342Of12() As String
        Return TextEncoding.GetString(Data, 58342, 12)
    End Function

    ''' <summary>
    ''' This range ends at 58386 (58370 + 16), where ReadText58386Of44 begins.
    ''' </summary>
    Friend Shared Function ReadText58370Of16() As String
        Return TextEncoding.GetString(Data, 58370, 16)
    End Function

    Friend Shared Function ReadText58342Of16() As String
        Return TextEncoding.GetString(Data, 58342, 16)
    End Function

    ''' <summary>
    ''' This range is a byte prefix of ReadText57684Of20. Both start where ReadText57560Of124 ends
    ''' (57560 + 124 = 57684).
    ''' </summary>
    Friend Shared Function ReadText57684Of16() As String
        Return TextEncoding.GetString(Data, 57684, 16)
    End Function

    Friend Shared Function ReadText57684Of20() As String
        ' Compared with ReadText57684Of16, this range adds bytes 57700 to 57703. Its end at 57704
        ' leaves 62 bytes before ReadText57766Of108.
        Return TextEncoding.GetString(Data, 57684, 20)
    End Function

    Friend Shared Function ReadText57464Of16() As String
        ' 57464 + 16 = 57480, the start of ReadText57480Of30. Together the two cover 57464 to
        ' 57509 without a gap.
        Return TextEncoding.GetString(Data, 57464, 16)
    End Function

    Friend Shared Function ReadText68942Of22() As String
        Return TextEncoding.GetString(Data, 68942, 22)
    End Function

    Friend Shared Function ReadText54078Of22() As String
        Return TextEncoding.GetString(Data, 54078, 22)
    End Function

    Friend Shared Function ReadText53450Of24() As String
        Return TextEncoding.GetString(Data, 53450, 24)
    End Function

    Friend Shared Function ReadText56102Of22() As String
        ' 56102 + 22 = 56124, where ReadText56124Of32 starts. The pair covers 56102 to 56155.
        Return TextEncoding.GetString(Data, 56102, 22)
    End Function

    Friend Shared Function ReadText54590Of24() As String
        Return TextEncoding.GetString(Data, 54590, 24)
    End Function

    ''' <summary>
    ''' The last 24 bytes of this range are the same bytes that ReadText55186Of24 decodes, since
    ''' 55174 + 36 = 55210 = 55186 + 24. Editing bytes 55186 to 55209 changes both texts.
    ''' </summary>
    Friend Shared Function ReadText55174Of36() As String
        Return TextEncoding.GetString(Data, 55174, 36)
    End Function

    ''' <summary>
    ''' Bytes 54590 to 54613 are shared with ReadText54590Of24, since 54578 + 36 = 54614 = 54590 +
    ''' 24. The shorter text sits at the tail of this one.
    ''' </summary>
    Friend Shared Function ReadText54578Of36() As String
        Return TextEncoding.GetString(Data, 54578, 36)
    End Function

    ''' <summary>
    ''' Bytes 54078 to 54099 are shared with ReadText54078Of22, since 54066 + 34 = 54100 = 54078 +
    ''' 22.
    ''' </summary>
    Friend Shared Function ReadText54066Of34() As String
        Return TextEncoding.GetString(Data, 54066, 34)
    End Function

    ''' <summary>
    ''' Bytes 53450 to 53473 are shared with ReadText53450Of24, since 53438 + 36 = 53474 = 53450 +
    ''' 24. ReadText53474Of14 begins at the very next byte.
    ''' </summary>
    Friend Shared Function ReadText53438Of36() As String
        Return TextEncoding.GetString(Data, 53438, 36)
    End Function

    Friend Shared Function ReadText52632Of12() As String
        ' This range is the last of a run from 52556. ReadText52556Of30 ends at 52586,
        ' ReadText52586Of46 ends at 52632, and this 12-byte text ends at 52644.
        Return TextEncoding.GetString(Data, 52632, 12)
    End Function

    Friend Shared Function ReadText52468Of16() As String
        ' This range ends a run from 52406. ReadText52406Of28 reaches 52434, ReadText52434Of34
        ' reaches 52468, and this one reaches 52484. ReadText52356Of40 ends at 52396, 10 bytes
        ' before the run.
        Return TextEncoding.GetString(Data, 52468, 16)
    End Function

    Friend Shared Function ReadText64164Of16() As String
        ' ReadText64104Of60 ends at 64164, where this range starts, and this range ends at 64180,
        ' where ReadText64180Of36 starts. The three cover 64104 to 64215 without a gap.
        Return TextEncoding.GetString(Data, 64164, 16)
    End Function

    Friend Shared Function ReadText52018Of26() As String
        Return TextEncoding.GetString(Data, 52018, 26)
    End Function

    Friend Shared Function ReadText51576Of30() As String
        ' This range starts at 51576 = 51500 + 76, the end of ReadText51500Of76, and ends at
        ' 51606, the start of ReadText51606Of8. Bytes 51500 to 51613 are one run.
        Return TextEncoding.GetString(Data, 51576, 30)
    End Function

    ''' <summary>
    ''' This range starts where ReadText62524Of18 ends (62524 + 18 = 62542) and covers bytes 62542
    ''' to 62741.
    ''' </summary>
    Friend Shared Function ReadText62542Of200() As String
        Return TextEncoding.GetString(Data, 62542, 200)
    End Function

    Friend Shared Function ReadText6160Of34() As String
        ' This range opens a run. 6160 + 34 = 6194 starts ReadText6194Of8, and 6194 + 8 = 6202
        ' starts ReadText6202Of56, which ends at 6258, where both 6258 readers begin.
        Return TextEncoding.GetString(Data, 6160, 34)
    End Function

    Friend Shared Function ReadText1980Of34() As String
        ' Its first 12 bytes are also read by ReadText1980Of12. It ends at 2014, 14 bytes before
        ' the two 2028 readers start.
        Return TextEncoding.GetString(Data, 1980, 34)
    End Function

    Friend Shared Function ReadText14810Of44() As String
        Return TextEncoding.GetString(Data, 14810, 44)
    End Function

    Friend Shared Function ReadText14000Of30() As String
        ' 14000 + 30 = 14030, the start of ReadText14030Of44. Together the two cover 14000 to
        ' 14073.
        Return TextEncoding.GetString(Data, 14000, 30)
    End Function

    Friend Shared Function ReadText13544Of38() As String
        Return TextEncoding.GetString(Data, 13544, 38)
    End Function

    Friend Shared Function ReadText12924Of50() As String
        Return TextEncoding.GetString(Data, 12924, 50)
    End Function

    Friend Shared Function ReadText44728Of94() As String
        ' This range starts at 44728 = 44690 + 38, the end of ReadText44690Of38. It ends at 44822,
        ' 76 bytes before ReadText44898Of44.
        Return TextEncoding.GetString(Data, 44728, 94)
    End Function

    Friend Shared Function ReadText25348Of42() As String
        Return TextEncoding.GetString(Data, 25348, 42)
    End Function

    Friend Shared Function ReadText42666Of186() As String
        ' 42666 + 186 = 42852, the start of ReadText42852Of30, so the 186-byte and 30-byte texts
        ' are contiguous through 42881. ReadText42602Of32 ends at 42634, 32 bytes before this
        ' start.
        Return TextEncoding.GetString(Data, 42666, 186)
    End Function

    Friend Shared Function ReadText24746Of48() As String
        Return TextEncoding.GetString(Data, 24746, 48)
    End Function

    Friend Shared Function ReadText46884Of150() As String
        ' If TextEncoding uses two-byte units, these 150 bytes (46884 to 47033) give 75 chars.
        ' ReadText47134Of48 starts 100 bytes after the end.
        Return TextEncoding.GetString(Data, 46884, 150)
    End Function

    Friend Shared Function ReadText10568Of52() As String
        Return TextEncoding.GetString(Data, 10568, 52)
    End Function

    Friend Shared Function ReadText49052Of160() As String
        ' This range starts at 49052 = 49024 + 28, the end of ReadText49024Of28. Its 160 bytes end
        ' at 49212, 10 bytes before ReadText49222Of38.
        Return TextEncoding.GetString(Data, 49052, 160)
    End Function

    Friend Shared Function ReadText9702Of62() As String
        Return TextEncoding.GetString(Data, 9702, 62)
    End Function

    Friend Shared Function ReadText8430Of156() As String
        ' 8430 + 156 = 8586, the start of ReadText8586Of54. The pair covers 8430 to 8639 back to
        ' back.
        Return TextEncoding.GetString(Data, 8430, 156)
    End Function

    Friend Shared Function ReadText5248Of184() As String
        ' No other reader in this file overlaps bytes 5248 to 5431. Only its boundaries touch
        ' ReadText5188Of60 and ReadText5432Of34, so its content can change in place without
        ' affecting other texts, but not its length.
        Return TextEncoding.GetString(Data, 5248, 184)
    End Function

    Friend Shared Function ReadText49942Of28() As String
        ' This range is the first of a run: 49942 + 28 = 49970 starts ReadText49970Of34, which
        ' ends at 50004, where ReadText50004Of36 starts. The run ends at 50040.
        Return TextEncoding.GetString(Data, 49942, 28)
    End Function

    Friend Shared Function ReadText5490Of18() As String
        ' This range covers 5490 to 5507. ReadText5432Of34 ends at 5466, 24 bytes earlier, so this
        ' text is not joined to the 5188 run.
        Return TextEncoding.GetString(Data, 5490, 18)
    End Function

    Friend Shared Function ReadText33074Of16() As String
        ' 33074 + 16 = 33090, the start of ReadText33090Of22. ReadText32916Of124 ends at 33040, 34
        ' bytes before this start.
        Return TextEncoding.GetString(Data, 33074, 16)
    End Function

    Friend Shared Function ReadText32916Of124() As String
        Return TextEncoding.GetString(Data, 32916, 124)
    End Function

    Friend Shared Function ReadText30778Of34() As String
        Return TextEncoding.GetString(Data, 30778, 34)
    End Function

    ''' <summary>
    ''' This range starts 8 bytes into ReadText20454Of44 and lies wholly inside it. Moving or
    ''' resizing either text means checking the other.
    ''' </summary>
    Friend Shared Function ReadText20462Of10() As String
        Return TextEncoding.GetString(Data, 20462, 10)
    End Function

    Friend Shared Function ReadText30186Of24() As String
        Return TextEncoding.GetString(Data, 30186, 24)
    End Function

    Friend Shared Function ReadText15270Of34() As String
        ' This range begins where ReadText15210Of60 ends (15210 + 60 = 15270) and ends at 15304.
        ' ReadText15366Of20 starts 62 bytes later.
        Return TextEncoding.GetString(Data, 15270, 34)
    End Function

    ''' <summary>
    ''' This range covers bytes 20454 to 20497. It holds the whole of ReadText20462Of10 (20462 to
    ''' 20471) in its middle, so that text is neither a prefix nor a suffix of this one.
    ''' </summary>
    Friend Shared Function ReadText20454Of44() As String
        Return TextEncoding.GetString(Data, 20454, 44)
    End Function

    Friend Shared Function ReadText15920Of30() As String
        Return TextEncoding.GetString(Data, 15920, 30)
    End Function

    Friend Shared Function ReadText15420Of20() As String
        Return TextEncoding.GetString(Data, 15420, 20)
    End Function

    Friend Shared Function ReadText17862Of42() As String
        Return TextEncoding.GetString(Data, 17862, 42)
    End Function

    Friend Shared Function ReadText36592Of46() As String
        Return TextEncoding.GetString(Data, 36592, 46)
    End Function

    Friend Shared Function ReadText9114Of124() As String
        ' If TextEncoding uses two-byte units, the 124 bytes from 9114 to 9237 give 62 chars.
        ' ReadText9388Of52 starts 150 bytes after the end.
        Return TextEncoding.GetString(Data, 9114, 124)
    End Function

    Friend Shared Function ReadText36022Of52() As String
        ' 36022 + 52 = 36074, the start of ReadText36074Of32. Together the two cover 36022 to
        ' 36105.
        Return TextEncoding.GetString(Data, 36022, 52)
    End Function

    Friend Shared Function ReadText11494Of138() As String
        Return TextEncoding.GetString(Data, 11494, 138)
    End Function

    Friend Shared Function ReadText47814Of30() As String
        ' 47814 + 30 = 47844, where ReadText47844Of20 starts. The pair ends at 47864.
        Return TextEncoding.GetString(Data, 47814, 30)
    End Function

    Friend Shared Function ReadText18748Of62() As String
        Return TextEncoding.GetString(Data, 18748, 62)
    End Function

    Friend Shared Function ReadText34462Of34() As String
        Return TextEncoding.GetString(Data, 34462, 34)
    End Function

    Friend Shared Function ReadText20016Of22() As String
        Return TextEncoding.GetString(Data, 20016, 22)
    End Function

    Friend Shared Function ReadText34272Of34() As String
        ' 34272 + 34 = 34306, the start of ReadText34306Of56. Together they reach 34362, and
        ' ReadText34462Of34 starts 100 bytes after that.
        Return TextEncoding.GetString(Data, 34272, 34)
    End Function

    Friend Shared Function ReadText19318Of50() As String
        Return TextEncoding.GetString(Data, 19318, 50)
    End Function

    Friend Shared Function ReadText33090Of22() As String
        Return TextEncoding.GetString(Data, 33090, 22)
    End Function

    Friend Shared Function ReadText32638Of134() As String
        Return TextEncoding.GetString(Data, 32638, 134)
    End Function

    Friend Shared Function ReadText30516Of58() As String
        ' This range is the last in the 30376 to 30573 run and ends at 30574. ReadText30778Of34
        ' starts 204 bytes later.
        Return TextEncoding.GetString(Data, 30516, 58)
    End Function

    Friend Shared Function ReadText29870Of44() As String
        Return TextEncoding.GetString(Data, 29870, 44)
    End Function

    Friend Shared Function ReadText29336Of120() As String
        Return TextEncoding.GetString(Data, 29336, 120)
    End Function

    Friend Shared Function ReadText27126Of56() As String
        Return TextEncoding.GetString(Data, 27126, 56)
    End Function

    Friend Shared Function ReadText26086Of62() As String
        Return TextEncoding.GetString(Data, 26086, 62)
    End Function

    Friend Shared Function ReadText25106Of54() As String
        ' 25106 + 54 = 25160, the start of ReadText25160Of22. ReadText25026Of60 ends at 25086, 20
        ' bytes before this start.
        Return TextEncoding.GetString(Data, 25106, 54)
    End Function

    Friend Shared Function ReadText37970Of60() As String
        ' This range starts at 37970 = 37948 + 22, the end of ReadText37948Of22, and ends at
        ' 38030. ReadText38100Of48 follows after 70 bytes.
        Return TextEncoding.GetString(Data, 37970, 60)
    End Function

    Friend Shared Function ReadText72684Of12() As String
        ' This range begins where ReadText72628Of56 ends (72628 + 56 = 72684) and ends at 72696.
        Return TextEncoding.GetString(Data, 72684, 12)
    End Function

    Friend Shared Function ReadText23292Of36() As String
        Return TextEncoding.GetString(Data, 23292, 36)
    End Function

    Friend Shared Function ReadText30464Of18() As String
        ' This range sits inside the 30376 run. 30402 + 62 = 30464 gives its start, and 30464 + 18
        ' = 30482 gives the start of ReadText30482Of34.
        Return TextEncoding.GetString(Data, 30464, 18)
    End Function

    Friend Shared Function ReadText22536Of58() As String
        Return TextEncoding.GetString(Data, 22536, 58)
    End Function

    Friend Shared Function ReadText21386Of48() As String
        Return TextEncoding.GetString(Data, 21386, 48)
    End Function

    Friend Shared Function ReadText19660Of124() As String
        ' If TextEncoding uses two-byte units, these 124 bytes from 19660 give 62 chars. The range
        ' ends at 19784, and ReadText20016Of22 starts 232 bytes later.
        Return TextEncoding.GetString(Data, 19660, 124)
    End Function

    Friend Shared Function ReadText17010Of38() As String
        Return TextEncoding.GetString(Data, 17010, 38)
    End Function

    Friend Shared Function ReadText38592Of28() As String
        Return TextEncoding.GetString(Data, 38592, 28)
    End Function

    ''' <summary>
    ''' This range starts where ReadText53142Of14 ends (53142 + 14 = 53156) and covers 53156 to
    ''' 53411.
    ''' </summary>
    Friend Shared Function ReadText53156Of256() As String
        Return TextEncoding.GetString(Data, 53156, 256)
    End Function

    Friend Shared Function ReadText52434Of34() As String
        Return TextEncoding.GetString(Data, 52434, 34)
    End Function

    Friend Shared Function ReadText21536Of46() As String
        Return TextEncoding.GetString(Data, 21536, 46)
    End Function

    Friend Shared Function ReadText40374Of26() As String
        Return TextEncoding.GetString(Data, 40374, 26)
    End Function

    Friend Shared Function ReadText58974Of374() As String
        ' 58974 + 374 = 59348, the start of ReadText59348Of46. That one ends at 59394, where
        ' ReadText59394Of62 begins, so the run covers 58974 to 59455. At 374 bytes, this range is
        ' second in length only to the 388-byte read.
        Return TextEncoding.GetString(Data, 58974, 374)
    End Function

    Friend Shared Function ReadText1286Of14() As String
        Return TextEncoding.GetString(Data, 1286, 14)
    End Function

    ''' <summary>
    ''' This is the shortest read here, at 2 bytes.
    ''' </summary>
    Friend Shared Function ReadText5654Of2() As String
        Return TextEncoding.GetString(Data, 5654, 2)
    End Function

    Friend Shared Function ReadText43624Of234() As String
        ' This range begins at 43624 = 43602 + 22, the end of ReadText43602Of22. Its 234 bytes
        ' reach 43857.
        Return TextEncoding.GetString(Data, 43624, 234)
    End Function

    Friend Shared Function ReadText44898Of44() As String
        Return TextEncoding.GetString(Data, 44898, 44)
    End Function

    Friend Shared Function ReadText25160Of22() As String
        Return TextEncoding.GetString(Data, 25160, 22)
    End Function

    ''' <summary>
    ''' Two readers start at 206. The 96-byte one below decodes this range without its last 12
    ''' bytes.
    ''' </summary>
    Friend Shared Function ReadText206Of108() As String
        Return TextEncoding.GetString(Data, 206, 108)
    End Function

    Friend Shared Function ReadText206Of96() As String
        Return TextEncoding.GetString(Data, 206, 96)
    End Function

    Friend Shared Function ReadText61556Of62() As String
        Return TextEncoding.GetString(Data, 61556, 62)
    End Function

    Friend Shared Function ReadText60790Of264() As String
        ' 60790 + 264 = 61054, the start of ReadText61054Of36, which ends at 61090. The pair
        ' covers 60790 to 61089.
        Return TextEncoding.GetString(Data, 60790, 264)
    End Function

    Friend Shared Function ReadText57066Of44() As String
        ' This range starts at 57066 = 56974 + 92, the end of ReadText56974Of92, and ends at
        ' 57110.
        Return TextEncoding.GetString(Data, 57066, 44)
    End Function

    Friend Shared Function ReadText10648Of108() As String
        ' 10648 + 108 = 10756, the start of ReadText10756Of26, so the two cover 10648 to 10781.
        ' ReadText10568Of52 ends at 10620, 28 bytes before.
        Return TextEncoding.GetString(Data, 10648, 108)
    End Function

    Friend Shared Function ReadText15134Of60() As String
        Return TextEncoding.GetString(Data, 15134, 60)
    End Function

    Friend Shared Function ReadText56204Of124() As String
        Return TextEncoding.GetString(Data, 56204, 124)
    End Function

    Friend Shared Function ReadText8948Of64() As String
        ' This range starts at 8948 = 8916 + 32, where ReadText8916Of32 ends, and ends at 9012.
        Return TextEncoding.GetString(Data, 8948, 64)
    End Function

    Friend Shared Function ReadText54328Of122() As String
        ' 54276 + 52 = 54328 gives this start, and 54328 + 122 = 54450 starts ReadText54450Of76.
        ' That one ends at 54526, where ReadText54526Of32 begins, so the run covers 54276 to
        ' 54557. ReadText54578Of36 starts 20 bytes later.
        Return TextEncoding.GetString(Data, 54328, 122)
    End Function

    ''' <summary>
    ''' This range is a byte prefix of ReadText51192Of86; the longer read adds bytes 51268 to 51277.
    ''' </summary>
    Friend Shared Function ReadText51192Of76() As String
        Return TextEncoding.GetString(Data, 51192, 76)
    End Function

    Friend Shared Function ReadText51192Of86() As String
        Return TextEncoding.GetString(Data, 51192, 86)
    End Function

    Friend Shared Function ReadText50004Of36() As String
        Return TextEncoding.GetString(Data, 50004, 36)
    End Function

    Friend Shared Function ReadText16670Of24() As String
        Return TextEncoding.GetString(Data, 16670, 24)
    End Function

    Friend Shared Function ReadText16100Of94() As String
        ' 16074 + 26 = 16100 gives this start. This range ends at 16194, 12 bytes before
        ' ReadText16206Of32.
        Return TextEncoding.GetString(Data, 16100, 94)
    End Function

    Friend Shared Function ReadText14168Of30() As String
        Return TextEncoding.GetString(Data, 14168, 30)
    End Function

    Friend Shared Function ReadText30376Of26() As String
        Return TextEncoding.GetString(Data, 30376, 26)
    End Function

    Friend Shared Function ReadText49522Of20() As String
        Return TextEncoding.GetString(Data, 49522, 20)
    End Function

    Friend Shared Function ReadText14926Of40() As String
        Return TextEncoding.GetString(Data, 14926, 40)
    End Function

    ''' <summary>
    ''' This range ends at 59528 (59520 + 8), the start of ReadText59528Of12.
    ''' </summary>
    Friend Shared Function ReadText59520Of8() As String
        Return TextEncoding.GetString(Data, 59520, 8)
    End Function

    Friend Shared Function ReadText16206Of32() As String
        Return TextEncoding.GetString(Data, 16206, 32)
    End Function

    Friend Shared Function ReadText1402Of24() As String
        Return TextEncoding.GetString(Data, 1402, 24)
    End Function

    Friend Shared Function ReadText12144Of20() As String
        Return TextEncoding.GetString(Data, 12144, 20)
    End Function

    Friend Shared Function ReadText61988Of156() As String
        Return TextEncoding.GetString(Data, 61988, 156)
    End Function

    Friend Shared Function ReadText59936Of46() As String
        Return TextEncoding.GetString(Data, 59936, 46)
    End Function

    Friend Shared Function ReadText45490Of54() As String
        ' This range starts at 45490 = 45454 + 36, the end of ReadText45454Of36, and ends at
        ' 45544.
        Return TextEncoding.GetString(Data, 45490, 54)
    End Function

    Friend Shared Function ReadText5736Of34() As String
        Return TextEncoding.GetString(Data, 5736, 34)
    End Function

    Friend Shared Function ReadText23416Of58() As String
        Return TextEncoding.GetString(Data, 23416, 58)
    End Function

    Friend Shared Function ReadText11808Of38() As String
        Return TextEncoding.GetString(Data, 11808, 38)
    End Function

    Friend Shared Function ReadText52274Of56() As String
        Return TextEncoding.GetString(Data, 52274, 56)
    End Function

    Friend Shared Function ReadText2328Of4() As String
        ' This range covers 2328 to 2331. ReadText2340Of10 starts 8 bytes later and runs straight
        ' into ReadText2350Of8 (2340 + 10 = 2350), which ends at 2358.
        Return TextEncoding.GetString(Data, 2328, 4)
    End Function

    Friend Shared Function ReadText62408Of54() As String
        Return TextEncoding.GetString(Data, 62408, 54)
    End Function

    Friend Shared Function ReadText65486Of46() As String
        Return TextEncoding.GetString(Data, 65486, 46)
    End Function

    Friend Shared Function ReadText65998Of54() As String
        Return TextEncoding.GetString(Data, 65998, 54)
    End Function

    Friend Shared Function ReadText40606Of16() As String
        ' 40606 + 16 = 40622, the start of ReadText40622Of14. The pair covers 40606 to 40635.
        Return TextEncoding.GetString(Data, 40606, 16)
    End Function

    Friend Shared Function ReadText40330Of16() As String
        Return TextEncoding.GetString(Data, 40330, 16)
    End Function

    Friend Shared Function ReadText40460Of14() As String
        Return TextEncoding.GetString(Data, 40460, 14)
    End Function

    Friend Shared Function ReadText3298Of18() As String
        Return TextEncoding.GetString(Data, 3298, 18)
    End Function

    Friend Shared Function ReadText63692Of54() As String
        Return TextEncoding.GetString(Data, 63692, 54)
    End Function

    Friend Shared Function ReadText19214Of24() As String
        Return TextEncoding.GetString(Data, 19214, 24)
    End Function

    Friend Shared Function ReadText38100Of48() As String
        Return TextEncoding.GetString(Data, 38100, 48)
    End Function

    Friend Shared Function ReadText64256Of46() As String
        Return TextEncoding.GetString(Data, 64256, 46)
    End Function

    Friend Shared Function ReadText45454Of36() As String
        Return TextEncoding.GetString(Data, 45454, 36)
    End Function

    Friend Shared Function ReadText70624Of266() As String
        ' If TextEncoding uses two-byte units, these 266 bytes from 70624 give 133 chars. The
        ' range ends at 70890, 186 bytes before ReadText71076Of152.
        Return TextEncoding.GetString(Data, 70624, 266)
    End Function

    Friend Shared Function ReadText65872Of126() As String
        Return TextEncoding.GetString(Data, 65872, 126)
    End Function

    Friend Shared Function ReadText64596Of30() As String
        Return TextEncoding.GetString(Data, 64596, 30)
    End Function

    Friend Shared Function ReadText12478Of44() As String
        Return TextEncoding.GetString(Data, 12478, 44)
    End Function

    Friend Shared Function ReadText42954Of78() As String
        Return TextEncoding.GetString(Data, 42954, 78)
    End Function

    Friend Shared Function ReadText71628Of32() As String
        Return TextEncoding.GetString(Data, 71628, 32)
    End Function

    Friend Shared Function ReadText46018Of68() As String
        Return TextEncoding.GetString(Data, 46018, 68)
    End Function

    Friend Shared Function ReadText71946Of32() As String
        Return TextEncoding.GetString(Data, 71946, 32)
    End Function

    Friend Shared Function ReadText72160Of22() As String
        Return TextEncoding.GetString(Data, 72160, 22)
    End Function

    Friend Shared Function ReadText72868Of50() As String
        Return TextEncoding.GetString(Data, 72868, 50)
    End Function

    Friend Shared Function ReadText40100Of10() As String
        ' This range begins at 40100 = 40072 + 28, the end of ReadText40072Of28, and ends at
        ' 40110.
        Return TextEncoding.GetString(Data, 40100, 10)
    End Function

    Friend Shared Function ReadText15210Of60() As String
        Return TextEncoding.GetString(Data, 15210, 60)
    End Function

    Friend Shared Function ReadText74468Of40() As String
        ' This range ends at 74508 (74468 + 40), 62 bytes before ReadText74570Of34 starts the
        ' 74570 to 74639 run.
        Return TextEncoding.GetString(Data, 74468, 40)
    End Function

    ''' <summary>
    ''' This reader covers bytes 75040 to 75079, the furthest end of any range in this file. A Data
    ''' shorter than 75080 bytes makes this reader throw.
    ''' </summary>
    Friend Shared Function ReadText75040Of40() As String
        Return TextEncoding.GetString(Data, 75040, 40)
    End Function

    Friend Shared Function ReadText546Of40() As String
        ' 546 + 40 = 586, the start of ReadText586Of42, so bytes 546 to 627 hold two back-to-back
        ' texts.
        Return TextEncoding.GetString(Data, 546, 40)
    End Function

    Friend Shared Function ReadText4764Of148() As String
        ' If TextEncoding uses two-byte units, these 148 bytes give 74 chars. The range ends at
        ' 4912, and ReadText4994Of10 starts 82 bytes later.
        Return TextEncoding.GetString(Data, 4764, 148)
    End Function

    Friend Shared Function ReadText2028Of94() As String
        ' This range ends at 2122. ReadText2156Of44 starts 34 bytes later, so the bytes from 2080
        ' to 2121 belong to this text and not to ReadText2028Of52.
        Return TextEncoding.GetString(Data, 2028, 94)
    End Function

    Friend Shared Function ReadText6202Of56() As String
        Return TextEncoding.GetString(Data, 6202, 56)
    End Function

    Friend Shared Function ReadText8586Of54() As String
        Return TextEncoding.GetString(Data, 8586, 54)
    End Function

    Friend Shared Function ReadText9472Of48() As String
        Return TextEncoding.GetString(Data, 9472, 48)
    End Function

    Friend Shared Function ReadText10154Of46() As String
        ' This range starts at 10154 = 10112 + 42, the end of ReadText10112Of42, and ends at
        ' 10200.
        Return TextEncoding.GetString(Data, 10154, 46)
    End Function

    Friend Shared Function ReadText11016Of46() As String
        Return TextEncoding.GetString(Data, 11016, 46)
    End Function

    ''' <summary>
    ''' This range is a byte prefix of ReadText1980Of34, which covers 1980 to 2013.
    ''' </summary>
    Friend Shared Function ReadText1980Of12() As String
        Return TextEncoding.GetString(Data, 1980, 12)
    End Function

    Friend Shared Function ReadText118Of8() As String
        Return TextEncoding.GetString(Data, 118, 8)
    End Function

    Friend Shared Function ReadText13218Of44() As String
        Return TextEncoding.GetString(Data, 13218, 44)
    End Function

    Friend Shared Function ReadText15656Of88() As String
        Return TextEncoding.GetString(Data, 15656, 88)
    End Function

    Friend Shared Function ReadText14666Of26() As String
        Return TextEncoding.GetString(Data, 14666, 26)
    End Function

    Friend Shared Function ReadText55060Of30() As String
        Return TextEncoding.GetString(Data, 55060, 30)
    End Function

    Friend Shared Function ReadText54276Of52() As String
        Return TextEncoding.GetString(Data, 54276, 52)
    End Function

    Friend Shared Function ReadText53526Of36() As String
        Return TextEncoding.GetString(Data, 53526, 36)
    End Function

    Friend Shared Function ReadText586Of42() As String
        Return TextEncoding.GetString(Data, 586, 42)
    End Function

    Friend Shared Function ReadText52822Of32() As String
        Return TextEncoding.GetString(Data, 52822, 32)
    End Function

    Friend Shared Function ReadText67702Of34() As String
        Return TextEncoding.GetString(Data, 67702, 34)
    End Function

    Friend Shared Function ReadText46540Of26() As String
        Return TextEncoding.GetString(Data, 46540, 26)
    End Function

    Friend Shared Function ReadText51040Of34() As String
        Return TextEncoding.GetString(Data, 51040, 34)
    End Function

    Friend Shared Function ReadText50444Of46() As String
        ' 50444 + 46 = 50490, the start of ReadText50490Of6, which ends where ReadText50496Of86
        ' begins. The three cover 50444 to 50581.
        Return TextEncoding.GetString(Data, 50444, 46)
    End Function

    Friend Shared Function ReadText74156Of44() As String
        Return TextEncoding.GetString(Data, 74156, 44)
    End Function

    Friend Shared Function ReadText49900Of20() As String
        Return TextEncoding.GetString(Data, 49900, 20)
    End Function

    Friend Shared Function ReadText65158Of16() As String
        Return TextEncoding.GetString(Data, 65158, 16)
    End Function

    ''' <summary>
    ''' This range is a byte prefix of ReadText2028Of94, which covers 2028 to 2121.
    ''' </summary>
    Friend Shared Function ReadText2028Of52() As String
        Return TextEncoding.GetString(Data, 2028, 52)
    End Function

    Friend Shared Function ReadText1176Of8() As String
        Return TextEncoding.GetString(Data, 1176, 8)
    End Function

    Friend Shared Function ReadText5112Of10() As String
        ' This range covers 5112 to 5121. ReadText5188Of60 starts 66 bytes after its end, so it
        ' sits outside the 5188 run.
        Return TextEncoding.GetString(Data, 5112, 10)
    End Function

    Friend Shared Function ReadText64450Of28() As String
        Return TextEncoding.GetString(Data, 64450, 28)
    End Function

    Friend Shared Function ReadText47844Of20() As String
        Return TextEncoding.GetString(Data, 47844, 20)
    End Function

    Friend Shared Function ReadText47660Of66() As String
        Return TextEncoding.GetString(Data, 47660, 66)
    End Function

    Friend Shared Function ReadText62278Of32() As String
        Return TextEncoding.GetString(Data, 62278, 32)
    End Function

    Friend Shared Function ReadText46366Of52() As String
        Return TextEncoding.GetString(Data, 46366, 52)
    End Function

    Friend Shared Function ReadText45084Of36() As String
        Return TextEncoding.GetString(Data, 45084, 36)
    End Function

    Friend Shared Function ReadText814Of32() As String
        Return TextEncoding.GetString(Data, 814, 32)
    End Function

    Friend Shared Function ReadText59708Of34() As String
        Return TextEncoding.GetString(Data, 59708, 34)
    End Function

    Friend Shared Function ReadText43408Of36() As String
        Return TextEncoding.GetString(Data, 43408, 36)
    End Function

    Friend Shared Function ReadText43192Of34() As String
        Return TextEncoding.GetString(Data, 43192, 34)
    End Function

    Friend Shared Function ReadText42602Of32() As String
        Return TextEncoding.GetString(Data, 42602, 32)
    End Function

    Friend Shared Function ReadText73368Of52() As String
        Return TextEncoding.GetString(Data, 73368, 52)
    End Function

    Friend Shared Function ReadText40984Of50() As String
        Return TextEncoding.GetString(Data, 40984, 50)
    End Function

    Friend Shared Function ReadText56372Of46() As String
        Return TextEncoding.GetString(Data, 56372, 46)
    End Function

    Friend Shared Function ReadText39972Of50() As String
        Return TextEncoding.GetString(Data, 39972, 50)
    End Function

    Friend Shared Function ReadText54998Of42() As String
        Return TextEncoding.GetString(Data, 54998, 42)
    End Function

    Friend Shared Function ReadText38750Of48() As String
        Return TextEncoding.GetString(Data, 38750, 48)
    End Function

    Friend Shared Function ReadText52356Of40() As String
        Return TextEncoding.GetString(Data, 52356, 40)
    End Function

    Friend Shared Function ReadText36770Of54() As String
        Return TextEncoding.GetString(Data, 36770, 54)
    End Function

    Friend Shared Function ReadText50134Of52() As String
        Return TextEncoding.GetString(Data, 50134, 52)
    End Function

    Friend Shared Function ReadText34306Of56() As String
        Return TextEncoding.GetString(Data, 34306, 56)
    End Function

    Friend Shared Function ReadText64104Of60() As String
        Return TextEncoding.GetString(Data, 64104, 60)
    End Function

    Friend Shared Function ReadText32224Of56() As String
        Return TextEncoding.GetString(Data, 32224, 56)
    End Function

    Friend Shared Function ReadText31618Of48() As String
        Return TextEncoding.GetString(Data, 31618, 48)
    End Function

    Friend Shared Function ReadText30402Of62() As String
        Return TextEncoding.GetString(Data, 30402, 62)
    End Function

    Friend Shared Function ReadText29730Of42() As String
        Return TextEncoding.GetString(Data, 29730, 42)
    End Function

    Friend Shared Function ReadText28930Of60() As String
        Return TextEncoding.GetString(Data, 28930, 60)
    End Function

    Friend Shared Function ReadText27806Of58() As String
        Return TextEncoding.GetString(Data, 27806, 58)
    End Function

    Friend Shared Function ReadText26580Of54() As String
        Return TextEncoding.GetString(Data, 26580, 54)
    End Function

    Friend Shared Function ReadText25758Of58() As String
        Return TextEncoding.GetString(Data, 25758, 58)
    End Function

    Friend Shared Function ReadText25026Of60() As String
        Return TextEncoding.GetString(Data, 25026, 60)
    End Function

    Friend Shared Function ReadText24070Of44() As String
        Return TextEncoding.GetString(Data, 24070, 44)
    End Function

    Friend Shared Function ReadText23344Of36() As String
        Return TextEncoding.GetString(Data, 23344, 36)
    End Function

    Friend Shared Function ReadText22754Of36() As String
        Return TextEncoding.GetString(Data, 22754, 36)
    End Function

    Friend Shared Function ReadText22208Of34() As String
        Return TextEncoding.GetString(Data, 22208, 34)
    End Function

    Friend Shared Function ReadText21480Of20() As String
        Return TextEncoding.GetString(Data, 21480, 20)
    End Function

    Friend Shared Function ReadText37354Of262() As String
        ' If TextEncoding uses two-byte units, these 262 bytes give 131 chars. The range ends at
        ' 37616, 202 bytes before ReadText37818Of6.
        Return TextEncoding.GetString(Data, 37354, 262)
    End Function

    Friend Shared Function ReadText16074Of26() As String
        Return TextEncoding.GetString(Data, 16074, 26)
    End Function

    Friend Shared Function ReadText55882Of34() As String
        Return TextEncoding.GetString(Data, 55882, 34)
    End Function

    Friend Shared Function ReadText71846Of20() As String
        Return TextEncoding.GetString(Data, 71846, 20)
    End Function

    Friend Shared Function ReadText66858Of294() As String
        ' 66858 + 294 = 67152, the start of ReadText67152Of28, so the pair covers 66858 to 67179.
        Return TextEncoding.GetString(Data, 66858, 294)
    End Function

    Friend Shared Function ReadText61682Of146() As String
        Return TextEncoding.GetString(Data, 61682, 146)
    End Function

    Friend Shared Function ReadText59830Of66() As String
        Return TextEncoding.GetString(Data, 59830, 66)
    End Function

    Friend Shared Function ReadText58708Of74() As String
        Return TextEncoding.GetString(Data, 58708, 74)
    End Function

    Friend Shared Function ReadText57560Of124() As String
        Return TextEncoding.GetString(Data, 57560, 124)
    End Function

    Friend Shared Function ReadText71076Of152() As String
        Return TextEncoding.GetString(Data, 71076, 152)
    End Function

    Friend Shared Function ReadText45894Of62() As String
        Return TextEncoding.GetString(Data, 45894, 62)
    End Function

    Friend Shared Function ReadText70238Of30() As String
        Return TextEncoding.GetString(Data, 70238, 30)
    End Function

    Friend Shared Function ReadText2176Of12() As String
        Return TextEncoding.GetString(Data, 2176, 12)
    End Function

    ''' <summary>
    ''' This range is a byte prefix of the 34-byte read at the same start.
    ''' </summary>
    Friend Shared Function ReadText84Of12() As String
        Return TextEncoding.GetString(Data, 84, 12)
    End Function

    Friend Shared Function ReadText28440Of32() As String
        Return TextEncoding.GetString(Data, 28440, 32)
    End Function

    Friend Shared Function ReadText25540Of28() As String
        ' This range opens a run: 25540 + 28 = 25568 starts ReadText25568Of30, and 25568 + 30 =
        ' 25598 starts ReadText25598Of92, which ends at 25690.
        Return TextEncoding.GetString(Data, 25540, 28)
    End Function

    Friend Shared Function ReadText3790Of50() As String
        ' This range ends at 3840, 42 bytes before ReadText3882Of70 starts.
        Return TextEncoding.GetString(Data, 3790, 50)
    End Function

    ''' <summary>
    ''' This is the longest read in this file, covering bytes 2514 to 2901. ReadText2628Of20 decodes
    ''' bytes 2628 to 2647 from inside this range.
    ''' </summary>
    Friend Shared Function ReadText2514Of388() As String
        Return TextEncoding.GetString(Data, 2514, 388)
    End Function

    Friend Shared Function ReadText4538Of40() As String
        Return TextEncoding.GetString(Data, 4538, 40)
    End Function

    Friend Shared Function ReadText6258Of38() As String
        Return TextEncoding.GetString(Data, 6258, 38)
    End Function

    ''' <summary>
    ''' These bytes are the tail of ReadText13352Of38. The 12-byte read below is this same range
    ''' without its last 2 bytes.
    ''' </summary>
    Friend Shared Function ReadText13376Of14() As String
        Return TextEncoding.GetString(Data, 13376, 14)
    End Function

    Friend Shared Function ReadText13376Of12() As String
        Return TextEncoding.GetString(Data, 13376, 12)
    End Function

    ''' <summary>
    ''' This range is a byte prefix of ReadText6258Of38. Both start where ReadText6202Of56 ends
    ''' (6202 + 56 = 6258).
    ''' </summary>
    Friend Shared Function ReadText6258Of30() As String
        Return TextEncoding.GetString(Data, 6258, 30)
    End Function

    Friend Shared Function ReadText24032Of38() As String
        Return TextEncoding.GetString(Data, 24032, 38)
    End Function

    ''' <summary>
    ''' This range is a byte prefix of ReadText24032Of38. That longer range ends at 24070, where
    ''' ReadText24070Of44 starts.
    ''' </summary>
    Friend Shared Function ReadText24032Of30() As String
        Return TextEncoding.GetString(Data, 24032, 30)
    End Function

    Friend Shared Function ReadText8916Of32() As String
        Return TextEncoding.GetString(Data, 8916, 32)
    End Function

    Friend Shared Function ReadText50644Of46() As String
        Return TextEncoding.GetString(Data, 50644, 46)
    End Function

    Friend Shared Function ReadText8058Of84() As String
        Return TextEncoding.GetString(Data, 8058, 84)
    End Function

    ''' <summary>
    ''' This range covers 13352 to 13389 and ends where ReadText13390Of34 begins. Its last 14 bytes
    ''' are the whole range of ReadText13376Of14, so a change there shows up in both texts.
    ''' </summary>
    Friend Shared Function ReadText13352Of38() As String
        Return TextEncoding.GetString(Data, 13352, 38)
    End Function

    Friend Shared Function ReadText61618Of42() As String
        Return TextEncoding.GetString(Data, 61618, 42)
    End Function

    Friend Shared Function ReadText13678Of20() As String
        Return TextEncoding.GetString(Data, 13678, 20)
    End Function

    Friend Shared Function ReadText67868Of54() As String
        Return TextEncoding.GetString(Data, 67868, 54)
    End Function

    Friend Shared Function ReadText10756Of26() As String
        Return TextEncoding.GetString(Data, 10756, 26)
    End Function

    Friend Shared Function ReadText10112Of42() As String
        Return TextEncoding.GetString(Data, 10112, 42)
    End Function

    Friend Shared Function ReadText10984Of18() As String
        Return TextEncoding.GetString(Data, 10984, 18)
    End Function

    Friend Shared Function ReadText32394Of44() As String
        Return TextEncoding.GetString(Data, 32394, 44)
    End Function

    Friend Shared Function ReadText12694Of32() As String
        Return TextEncoding.GetString(Data, 12694, 32)
    End Function

    Friend Shared Function ReadText12244Of48() As String
        Return TextEncoding.GetString(Data, 12244, 48)
    End Function

    Friend Shared Function ReadText11360Of20() As String
        Return TextEncoding.GetString(Data, 11360, 20)
    End Function

    Friend Shared Function ReadText24198Of190() As String
        ' If TextEncoding uses two-byte units, these 190 bytes give 95 chars. The range ends at
        ' 24388, so ReadText24070Of44, which ends at 24114, is not adjacent to it.
        Return TextEncoding.GetString(Data, 24198, 190)
    End Function

    Friend Shared Function ReadText21144Of224() As String
        ' This range ends at 21368 (21144 + 224), and ReadText21386Of48 starts 18 bytes later. If
        ' TextEncoding uses two-byte units, the result is 112 chars.
        Return TextEncoding.GetString(Data, 21144, 224)
    End Function

    Friend Shared Function ReadText17372Of104() As String
        Return TextEncoding.GetString(Data, 17372, 104)
    End Function

    Friend Shared Function ReadText15774Of104() As String
        Return TextEncoding.GetString(Data, 15774, 104)
    End Function

    Friend Shared Function ReadText27232Of92() As String
        Return TextEncoding.GetString(Data, 27232, 92)
    End Function

    Friend Shared Function ReadText25598Of92() As String
        Return TextEncoding.GetString(Data, 25598, 92)
    End Function

    Friend Shared Function ReadText49970Of34() As String
        Return TextEncoding.GetString(Data, 49970, 34)
    End Function

    Friend Shared Function ReadText48666Of34() As String
        Return TextEncoding.GetString(Data, 48666, 34)
    End Function

    Friend Shared Function ReadText61478Of20() As String
        Return TextEncoding.GetString(Data, 61478, 20)
    End Function

    Friend Shared Function ReadText25568Of30() As String
        Return TextEncoding.GetString(Data, 25568, 30)
    End Function

    Friend Shared Function ReadText43602Of22() As String
        Return TextEncoding.GetString(Data, 43602, 22)
    End Function

    Friend Shared Function ReadText22086Of52() As String
        Return TextEncoding.GetString(Data, 22086, 52)
    End Function

    Friend Shared Function ReadText43286Of48() As String
        ' This range begins at 43286 = 43256 + 30, the end of ReadText43256Of30, and ends at
        ' 43334.
        Return TextEncoding.GetString(Data, 43286, 48)
    End Function

    Friend Shared Function ReadText42544Of28() As String
        Return TextEncoding.GetString(Data, 42544, 28)
    End Function

    Friend Shared Function ReadText57480Of30() As String
        Return TextEncoding.GetString(Data, 57480, 30)
    End Function

    Friend Shared Function ReadText56974Of92() As String
        Return TextEncoding.GetString(Data, 56974, 92)
    End Function

    Friend Shared Function ReadText55622Of70() As String
        Return TextEncoding.GetString(Data, 55622, 70)
    End Function

    Friend Shared Function ReadText54450Of76() As String
        Return TextEncoding.GetString(Data, 54450, 76)
    End Function

    Friend Shared Function ReadText53092Of50() As String
        ' 53092 + 50 = 53142, the start of ReadText53142Of14, which leads into ReadText53156Of256.
        ' Bytes 53092 to 53411 are one run of three texts.
        Return TextEncoding.GetString(Data, 53092, 50)
    End Function

    Friend Shared Function ReadText60374Of16() As String
        Return TextEncoding.GetString(Data, 60374, 16)
    End Function

    Friend Shared Function ReadText2628Of20() As String
        Return TextEncoding.GetString(Data, 2628, 20)
    End Function

    Friend Shared Function ReadText3202Of16() As String
        Return TextEncoding.GetString(Data, 3202, 16)
    End Function

    Friend Shared Function ReadText2340Of10() As String
        Return TextEncoding.GetString(Data, 2340, 10)
    End Function

    Friend Shared Function ReadText60154Of46() As String
        ' This range starts at 60154 = 60104 + 50, the end of ReadText60104Of50. It ends at 60200.
        Return TextEncoding.GetString(Data, 60154, 46)
    End Function

    Friend Shared Function ReadText18000Of32() As String
        Return TextEncoding.GetString(Data, 18000, 32)
    End Function

    Friend Shared Function ReadText59394Of62() As String
        Return TextEncoding.GetString(Data, 59394, 62)
    End Function

    Friend Shared Function ReadText1080Of22() As String
        Return TextEncoding.GetString(Data, 1080, 22)
    End Function

    Friend Shared Function ReadText4994Of10() As String
        Return TextEncoding.GetString(Data, 4994, 10)
    End Function

    Friend Shared Function ReadText40282Of14() As String
        Return TextEncoding.GetString(Data, 40282, 14)
    End Function

    Friend Shared Function ReadText14030Of44() As String
        Return TextEncoding.GetString(Data, 14030, 44)
    End Function

    Friend Shared Function ReadText40072Of28() As String
        Return TextEncoding.GetString(Data, 40072, 28)
    End Function

    Friend Shared Function ReadText39694Of36() As String
        Return TextEncoding.GetString(Data, 39694, 36)
    End Function

    Friend Shared Function ReadText39296Of32() As String
        Return TextEncoding.GetString(Data, 39296, 32)
    End Function

    Friend Shared Function ReadText38810Of32() As String
        Return TextEncoding.GetString(Data, 38810, 32)
    End Function

    Friend Shared Function ReadText38254Of38() As String
        Return TextEncoding.GetString(Data, 38254, 38)
    End Function

    Friend Shared Function ReadText55278Of40() As String
        Return TextEncoding.GetString(Data, 55278, 40)
    End Function

    Friend Shared Function ReadText54768Of54() As String
        ' 54768 + 54 = 54822, the start of ReadText54822Of16. The pair ends at 54838.
        Return TextEncoding.GetString(Data, 54768, 54)
    End Function

    Friend Shared Function ReadText53770Of28() As String
        Return TextEncoding.GetString(Data, 53770, 28)
    End Function

    Friend Shared Function ReadText36074Of32() As String
        Return TextEncoding.GetString(Data, 36074, 32)
    End Function

    Friend Shared Function ReadText52586Of46() As String
        Return TextEncoding.GetString(Data, 52586, 46)
    End Function

    Friend Shared Function ReadText69788Of52() As String
        Return TextEncoding.GetString(Data, 69788, 52)
    End Function

    Friend Shared Function ReadText9388Of52() As String
        ' This range ends at 9440, and ReadText9472Of48 starts 32 bytes later. That one ends at
        ' 9520, leaving a 130-byte gap before ReadText9650Of52.
        Return TextEncoding.GetString(Data, 9388, 52)
    End Function

    Friend Shared Function ReadText34610Of54() As String
        Return TextEncoding.GetString(Data, 34610, 54)
    End Function

    Friend Shared Function ReadText69060Of102() As String
        Return TextEncoding.GetString(Data, 69060, 102)
    End Function

    ''' <summary>
    ''' This range covers bytes 2156 to 2199. It contains ReadText2176Of12 (2176 to 2187), starting
    ''' 20 bytes in.
    ''' </summary>
    Friend Shared Function ReadText2156Of44() As String
        Return TextEncoding.GetString(Data, 2156, 44)
    End Function

    Friend Shared Function ReadText31976Of216() As String
        ' If TextEncoding uses two-byte units, these 216 bytes give 108 chars. The range ends at
        ' 32192, 32 bytes before ReadText32224Of56.
        Return TextEncoding.GetString(Data, 31976, 216)
    End Function

    Friend Shared Function ReadText28142Of48() As String
        Return TextEncoding.GetString(Data, 28142, 48)
    End Function

    Friend Shared Function ReadText22244Of8() As String
        ' ReadText22208Of34 ends at 22242, 2 bytes before this start. No reader in this file
        ' covers bytes 22242 and 22243.
        Return TextEncoding.GetString(Data, 22244, 8)
    End Function

    Friend Shared Function ReadText71228Of80() As String
        Return TextEncoding.GetString(Data, 71228, 80)
    End Function

    Friend Shared Function ReadText69610Of78() As String
        Return TextEncoding.GetString(Data, 69610, 78)
    End Function

    Friend Shared Function ReadText6194Of8() As String
        Return TextEncoding.GetString(Data, 6194, 8)
    End Function

    Friend Shared Function ReadText39872Of64() As String
        Return TextEncoding.GetString(Data, 39872, 64)
    End Function

    Friend Shared Function ReadText49024Of28() As String
        Return TextEncoding.GetString(Data, 49024, 28)
    End Function

    Friend Shared Function ReadText51500Of76() As String
        Return TextEncoding.GetString(Data, 51500, 76)
    End Function

    ''' <summary>
    ''' This range ends at 50496, the start of ReadText50496Of86.
    ''' </summary>
    Friend Shared Function ReadText50490Of6() As String
        Return TextEncoding.GetString(Data, 50490, 6)
    End Function

    Friend Shared Function ReadText50496Of86() As String
        Return TextEncoding.GetString(Data, 50496, 86)
    End Function

    Friend Shared Function ReadText51128Of44() As String
        Return TextEncoding.GetString(Data, 51128, 44)
    End Function

    Friend Shared Function ReadText51336Of12() As String
        Return TextEncoding.GetString(Data, 51336, 12)
    End Function

    Friend Shared Function ReadText22832Of8() As String
        Return TextEncoding.GetString(Data, 22832, 8)
    End Function

    Friend Shared Function ReadText51606Of8() As String
        Return TextEncoding.GetString(Data, 51606, 8)
    End Function

    Friend Shared Function ReadText15366Of20() As String
        Return TextEncoding.GetString(Data, 15366, 20)
    End Function

    Friend Shared Function ReadText53142Of14() As String
        Return TextEncoding.GetString(Data, 53142, 14)
    End Function

    Friend Shared Function ReadText53982Of24() As String
        Return TextEncoding.GetString(Data, 53982, 24)
    End Function

    Friend Shared Function ReadText53474Of14() As String
        Return TextEncoding.GetString(Data, 53474, 14)
    End Function

    Friend Shared Function ReadText54822Of16() As String
        Return TextEncoding.GetString(Data, 54822, 16)
    End Function

    Friend Shared Function ReadText45392Of20() As String
        Return TextEncoding.GetString(Data, 45392, 20)
    End Function

    Friend Shared Function ReadText52870Of14() As String
        Return TextEncoding.GetString(Data, 52870, 14)
    End Function

    Friend Shared Function ReadText52556Of30() As String
        Return TextEncoding.GetString(Data, 52556, 30)
    End Function

    Friend Shared Function ReadText54526Of32() As String
        Return TextEncoding.GetString(Data, 54526, 32)
    End Function

    Friend Shared Function ReadText40622Of14() As String
        Return TextEncoding.GetString(Data, 40622, 14)
    End Function

    Friend Shared Function ReadText52406Of28() As String
        Return TextEncoding.GetString(Data, 52406, 28)
    End Function

    Friend Shared Function ReadText59348Of46() As String
        Return TextEncoding.GetString(Data, 59348, 46)
    End Function

    Friend Shared Function ReadText58386Of44() As String
        Return TextEncoding.GetString(Data, 58386, 44)
    End Function

    Friend Shared Function ReadText57766Of108() As String
        Return TextEncoding.GetString(Data, 57766, 108)
    End Function

    Friend Shared Function ReadText37948Of22() As String
        Return TextEncoding.GetString(Data, 37948, 22)
    End Function

    Friend Shared Function ReadText56124Of32() As String
        Return TextEncoding.GetString(Data, 56124, 32)
    End Function

    Friend Shared Function ReadText55728Of60() As String
        Return TextEncoding.GetString(Data, 55728, 60)
    End Function

    Friend Shared Function ReadText40498Of42() As String
        Return TextEncoding.GetString(Data, 40498, 42)
    End Function

    Friend Shared Function ReadText41732Of44() As String
        Return TextEncoding.GetString(Data, 41732, 44)
    End Function

    Friend Shared Function ReadText6024Of24() As String
        Return TextEncoding.GetString(Data, 6024, 24)
    End Function

    Friend Shared Function ReadText74990Of24() As String
        ' This range ends at 75014, 26 bytes before ReadText75040Of40. A Data of exactly 75014
        ' bytes serves this reader but not that one.
        Return TextEncoding.GetString(Data, 74990, 24)
    End Function

    Friend Shared Function ReadText40868Of42() As String
        Return TextEncoding.GetString(Data, 40868, 42)
    End Function

    Friend Shared Function ReadText43540Of20() As String
        Return TextEncoding.GetString(Data, 43540, 20)
    End Function

    Friend Shared Function ReadText43256Of30() As String
        Return TextEncoding.GetString(Data, 43256, 30)
    End Function

    Friend Shared Function ReadText42852Of30() As String
        Return TextEncoding.GetString(Data, 42852, 30)
    End Function

    Friend Shared Function ReadText41062Of30() As String
        Return TextEncoding.GetString(Data, 41062, 30)
    End Function

    Friend Shared Function ReadText45284Of40() As String
        Return TextEncoding.GetString(Data, 45284, 40)
    End Function

    Friend Shared Function ReadText44690Of38() As String
        Return TextEncoding.GetString(Data, 44690, 38)
    End Function

    Friend Shared Function ReadText5914Of14() As String
        Return TextEncoding.GetString(Data, 5914, 14)
    End Function

    Friend Shared Function ReadText48244Of64() As String
        Return TextEncoding.GetString(Data, 48244, 64)
    End Function

    Friend Shared Function ReadText47404Of46() As String
        Return TextEncoding.GetString(Data, 47404, 46)
    End Function

    Friend Shared Function ReadText46184Of38() As String
        Return TextEncoding.GetString(Data, 46184, 38)
    End Function

    ''' <summary>
    ''' This reader shares start 84 with ReadText84Of12 and ends at 118, where ReadText118Of8
    ''' begins. 84 is the lowest offset read in this file.
    ''' </summary>
    Friend Shared Function ReadText84Of34() As String
        Return TextEncoding.GetString(Data, 84, 34)
    End Function

    Friend Shared Function ReadText49222Of38() As String
        ' This range starts 10 bytes after ReadText49049Of160 would end if it were 3 bytes longer;
        ' as written, ReadText49052Of160 ends at 49212 and this range covers 49222 to 49259.
        Return TextEncoding.GetString(Data, 49222, 38)
    End Function

    Friend Shared Function ReadText47134Of48() As String
        Return TextEncoding.GetString(Data, 47134, 48)
    End Function

    Friend Shared Function ReadText52136Of34() As String
        Return TextEncoding.GetString(Data, 52136, 34)
    End Function

    Friend Shared Function ReadText60542Of24() As String
        Return TextEncoding.GetString(Data, 60542, 24)
    End Function

    Friend Shared Function ReadText12066Of4() As String
        ' This 4-byte read shares its length with ReadText2328Of4 and ReadText406Of4. If
        ' TextEncoding uses two-byte units, it gives 2 chars.
        Return TextEncoding.GetString(Data, 12066, 4)
    End Function

    Friend Shared Function ReadText25928Of34() As String
        Return TextEncoding.GetString(Data, 25928, 34)
    End Function

    Friend Shared Function ReadText60104Of50() As String
        Return TextEncoding.GetString(Data, 60104, 50)
    End Function

    Friend Shared Function ReadText67152Of28() As String
        Return TextEncoding.GetString(Data, 67152, 28)
    End Function

    Friend Shared Function ReadText11162Of174() As String
        Return TextEncoding.GetString(Data, 11162, 174)
    End Function

    Friend Shared Function ReadText15058Of10() As String
        Return TextEncoding.GetString(Data, 15058, 10)
    End Function

    Friend Shared Function ReadText61054Of36() As String
        Return TextEncoding.GetString(Data, 61054, 36)
    End Function

    Friend Shared Function ReadText66072Of158() As String
        Return TextEncoding.GetString(Data, 66072, 158)
    End Function

    Friend Shared Function ReadText64180Of36() As String
        Return TextEncoding.GetString(Data, 64180, 36)
    End Function

    Friend Shared Function ReadText70116Of40() As String
        ' This range covers 70116 to 70155. ReadText70238Of30 starts 82 bytes later, so this text
        ' is not part of the 70238 pair.
        Return TextEncoding.GetString(Data, 70116, 40)
    End Function

    Friend Shared Function ReadText69688Of52() As String
        Return TextEncoding.GetString(Data, 69688, 52)
    End Function

    Friend Shared Function ReadText14984Of8() As String
        Return TextEncoding.GetString(Data, 14984, 8)
    End Function

    Friend Shared Function ReadText37826Of8() As String
        Return TextEncoding.GetString(Data, 37826, 8)
    End Function

    Friend Shared Function ReadText16732Of48() As String
        Return TextEncoding.GetString(Data, 16732, 48)
    End Function

    Friend Shared Function ReadText68128Of52() As String
        Return TextEncoding.GetString(Data, 68128, 52)
    End Function

    Friend Shared Function ReadText5432Of34() As String
        Return TextEncoding.GetString(Data, 5432, 34)
    End Function

    Friend Shared Function ReadText74570Of34() As String
        Return TextEncoding.GetString(Data, 74570, 34)
    End Function

    Friend Shared Function ReadText74084Of58() As String
        Return TextEncoding.GetString(Data, 74084, 58)
    End Function

    Friend Shared Function ReadText2350Of8() As String
        Return TextEncoding.GetString(Data, 2350, 8)
    End Function

    Friend Shared Function ReadText3882Of70() As String
        ' If TextEncoding uses two-byte units, these 70 bytes give 35 chars. The range ends at
        ' 3952, 586 bytes before ReadText4538Of40.
        Return TextEncoding.GetString(Data, 3882, 70)
    End Function

    Friend Shared Function ReadText406Of4() As String
        Return TextEncoding.GetString(Data, 406, 4)
    End Function

    Friend Shared Function ReadText73134Of36() As String
        ' This range covers 73134 to 73169. ReadText73368Of52 starts 198 bytes later, and
        ' ReadText72868Of50 ends at 72918, well before this start.
        Return TextEncoding.GetString(Data, 73134, 36)
    End Function

    Friend Shared Function ReadText72628Of56() As String
        Return TextEncoding.GetString(Data, 72628, 56)
    End Function

    Friend Shared Function ReadText72016Of68() As String
        ' This range starts 38 bytes after ReadText71946Of32 ends at 71978 and ends at 72084.
        ' ReadText72160Of22 follows after 76 bytes.
        Return TextEncoding.GetString(Data, 72016, 68)
    End Function

    Friend Shared Function ReadText702Of30() As String
        ' ReadText586Of42 ends at 628, 74 bytes before this start. This range ends at 732, 82
        ' bytes before ReadText814Of32, and no reader in this file covers either gap.
        Return TextEncoding.GetString(Data, 702, 30)
    End Function

End Class
End Namespace
