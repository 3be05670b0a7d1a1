Namespace App.Localization
Partial Friend NotInheritable Class StringTable

#Region " Static Data "
#End Region

#Region " _1_ "
    ''' <summary>
    ''' Each accessor decodes its span again on every call; nothing is cached here. Offsets don't
    ''' follow the accessor numbering (this one reads at 40786, the next at 63836), so a number says
    ''' nothing about where its bytes lie.
    ''' </summary>
    Friend Shared Function EncodedText001() As String
        ' Passes Data with a fixed start of 40786 and a count of 24, so the decoded bytes are
        ' 40786 through 40809 and the span ends at 40810. The accessors in this file differ only
        ' in these two numbers. A string's bytes can be moved or resized by editing them, but the
        ' new range has to stay clear of neighbouring spans unless an overlap is wanted.
        Return TextEncoding.GetString( _
            Data, _
            40786, _
            24 _
        )
    End Function

    ''' <summary>
    ''' Spans 63836 to 63858, and 63858 is where EncodedText155 starts. Its 28 bytes follow at once
    ''' and end at 63886, so a longer count here would take in the start of that string.
    ''' </summary>
    Friend Shared Function EncodedText002() As String
        Return TextEncoding.GetString( _
            Data, _
            63836, _
            22 _
        )
    End Function

    ''' <summary>
    ''' Bytes 7302 to 7319 also begin the spans of EncodedText138 (70 bytes) and EncodedText139 (58
    ''' bytes). EncodedText303 ends just before them, at 7278 + 24 = 7302.
    ''' </summary>
    Friend Shared Function EncodedText003() As String
        ' Covers 6456 up to 6456 + 308 = 6764. EncodedText212 reads 6720 to 6732, which lies
        ' wholly inside this span, so bytes 6720 to 6731 belong to both strings and editing them
        ' changes both results.
        Return TextEncoding.GetString( _
            Data, _
            6456, _
            308 _
        )
    End Function

    Friend Shared Function EncodedText004() As String
        ' Reads 70068 to 70076, the last piece of a run that starts with EncodedText354 at 69994.
        ' EncodedText151 begins 14 bytes after this end, at 70090.
        Return TextEncoding.GetString( _
            Data, _
            70068, _
            8 _
        )
    End Function

    ''' <summary>
    ''' Reads 74416 to 74454. EncodedText147 begins at 74454 and reads 14 bytes to 74468, so these
    ''' two spans touch end to start.
    ''' </summary>
    Friend Shared Function EncodedText005() As String
        ' Ends at 20644 + 90 = 20734, where EncodedText187 starts. EncodedText380 follows at 20754
        ' and EncodedText207 at 20804, each starting where the previous one ends.
        Return TextEncoding.GetString( _
            Data, _
            74416, _
            38 _
        )
    End Function

    ''' <summary>
    ''' Starts at 24852, where EncodedText260 ends (24840 + 12).
    ''' </summary>
    Friend Shared Function EncodedText006() As String
        ' Reads 26 bytes from 73342, ending at 73368. EncodedText148 ends lower, at 73208 + 36 =
        ' 73244, and EncodedText016 starts higher, at 73420.
        Return TextEncoding.GetString( _
            Data, _
            73342, _
            26 _
        )
    End Function

    Friend Shared Function EncodedText007() As String
        ' Reads 66 to 118, near the very start of Data; EncodedText373 starts further on, at 154.
        Return TextEncoding.GetString( _
            Data, _
            66, _
            52 _
        )
    End Function

    Friend Shared Function EncodedText008() As String
        ' Reads 30606 to 30640, the first 34 of the 46 bytes that EncodedText014 reads from the
        ' same start. The two strings share a prefix, so any edit to bytes 30606 to 30639 shows up
        ' in both.
        Return TextEncoding.GetString( _
            Data, _
            30606, _
            34 _
        )
    End Function

    ''' <summary>
    ''' Ends at 48308 + 72 = 48380, where EncodedText166 starts. EncodedText308 follows at 48402 and
    ''' EncodedText358 at 48420, so no count in this run can grow without reading a neighbour's
    ''' bytes.
    ''' </summary>
    Friend Shared Function EncodedText009() As String
        ' Reads 30080 to 30094, and 30094 is where EncodedText391 begins its 32 bytes, ending at
        ' 30126; the two spans meet without overlap.
        Return TextEncoding.GetString( _
            Data, _
            30080, _
            14 _
        )
    End Function

    Friend Shared Function EncodedText010() As String
        ' Reads 36 bytes from 71336, ending at 71372; EncodedText351 starts above it, at 71542.
        Return TextEncoding.GetString( _
            Data, _
            71336, _
            36 _
        )
    End Function

    Friend Shared Function EncodedText011() As String
        ' Reads 58510 to 58534. EncodedText206 reads 58462 to 58510, so this span begins exactly
        ' where that one ends, and together they cover 58462 to 58534 with no gap.
        Return TextEncoding.GetString( _
            Data, _
            58510, _
            24 _
        )
    End Function
#End Region

#Region " _2_ "
    ''' <summary>
    ''' Its 6 bytes are the opening bytes of EncodedText013's 18-byte read from the same offset.
    ''' Changing either count keeps the shared start but changes how much the two strings overlap.
    ''' </summary>
    Friend Shared Function EncodedText012() As String
        ' Starts at 35024, where EncodedText228 ends (34960 + 64).
        Return TextEncoding.GetString( _
            Data, _
            9928, _
            6 _
        )
    End Function

    ''' <summary>
    ''' Reads a 42-byte prefix of EncodedText111's 52-byte span at 25816.
    ''' </summary>
    Friend Shared Function EncodedText013() As String
        ' Ends at 9928 + 18 = 9946, leaving a 20-byte gap before EncodedText080 starts at 9966.
        Return TextEncoding.GetString( _
            Data, _
            9928, _
            18 _
        )
    End Function

    Friend Shared Function EncodedText014() As String
        ' Ends at 30606 + 46 = 30652, the start shared by EncodedText253 (60 bytes) and
        ' EncodedText254 (48 bytes). Raising the count here would read into the opening bytes of
        ' both.
        Return TextEncoding.GetString( _
            Data, _
            30606, _
            46 _
        )
    End Function

    Friend Shared Function EncodedText015() As String
        ' Ends at 13262 + 28 = 13290, where EncodedText046 starts. That one ends at 13352, where
        ' EncodedText027 starts.
        Return TextEncoding.GetString( _
            Data, _
            41532, _
            146 _
        )
    End Function

    Friend Shared Function EncodedText016() As String
        ' Ends at 7624 + 20 = 7644, the shared start of EncodedText347 and EncodedText368.
        Return TextEncoding.GetString( _
            Data, _
            73420, _
            162 _
        )
    End Function

    ''' <summary>
    ''' Reads a 14-byte prefix of EncodedText386's 26-byte span at 21582.
    ''' </summary>
    Friend Shared Function EncodedText017() As String
        ' Reads 2156 to 2188. EncodedText371 ends below it at 2014 + 14 = 2028 and EncodedText370
        ' starts above it at 2236, so this span has gaps on both sides.
        Return TextEncoding.GetString( _
            Data, _
            2156, _
            32 _
        )
    End Function

    Friend Shared Function EncodedText018() As String
        ' Reads 45010 to 45032. EncodedText085 picks up at 45032 and reads to 45068, so these two
        ' strings occupy one unbroken run of 58 bytes.
        Return TextEncoding.GetString( _
            Data, _
            45010, _
            22 _
        )
    End Function

    ''' <summary>
    ''' This span, 60202 + 18 = 60220, runs 8 bytes into the start of EncodedText067 and
    ''' EncodedText068 at 60212. Those 8 bytes are shared by all three strings.
    ''' </summary>
    Friend Shared Function EncodedText019() As String
        ' Reads 128 bytes from 34116, ending at 34244, exactly where EncodedText387 starts its 28
        ' bytes, which end at 34272.
        Return TextEncoding.GetString( _
            Data, _
            34116, _
            128 _
        )
    End Function

    Friend Shared Function EncodedText020() As String
        ' Reads 31778 to 31800; EncodedText216 ends below it, at 31156 + 294 = 31450.
        Return TextEncoding.GetString( _
            Data, _
            31778, _
            22 _
        )
    End Function

    Friend Shared Function EncodedText021() As String
        ' Reads 34362 to 34394. EncodedText405 starts at 34394 and ends at 34416, so the two spans
        ' abut.
        Return TextEncoding.GetString( _
            Data, _
            34362, _
            32 _
        )
    End Function

    Friend Shared Function EncodedText022() As String
        ' Reads 18 bytes, 5896 to 5914; EncodedText175 begins later, at 6070.
        Return TextEncoding.GetString( _
            Data, _
            5896, _
            18 _
        )
    End Function
#End Region

#Region " _3_ "
    Friend Shared Function EncodedText023() As String
        ' Covers 124 bytes, 70302 to 70426. EncodedText173 starts at 70426, so its 30 bytes,
        ' ending at 70456, follow on with no gap.
        Return TextEncoding.GetString( _
            Data, _
            70302, _
            124 _
        )
    End Function

    Friend Shared Function EncodedText024() As String
        ' Reads 6932 to 6954, the first 22 of the 262 bytes that EncodedText283 reads from the
        ' same offset. The two strings share those bytes, so an edit there changes both.
        Return TextEncoding.GetString( _
            Data, _
            6932, _
            22 _
        )
    End Function

    Friend Shared Function EncodedText025() As String
        ' Reads 68324 to 68362; EncodedText295 and EncodedText294 lie just above it, starting at
        ' 68448 and 68460.
        Return TextEncoding.GetString( _
            Data, _
            68324, _
            38 _
        )
    End Function

    Friend Shared Function EncodedText026() As String
        ' Reads 51312 to 51336; EncodedText377 starts later, at 51418.
        Return TextEncoding.GetString( _
            Data, _
            51312, _
            24 _
        )
    End Function

    ''' <summary>
    ''' Ends at 13352 + 22 = 13374, with EncodedText269's read at 13508 as the next one above in
    ''' this area.
    ''' </summary>
    Friend Shared Function EncodedText027() As String
        ' Starts 2 bytes past the end of EncodedText283's span, which ends at 6932 + 262 = 7194.
        Return TextEncoding.GetString( _
            Data, _
            13352, _
            22 _
        )
    End Function

    Friend Shared Function EncodedText028() As String
        ' Reads 8 bytes, 6288 to 6296. It lies between EncodedText299's span, which ends at 6110 +
        ' 8 = 6118, and EncodedText003's, which starts at 6456.
        Return TextEncoding.GetString( _
            Data, _
            6288, _
            8 _
        )
    End Function

    Friend Shared Function EncodedText029() As String
        ' Reads 54966 to 54998. EncodedText320 ends exactly at 54838 + 128 = 54966, so this span
        ' starts where that longer one stops.
        Return TextEncoding.GetString( _
            Data, _
            54966, _
            32 _
        )
    End Function

    Friend Shared Function EncodedText030() As String
        ' Ends at 7320, well short of 7360 and 7372, where the two longer reads from 7302 end.
        ' Changing any of bytes 7302 to 7319 changes all three strings at once.
        Return TextEncoding.GetString( _
            Data, _
            7302, _
            18 _
        )
    End Function

    Friend Shared Function EncodedText031() As String
        ' Reads 68878 to 68918; EncodedText332 ends below it, at 68834.
        Return TextEncoding.GetString( _
            Data, _
            68878, _
            40 _
        )
    End Function
#End Region

#Region " _4_ "
    ''' <summary>
    ''' Reads a 50-byte prefix of EncodedText267's span. That longer span ends at 15304 + 62 =
    ''' 15366, where EncodedText298 begins.
    ''' </summary>
    Friend Shared Function EncodedText032() As String
        ' Reads 70042 to 70068. EncodedText354 ends where this span begins and EncodedText004
        ' begins where it ends, so moving either end of this span shifts it into one of those
        ' neighbours.
        Return TextEncoding.GetString( _
            Data, _
            70042, _
            26 _
        )
    End Function

    ''' <summary>
    ''' 9916 + 12 = 9928, which is where EncodedText012 and EncodedText013 begin.
    ''' </summary>
    Friend Shared Function EncodedText033() As String
        ' Reads 47532 to 47570, starting exactly where EncodedText205 ends (47450 + 82). The two
        ' strings sit back to back over 47450 to 47570.
        Return TextEncoding.GetString( _
            Data, _
            47532, _
            38 _
        )
    End Function

    Friend Shared Function EncodedText034() As String
        ' Reads 69540 to 69566. EncodedText163 reads the next 16 bytes, 69566 to 69582, so these
        ' two spans meet end to start.
        Return TextEncoding.GetString( _
            Data, _
            69540, _
            26 _
        )
    End Function

    Friend Shared Function EncodedText035() As String
        ' Reads 47182 to 47236 and opens a run of four spans with no gaps: EncodedText073 covers
        ' 47236 to 47290, EncodedText180 covers 47290 to 47316 and EncodedText310 covers 47316 to
        ' 47334. Growing any count in that run reads the next string's opening bytes.
        Return TextEncoding.GetString( _
            Data, _
            47182, _
            54 _
        )
    End Function

    ''' <summary>
    ''' Reads a 32-byte prefix of EncodedText307's 54-byte span at 40930.
    ''' </summary>
    Friend Shared Function EncodedText036() As String
        ' Reads 45998 to 46018. EncodedText312 ends below it, at 45956 + 26 = 45982, leaving 16
        ' bytes between them.
        Return TextEncoding.GetString( _
            Data, _
            45998, _
            20 _
        )
    End Function

    Friend Shared Function EncodedText037() As String
        ' Reads 45776 to 45828. EncodedText084 ends at 45730 + 46 = 45776, so this span begins
        ' right where that one stops.
        Return TextEncoding.GetString( _
            Data, _
            45776, _
            52 _
        )
    End Function

    Friend Shared Function EncodedText038() As String
        ' Reads 48 bytes, 44840 to 44888; EncodedText314 starts above it, at 44942.
        Return TextEncoding.GetString( _
            Data, _
            44840, _
            48 _
        )
    End Function

    Friend Shared Function EncodedText039() As String
        ' Reads 66 bytes from 43444, ending at 43510; EncodedText087 ends just below, at 43408.
        Return TextEncoding.GetString( _
            Data, _
            43444, _
            66 _
        )
    End Function

    ''' <summary>
    ''' Reads 42520 to 42544, above the end of EncodedText360's long read from 41776, which stops at
    ''' 42326.
    ''' </summary>
    Friend Shared Function EncodedText040() As String
        ' Shares its start with EncodedText337, which reads 2 more bytes, and both sit inside the
        ' span of EncodedText350, which runs from 206 to 282.
        Return TextEncoding.GetString( _
            Data, _
            42520, _
            24 _
        )
    End Function

    ''' <summary>
    ''' These spans run back to back: 44184 + 372 = 44556 starts EncodedText407, 44556 + 32 = 44588
    ''' starts EncodedText086, and 44588 + 42 = 44630 starts EncodedText305. A larger count here
    ''' would read into the next string's bytes.
    ''' </summary>
    Friend Shared Function EncodedText041() As String
        ' Reads 66 bytes, 62164 to 62230; EncodedText050 ends below it, at 61988.
        Return TextEncoding.GetString( _
            Data, _
            62164, _
            66 _
        )
    End Function

    Friend Shared Function EncodedText042() As String
        ' Reads 47956 to 48000, in the middle of a gap-free run. EncodedText304 covers 47938 to
        ' 47956 before it; after it, EncodedText309 covers 48000 to 48040 and EncodedText194
        ' covers 48040 to 48078.
        Return TextEncoding.GetString( _
            Data, _
            47956, _
            44 _
        )
    End Function
#End Region

#Region " _5_ "
    ''' <summary>
    ''' Reads 49446 to 49490; EncodedText076 starts 52 bytes further on, at 49542.
    ''' </summary>
    Friend Shared Function EncodedText043() As String
        ' Reads the first 206 of the 550 bytes that EncodedText360 reads from 41776.
        Return TextEncoding.GetString( _
            Data, _
            49446, _
            44 _
        )
    End Function

    Friend Shared Function EncodedText044() As String
        ' Reads 54188 to 54244; EncodedText238 starts above it, at 54558.
        Return TextEncoding.GetString( _
            Data, _
            54188, _
            56 _
        )
    End Function

    ''' <summary>
    ''' Starts at 66330, where EncodedText061 ends (66290 + 40).
    ''' </summary>
    Friend Shared Function EncodedText045() As String
        ' Reads 62 bytes, 53030 to 53092.
        Return TextEncoding.GetString( _
            Data, _
            53030, _
            62 _
        )
    End Function

    Friend Shared Function EncodedText046() As String
        ' Reads 13290 to 13352. The span before it ends at its start and the span after it starts
        ' at its end, so this 62-byte count cannot change without moving into a neighbour.
        Return TextEncoding.GetString( _
            Data, _
            13290, _
            62 _
        )
    End Function

    Friend Shared Function EncodedText047() As String
        ' Opens a run of four gap-free spans that ends at 20804 + 46 = 20850 with EncodedText207.
        Return TextEncoding.GetString( _
            Data, _
            20644, _
            90 _
        )
    End Function

    Friend Shared Function EncodedText048() As String
        ' Reads 100 bytes, 57924 to 58024; EncodedText059 starts 150 bytes later, at 58174.
        Return TextEncoding.GetString( _
            Data, _
            57924, _
            100 _
        )
    End Function

    Friend Shared Function EncodedText049() As String
        ' Reads 17522 to 17628, starting where EncodedText417 ends (17476 + 46). The two spans
        ' cover 17476 to 17628 as one unbroken run.
        Return TextEncoding.GetString( _
            Data, _
            17522, _
            106 _
        )
    End Function

    ''' <summary>
    ''' Reads an 8-byte prefix of EncodedText142's 40-byte span at 1300.
    ''' </summary>
    Friend Shared Function EncodedText050() As String
        ' Reads 61932 to 61988; EncodedText331 ends just below, at 61828 + 30 = 61858.
        Return TextEncoding.GetString( _
            Data, _
            61932, _
            56 _
        )
    End Function

    Friend Shared Function EncodedText051() As String
        ' Reads 61184 to 61246. EncodedText065 ends at 61180, only 4 bytes before this start, and
        ' EncodedText363 begins at 61274.
        Return TextEncoding.GetString( _
            Data, _
            61184, _
            62 _
        )
    End Function
#End Region

#Region " _6_ "
    Friend Shared Function EncodedText052() As String
        ' Reads 60294 to 60356, above the overlapping reads that end at 60268 and below
        ' EncodedText324 at 60390.
        Return TextEncoding.GetString( _
            Data, _
            60294, _
            62 _
        )
    End Function

    Friend Shared Function EncodedText053() As String
        ' Reads 12 bytes, 884 to 896, between EncodedText222 (826 to 834) and EncodedText285,
        ' which starts at 1056.
        Return TextEncoding.GetString( _
            Data, _
            884, _
            12 _
        )
    End Function

    Friend Shared Function EncodedText054() As String
        ' Reads 24852 to 24882; EncodedText376 starts 30 bytes later, at 24912.
        Return TextEncoding.GetString( _
            Data, _
            24852, _
            30 _
        )
    End Function

    Friend Shared Function EncodedText055() As String
        ' Reads 63128 to 63148; EncodedText153 starts above it, at 63330.
        Return TextEncoding.GetString( _
            Data, _
            63128, _
            20 _
        )
    End Function

    Friend Shared Function EncodedText056() As String
        ' Reads 63986 to 64034. EncodedText155 ends below it at 63886 and EncodedText328 starts
        ' above it at 64216.
        Return TextEncoding.GetString( _
            Data, _
            63986, _
            48 _
        )
    End Function

    Friend Shared Function EncodedText057() As String
        ' Reads 26966 to 27026. EncodedText109 starts at 27026, so its 30 bytes follow directly
        ' and the pair covers 26966 to 27056.
        Return TextEncoding.GetString( _
            Data, _
            26966, _
            60 _
        )
    End Function

    Friend Shared Function EncodedText058() As String
        ' Reads 65186 to 65236; EncodedText154 ends 28 bytes earlier, at 65036 + 122 = 65158.
        Return TextEncoding.GetString( _
            Data, _
            65186, _
            50 _
        )
    End Function

    Friend Shared Function EncodedText059() As String
        ' Reads 58174 to 58232. EncodedText318 starts at 58232 with a 110-byte read ending at
        ' 58342, so the two abut.
        Return TextEncoding.GetString( _
            Data, _
            58174, _
            58 _
        )
    End Function

    Friend Shared Function EncodedText060() As String
        ' Reads 65532 to 65572. EncodedText158 ends at 65474 and EncodedText246 starts at 65706.
        Return TextEncoding.GetString( _
            Data, _
            65532, _
            40 _
        )
    End Function
#End Region

#Region " _7_ "
    Friend Shared Function EncodedText061() As String
        ' Reads 66290 to 66330. The read that follows it is 362 bytes long and ends at 66692, so
        ' any shift in this span's end moves into that long string.
        Return TextEncoding.GetString( _
            Data, _
            66290, _
            40 _
        )
    End Function

    Friend Shared Function EncodedText062() As String
        ' Reads 67542 to 67580; EncodedText396 starts at 67676.
        Return TextEncoding.GetString( _
            Data, _
            67542, _
            38 _
        )
    End Function

    Friend Shared Function EncodedText063() As String
        ' Reads 68180 to 68216. EncodedText395 starts at 68216 and ends at 68238, so the two spans
        ' touch.
        Return TextEncoding.GetString( _
            Data, _
            68180, _
            36 _
        )
    End Function

    Friend Shared Function EncodedText064() As String
        ' Reads 71720 to 71742. It closes a gap-free run that starts with EncodedText420 at 71660
        ' and passes through EncodedText291, from 71688 to 71720.
        Return TextEncoding.GetString( _
            Data, _
            71720, _
            22 _
        )
    End Function

    Friend Shared Function EncodedText065() As String
        ' Reads 61154 to 61180, 4 bytes short of EncodedText051's start at 61184.
        Return TextEncoding.GetString( _
            Data, _
            61154, _
            26 _
        )
    End Function

    Friend Shared Function EncodedText066() As String
        ' Reads 60662 to 60694, beginning exactly where EncodedText375 ends (60614 + 48).
        Return TextEncoding.GetString( _
            Data, _
            60662, _
            32 _
        )
    End Function

    Friend Shared Function EncodedText067() As String
        ' Reads 56 bytes from 60212, ending at 60268. EncodedText068 reads the first 44 of these
        ' same bytes, so the two strings share a prefix and differ only in the last 12 bytes this
        ' one reads.
        Return TextEncoding.GetString( _
            Data, _
            60212, _
            56 _
        )
    End Function

    Friend Shared Function EncodedText068() As String
        ' Ends at 60212 + 44 = 60256, 12 bytes short of EncodedText067's end at 60268;
        ' EncodedText052 starts higher, at 60294.
        Return TextEncoding.GetString( _
            Data, _
            60212, _
            44 _
        )
    End Function

    Friend Shared Function EncodedText069() As String
        ' Reads 52246 to 52274; EncodedText231 starts at 52344.
        Return TextEncoding.GetString( _
            Data, _
            52246, _
            28 _
        )
    End Function
#End Region

#Region " _8_ "
    Friend Shared Function EncodedText070() As String
        ' Reads 51736 to 51770. EncodedText174's 232-byte read starts at 51770 and runs to 52002,
        ' so this short span sits directly in front of it.
        Return TextEncoding.GetString( _
            Data, _
            51736, _
            34 _
        )
    End Function

    Friend Shared Function EncodedText071() As String
        ' Reads 14610 to 14640, the last of three spans that run back to back from 14274.
        ' EncodedText127 ends at 14318, and EncodedText189 covers 14318 to 14610.
        Return TextEncoding.GetString( _
            Data, _
            14610, _
            30 _
        )
    End Function

    Friend Shared Function EncodedText072() As String
        ' Reads 50582 to 50608. EncodedText239 ends at 50238 and EncodedText226 starts at 51098.
        Return TextEncoding.GetString( _
            Data, _
            50582, _
            26 _
        )
    End Function

    Friend Shared Function EncodedText073() As String
        ' Reads 47236 to 47290, the second span in the run that EncodedText035 opens. Both
        ' neighbours touch it, so moving either end overlaps one of them.
        Return TextEncoding.GetString( _
            Data, _
            47236, _
            54 _
        )
    End Function

    Friend Shared Function EncodedText074() As String
        ' Reads 18 bytes, 50116 to 50134; EncodedText075 ends below it, at 49942.
        Return TextEncoding.GetString( _
            Data, _
            50116, _
            18 _
        )
    End Function

    Friend Shared Function EncodedText075() As String
        ' Reads 49920 to 49942; EncodedText236 ends at 49856, 64 bytes below this start.
        Return TextEncoding.GetString( _
            Data, _
            49920, _
            22 _
        )
    End Function

    Friend Shared Function EncodedText076() As String
        Return TextEncoding.GetString( _
            Data, _
            49542, _
            40 _
        )
    End Function

    Friend Shared Function EncodedText077() As String
        ' Reads 48754 to 48782. EncodedText196 ends at 48720 + 34 = 48754, so this span follows
        ' that one directly.
        Return TextEncoding.GetString( _
            Data, _
            48754, _
            28 _
        )
    End Function

    Friend Shared Function EncodedText078() As String
        ' Reads 72 bytes from 48308. It is the first of four gap-free spans that run to 48618,
        ' where EncodedText358's 198-byte read ends.
        Return TextEncoding.GetString( _
            Data, _
            48308, _
            72 _
        )
    End Function
#End Region

#Region " _9_ "

    Friend Shared Function EncodedText079() As String
        ' Reads 47376 to 47404. EncodedText310 ends below it at 47334, and EncodedText205 starts
        ' above it at 47450.
        Return TextEncoding.GetString( _
            Data, _
            47376, _
            28 _
        )
    End Function

    Friend Shared Function EncodedText080() As String
        ' Reads 9966 to 9986; EncodedText275 starts at 10012.
        Return TextEncoding.GetString( _
            Data, _
            9966, _
            20 _
        )
    End Function

    Friend Shared Function EncodedText081() As String
        ' Reads 47034 to 47062; EncodedText035 starts at 47182.
        Return TextEncoding.GetString( _
            Data, _
            47034, _
            28 _
        )
    End Function

    Friend Shared Function EncodedText082() As String
        ' Reads 14 bytes, 9820 to 9834; EncodedText191 ends below it, at 9800.
        Return TextEncoding.GetString( _
            Data, _
            9820, _
            14 _
        )
    End Function

    Friend Shared Function EncodedText083() As String
        ' Reads 46762 to 46810; EncodedText341 ends below it, at 46540.
        Return TextEncoding.GetString( _
            Data, _
            46762, _
            48 _
        )
    End Function

    Friend Shared Function EncodedText084() As String
        Return TextEncoding.GetString( _
            Data, _
            45730, _
            46 _
        )
    End Function

    Friend Shared Function EncodedText085() As String
        ' Reads 45032 to 45068; EncodedText202 starts 52 bytes later, at 45120.
        Return TextEncoding.GetString( _
            Data, _
            45032, _
            36 _
        )
    End Function

    Friend Shared Function EncodedText086() As String
        ' Reads 44588 to 44630, the third of four back-to-back spans. Its 42-byte count is pinned
        ' between EncodedText407's end and EncodedText305's start.
        Return TextEncoding.GetString( _
            Data, _
            44588, _
            42 _
        )
    End Function

    Friend Shared Function EncodedText087() As String
        ' Reads 43376 to 43408; EncodedText408 ends at 43344, 32 bytes below.
        Return TextEncoding.GetString( _
            Data, _
            43376, _
            32 _
        )
    End Function
#End Region

#Region " _10_ "
    Friend Shared Function EncodedText088() As String
        ' Reads 42900 to 42954; EncodedText177 starts at 43068.
        Return TextEncoding.GetString( _
            Data, _
            42900, _
            54 _
        )
    End Function

    Friend Shared Function EncodedText089() As String
        ' Reads 41482 to 41500. The long span of EncodedText225 ends at 41462 and EncodedText015
        ' starts at 41532.
        Return TextEncoding.GetString( _
            Data, _
            41482, _
            18 _
        )
    End Function

    Friend Shared Function EncodedText090() As String
        ' Reads 41186 to 41224; EncodedText413 starts 8 bytes later, at 41232.
        Return TextEncoding.GetString( _
            Data, _
            41186, _
            38 _
        )
    End Function

    Friend Shared Function EncodedText091() As String
        Return TextEncoding.GetString( _
            Data, _
            40722, _
            38 _
        )
    End Function

    Friend Shared Function EncodedText092() As String
        ' Reads 40426 to 40460; EncodedText171 starts at 40474.
        Return TextEncoding.GetString( _
            Data, _
            40426, _
            34 _
        )
    End Function

    Friend Shared Function EncodedText093() As String
        ' Reads only 4 bytes, 40038 to 40042. EncodedText169 starts at 40042, so the two spans
        ' touch end to start.
        Return TextEncoding.GetString( _
            Data, _
            40038, _
            4 _
        )
    End Function

    Friend Shared Function EncodedText094() As String
        Return TextEncoding.GetString( _
            Data, _
            39936, _
            36 _
        )
    End Function

    Friend Shared Function EncodedText095() As String
        ' Reads 39380 to 39440; EncodedText289 ends at 39364, 16 bytes below.
        Return TextEncoding.GetString( _
            Data, _
            39380, _
            60 _
        )
    End Function

    Friend Shared Function EncodedText096() As String
        Return TextEncoding.GetString( _
            Data, _
            38496, _
            28 _
        )
    End Function
#End Region

#Region " _11_ "
    Friend Shared Function EncodedText097() As String
        Return TextEncoding.GetString( _
            Data, _
            38148, _
            50 _
        )
    End Function

    Friend Shared Function EncodedText098() As String
        Return TextEncoding.GetString( _
            Data, _
            37702, _
            18 _
        )
    End Function

    Friend Shared Function EncodedText099() As String
        Return TextEncoding.GetString( _
            Data, _
            36986, _
            32 _
        )
    End Function

    Friend Shared Function EncodedText100() As String
        ' Reads 36700 to 36726 and opens a gap-free run: EncodedText170 covers 36726 to 36740 and
        ' EncodedText403 covers 36740 to 36770.
        Return TextEncoding.GetString( _
            Data, _
            36700, _
            26 _
        )
    End Function

    Friend Shared Function EncodedText101() As String
        ' Reads 36344 to 36376. EncodedText416 starts at 36376 and ends at 36410, so the two spans
        ' abut.
        Return TextEncoding.GetString( _
            Data, _
            36344, _
            32 _
        )
    End Function

    Friend Shared Function EncodedText102() As String
        ' Reads 35914 to 35928. EncodedText247 starts at 35928, so its 46 bytes follow this span
        ' directly.
        Return TextEncoding.GetString( _
            Data, _
            35914, _
            14 _
        )
    End Function

    Friend Shared Function EncodedText103() As String
        ' Reads 4994 to 5014; EncodedText287 starts at 5136.
        Return TextEncoding.GetString( _
            Data, _
            4994, _
            20 _
        )
    End Function

    Friend Shared Function EncodedText104() As String
        ' Reads 35772 to 35792; EncodedText105's long read ends below it, at 35390.
        Return TextEncoding.GetString( _
            Data, _
            35772, _
            20 _
        )
    End Function

    Friend Shared Function EncodedText105() As String
        ' Reads 366 bytes, 35024 to 35390; EncodedText104 starts 382 bytes past its end, at 35772.
        Return TextEncoding.GetString( _
            Data, _
            35024, _
            366 _
        )
    End Function

    Friend Shared Function EncodedText106() As String
        ' Reads 29586 to 29636, starting where EncodedText255 ends (29528 + 58).
        Return TextEncoding.GetString( _
            Data, _
            29586, _
            50 _
        )
    End Function
#End Region

#Region " _12_ "
    Friend Shared Function EncodedText107() As String
        ' Reads 28308 to 28346, starting 16 bytes past the 28292 end shared by EncodedText398 and
        ' EncodedText409.
        Return TextEncoding.GetString( _
            Data, _
            28308, _
            38 _
        )
    End Function

    Friend Shared Function EncodedText108() As String
        ' Reads 27738 to 27776; EncodedText213 starts at 27864.
        Return TextEncoding.GetString( _
            Data, _
            27738, _
            38 _
        )
    End Function

    Friend Shared Function EncodedText109() As String
        ' Reads 27026 to 27056; EncodedText257 starts above it, at 27420.
        Return TextEncoding.GetString( _
            Data, _
            27026, _
            30 _
        )
    End Function

    Friend Shared Function EncodedText110() As String
        ' Reads 26378 to 26410; EncodedText258 starts 18 bytes later, at 26428.
        Return TextEncoding.GetString( _
            Data, _
            26378, _
            32 _
        )
    End Function

    Friend Shared Function EncodedText111() As String
        ' Reads 52 bytes from 25816, ending at 25868. EncodedText112 reads the first 42 of them,
        ' so the two strings differ only in the 10 bytes from 25858 to 25867.
        Return TextEncoding.GetString( _
            Data, _
            25816, _
            52 _
        )
    End Function

    Friend Shared Function EncodedText112() As String
        ' Ends at 25816 + 42 = 25858. EncodedText259 ends below this start, at 25758, and
        ' EncodedText401 starts at 26014.
        Return TextEncoding.GetString( _
            Data, _
            25816, _
            42 _
        )
    End Function

    Friend Shared Function EncodedText113() As String
        ' Reads 60512 to 60542; EncodedText375 starts at 60614.
        Return TextEncoding.GetString( _
            Data, _
            60512, _
            30 _
        )
    End Function

    Friend Shared Function EncodedText114() As String
        ' Reads 24012 to 24032; EncodedText262 starts at 24130.
        Return TextEncoding.GetString( _
            Data, _
            24012, _
            20 _
        )
    End Function

    Friend Shared Function EncodedText115() As String
        ' Reads 23532 to 23564. EncodedText217 ends at 23532 and EncodedText195 starts at 23564,
        ' so both ends of this span touch a neighbour.
        Return TextEncoding.GetString( _
            Data, _
            23532, _
            32 _
        )
    End Function
#End Region

#Region " _13_ "
    Friend Shared Function EncodedText116() As String
        ' Reads 23018 to 23048, starting at the end of EncodedText263's span (22974 + 44).
        Return TextEncoding.GetString( _
            Data, _
            23018, _
            30 _
        )
    End Function

    Friend Shared Function EncodedText117() As String
        Return TextEncoding.GetString( _
            Data, _
            21028, _
            46 _
        )
    End Function

    Friend Shared Function EncodedText118() As String
        Return TextEncoding.GetString( _
            Data, _
            3498, _
            12 _
        )
    End Function

    Friend Shared Function EncodedText119() As String
        ' Reads 20416 to 20436. EncodedText264 ends at 20416 and EncodedText188 starts at 20436,
        ' so this span sits between them.
        Return TextEncoding.GetString( _
            Data, _
            20416, _
            20 _
        )
    End Function

    Friend Shared Function EncodedText120() As String
        ' Reads 70 bytes, 19946 to 20016; EncodedText348 starts 22 bytes later, at 20038.
        Return TextEncoding.GetString( _
            Data, _
            19946, _
            70 _
        )
    End Function

    Friend Shared Function EncodedText121() As String
        Return TextEncoding.GetString( _
            Data, _
            18810, _
            58 _
        )
    End Function

    Friend Shared Function EncodedText122() As String
        Return TextEncoding.GetString( _
            Data, _
            17842, _
            20 _
        )
    End Function

    Friend Shared Function EncodedText123() As String
        ' Reads 17256 to 17320 and opens a run of three: EncodedText421 covers 17320 to 17348 and
        ' EncodedText356 covers 17348 to 17372.
        Return TextEncoding.GetString( _
            Data, _
            17256, _
            64 _
        )
    End Function

    Friend Shared Function EncodedText124() As String
        Return TextEncoding.GetString( _
            Data, _
            16258, _
            52 _
        )
    End Function
#End Region

#Region " _14_ "
    Friend Shared Function EncodedText125() As String
        ' Reads 12 bytes from 3324, the shortest of three reads from this offset. EncodedText235
        ' takes 20 and EncodedText141 takes 52, so bytes 3324 to 3335 are part of all three
        ' strings.
        Return TextEncoding.GetString( _
            Data, _
            3324, _
            12 _
        )
    End Function

    Friend Shared Function EncodedText126() As String
        ' Reads 14992 to 15032. EncodedText185 starts at 15032, so its 22 bytes follow this span
        ' directly.
        Return TextEncoding.GetString( _
            Data, _
            14992, _
            40 _
        )
    End Function

    Friend Shared Function EncodedText127() As String
        ' Reads 14274 to 14318, just ahead of EncodedText189's 292-byte span.
        Return TextEncoding.GetString( _
            Data, _
            14274, _
            44 _
        )
    End Function

    Friend Shared Function EncodedText128() As String
        Return TextEncoding.GetString( _
            Data, _
            13652, _
            26 _
        )
    End Function

    Friend Shared Function EncodedText129() As String
        ' Reads 13262 to 13290. As the first of three gap-free spans, it can grow only by moving
        ' its start lower, since its end is the next string's start.
        Return TextEncoding.GetString( _
            Data, _
            13262, _
            28 _
        )
    End Function

    Friend Shared Function EncodedText130() As String
        Return TextEncoding.GetString( _
            Data, _
            12726, _
            28 _
        )
    End Function

    Friend Shared Function EncodedText131() As String
        Return TextEncoding.GetString( _
            Data, _
            12292, _
            24 _
        )
    End Function

    Friend Shared Function EncodedText132() As String
        Return TextEncoding.GetString( _
            Data, _
            11904, _
            26 _
        )
    End Function

    Friend Shared Function EncodedText133() As String
        Return TextEncoding.GetString( _
            Data, _
            11380, _
            30 _
        )
    End Function
#End Region

#Region " _15_ "
    Friend Shared Function EncodedText134() As String
        Return TextEncoding.GetString( _
            Data, _
            10822, _
            32 _
        )
    End Function

    Friend Shared Function EncodedText135() As String
        Return TextEncoding.GetString( _
            Data, _
            10200, _
            30 _
        )
    End Function

    Friend Shared Function EncodedText136() As String
        ' Reads 8378 to 8430, starting where EncodedText338's 134 bytes end (8244 + 134).
        Return TextEncoding.GetString( _
            Data, _
            8378, _
            52 _
        )
    End Function

    Friend Shared Function EncodedText137() As String
        ' Reads 7624 to 7644; the two longer reads that begin at 7644 end at 7718 and 7768.
        Return TextEncoding.GetString( _
            Data, _
            7624, _
            20 _
        )
    End Function

    Friend Shared Function EncodedText138() As String
        ' Reads 70 bytes from 7302, ending at 7372, where EncodedText281 begins. EncodedText281
        ' ends at 7388, where EncodedText178 begins, so this span heads a run reaching 7438.
        Return TextEncoding.GetString( _
            Data, _
            7302, _
            70 _
        )
    End Function

    Friend Shared Function EncodedText139() As String
        ' Reads the first 58 of the 70 bytes that EncodedText138 reads, ending at 7360, so the two
        ' strings differ only in bytes 7360 to 7371.
        Return TextEncoding.GetString( _
            Data, _
            7302, _
            58 _
        )
    End Function

    Friend Shared Function EncodedText140() As String
        ' Reads 4274 to 4338; EncodedText282 starts at 4632.
        Return TextEncoding.GetString( _
            Data, _
            4274, _
            64 _
        )
    End Function

    Friend Shared Function EncodedText141() As String
        ' Reads 52 bytes from 3324, ending at 3376; the shorter reads from the same offset end at
        ' 3336 and 3344.
        Return TextEncoding.GetString( _
            Data, _
            3324, _
            52 _
        )
    End Function

    Friend Shared Function EncodedText142() As String
        ' Reads 1300 to 1340; EncodedText230 starts 14 bytes past this end, at 1354.
        Return TextEncoding.GetString( _
            Data, _
            1300, _
            40 _
        )
    End Function

    Friend Shared Function EncodedText143() As String
        ' Reads 38944 to 38988, the last of three back-to-back spans starting at 38842:
        ' EncodedText224, then EncodedText248, then this one.
        Return TextEncoding.GetString( _
            Data, _
            38944, _
            44 _
        )
    End Function
#End Region

#Region " _16_ "
    Friend Shared Function EncodedText144() As String
        ' Ends at 21582 + 14 = 21596, 12 bytes before EncodedText386 ends at 21608.
        Return TextEncoding.GetString( _
            Data, _
            21582, _
            14 _
        )
    End Function

    Friend Shared Function EncodedText145() As String
        ' Reads 74728 to 74742; EncodedText286 starts above it, at 75014.
        Return TextEncoding.GetString( _
            Data, _
            74728, _
            14 _
        )
    End Function

    Friend Shared Function EncodedText146() As String
        Return TextEncoding.GetString( _
            Data, _
            74556, _
            14 _
        )
    End Function

    Friend Shared Function EncodedText147() As String
        ' Reads 74454 to 74468, starting where EncodedText005 ends.
        Return TextEncoding.GetString( _
            Data, _
            74454, _
            14 _
        )
    End Function

    Friend Shared Function EncodedText148() As String
        Return TextEncoding.GetString( _
            Data, _
            73208, _
            36 _
        )
    End Function

    Friend Shared Function EncodedText149() As String
        Return TextEncoding.GetString( _
            Data, _
            72696, _
            30 _
        )
    End Function

    Friend Shared Function EncodedText150() As String
        ' Reads 72122 to 72160, starting where EncodedText326 ends (72084 + 38).
        Return TextEncoding.GetString( _
            Data, _
            72122, _
            38 _
        )
    End Function

    Friend Shared Function EncodedText151() As String
        ' Reads 70090 to 70116; EncodedText293 starts at 70156.
        Return TextEncoding.GetString( _
            Data, _
            70090, _
            26 _
        )
    End Function

    Friend Shared Function EncodedText152() As String
        Return TextEncoding.GetString( _
            Data, _
            69288, _
            38 _
        )
    End Function
#End Region

#Region " _17_ "
    Friend Shared Function EncodedText153() As String
        Return TextEncoding.GetString( _
            Data, _
            63330, _
            30 _
        )
    End Function

    Friend Shared Function EncodedText154() As String
        ' Reads 122 bytes, 65036 to 65158.
        Return TextEncoding.GetString( _
            Data, _
            65036, _
            122 _
        )
    End Function

    Friend Shared Function EncodedText155() As String
        ' Reads 63858 to 63886, right after EncodedText002's 22 bytes.
        Return TextEncoding.GetString( _
            Data, _
            63858, _
            28 _
        )
    End Function

    Friend Shared Function EncodedText156() As String
        Return TextEncoding.GetString( _
            Data, _
            62462, _
            62 _
        )
    End Function

    Friend Shared Function EncodedText157() As String
        ' Reads 66780 to 66858; EncodedText167 ends below it, at 66734.
        Return TextEncoding.GetString( _
            Data, _
            66780, _
            78 _
        )
    End Function

    Friend Shared Function EncodedText158() As String
        Return TextEncoding.GetString( _
            Data, _
            65452, _
            22 _
        )
    End Function

    Friend Shared Function EncodedText159() As String
        Return TextEncoding.GetString( _
            Data, _
            36478, _
            40 _
        )
    End Function

    Friend Shared Function EncodedText160() As String
        ' Because its tail overlaps the two reads from 60212, these 18 bytes cannot be moved or
        ' lengthened without changing what that overlap covers. EncodedText243 ends below it, at
        ' 60088.
        Return TextEncoding.GetString( _
            Data, _
            60202, _
            18 _
        )
    End Function

    Friend Shared Function EncodedText161() As String
        ' Reads 68540 to 68580, directly ahead of EncodedText332's 254-byte read, which ends at
        ' 68834.
        Return TextEncoding.GetString( _
            Data, _
            68540, _
            40 _
        )
    End Function

    Friend Shared Function EncodedText162() As String
        Return TextEncoding.GetString( _
            Data, _
            68014, _
            22 _
        )
    End Function
#End Region

#Region " _18_ "
    Friend Shared Function EncodedText163() As String
        ' Reads 69566 to 69582; EncodedText164 starts at 69874.
        Return TextEncoding.GetString( _
            Data, _
            69566, _
            16 _
        )
    End Function

    Friend Shared Function EncodedText164() As String
        Return TextEncoding.GetString( _
            Data, _
            69874, _
            14 _
        )
    End Function

    Friend Shared Function EncodedText165() As String
        ' Reads 360 bytes, 1536 to 1896; EncodedText371 starts after it, at 2014.
        Return TextEncoding.GetString( _
            Data, _
            1536, _
            360 _
        )
    End Function

    Friend Shared Function EncodedText166() As String
        ' Reads 48380 to 48402. Both its ends touch neighbouring spans, so it is pinned between
        ' EncodedText078 and EncodedText308.
        Return TextEncoding.GetString( _
            Data, _
            48380, _
            22 _
        )
    End Function

    Friend Shared Function EncodedText167() As String
        Return TextEncoding.GetString( _
            Data, _
            66722, _
            12 _
        )
    End Function

    Friend Shared Function EncodedText168() As String
        Return TextEncoding.GetString( _
            Data, _
            58836, _
            22 _
        )
    End Function

    Friend Shared Function EncodedText169() As String
        ' Reads 40042 to 40060; EncodedText172 starts at 40268.
        Return TextEncoding.GetString( _
            Data, _
            40042, _
            18 _
        )
    End Function

    Friend Shared Function EncodedText170() As String
        ' Reads 36726 to 36740. It is pinned between EncodedText100 and EncodedText403, whose
        ' spans end and begin at those two offsets.
        Return TextEncoding.GetString( _
            Data, _
            36726, _
            14 _
        )
    End Function

    Friend Shared Function EncodedText171() As String
        Return TextEncoding.GetString( _
            Data, _
            40474, _
            24 _
        )
    End Function

    Friend Shared Function EncodedText172() As String
        Return TextEncoding.GetString( _
            Data, _
            40268, _
            14 _
        )
    End Function
#End Region

#Region " _19_ "
    Friend Shared Function EncodedText173() As String
        ' Reads 70426 to 70456; EncodedText292 starts at 70922.
        Return TextEncoding.GetString( _
            Data, _
            70426, _
            30 _
        )
    End Function

    Friend Shared Function EncodedText174() As String
        ' Reads 232 bytes, 51770 to 52002.
        Return TextEncoding.GetString( _
            Data, _
            51770, _
            232 _
        )
    End Function

    Friend Shared Function EncodedText175() As String
        Return TextEncoding.GetString( _
            Data, _
            6070, _
            22 _
        )
    End Function

    Friend Shared Function EncodedText176() As String
        ' Reads 4216 to 4274, and 4274 is where EncodedText140 begins, so the pair covers 4216 to
        ' 4338 with no gap.
        Return TextEncoding.GetString( _
            Data, _
            4216, _
            58 _
        )
    End Function

    Friend Shared Function EncodedText177() As String
        Return TextEncoding.GetString( _
            Data, _
            43068, _
            84 _
        )
    End Function

    Friend Shared Function EncodedText178() As String
        ' Reads 7388 to 7438. It closes the run that starts at 7302 with EncodedText138 and passes
        ' through EncodedText281.
        Return TextEncoding.GetString( _
            Data, _
            7388, _
            50 _
        )
    End Function

    Friend Shared Function EncodedText179() As String
        Return TextEncoding.GetString( _
            Data, _
            4066, _
            32 _
        )
    End Function

    Friend Shared Function EncodedText180() As String
        ' Reads 47290 to 47316, third in the four-span run from 47182. Its count is pinned by
        ' EncodedText073's end and EncodedText310's start.
        Return TextEncoding.GetString( _
            Data, _
            47290, _
            26 _
        )
    End Function

    Friend Shared Function EncodedText181() As String
        ' Reads 22 bytes from 4912, ending at 4934. EncodedText190 reads the first 10 of them and
        ' EncodedText397 reads 4918 to 4922, inside both, so bytes 4918 to 4921 belong to three
        ' strings.
        Return TextEncoding.GetString( _
            Data, _
            4912, _
            22 _
        )
    End Function

    Friend Shared Function EncodedText182() As String
        Return TextEncoding.GetString( _
            Data, _
            14198, _
            22 _
        )
    End Function
#End Region

#Region " _20_ "
    Friend Shared Function EncodedText183() As String
        ' Reads 15386 to 15408; EncodedText298 ends 12 bytes below, at 15374.
        Return TextEncoding.GetString( _
            Data, _
            15386, _
            22 _
        )
    End Function

    Friend Shared Function EncodedText184() As String
        Return TextEncoding.GetString( _
            Data, _
            12844, _
            20 _
        )
    End Function

    Friend Shared Function EncodedText185() As String
        ' Reads 15032 to 15054; EncodedText267 and EncodedText268 start above it, at 15304.
        Return TextEncoding.GetString( _
            Data, _
            15032, _
            22 _
        )
    End Function

    Friend Shared Function EncodedText186() As String
        ' Reads 12142 to 12164. EncodedText346 ends at 12142 and EncodedText271 starts at 12164,
        ' so this span sits between them.
        Return TextEncoding.GetString( _
            Data, _
            12142, _
            22 _
        )
    End Function

    Friend Shared Function EncodedText187() As String
        ' Reads 20734 to 20754, the second of four gap-free spans. A change to its count would
        ' overlap EncodedText380 or leave a gap before it.
        Return TextEncoding.GetString( _
            Data, _
            20734, _
            20 _
        )
    End Function

    Friend Shared Function EncodedText188() As String
        ' Reads 20436 to 20454. EncodedText329 reads 20442 to 20454, the last 12 of these bytes,
        ' so the two strings share a suffix rather than a prefix.
        Return TextEncoding.GetString( _
            Data, _
            20436, _
            18 _
        )
    End Function

    Friend Shared Function EncodedText189() As String
        ' Reads 292 bytes, 14318 to 14610, with EncodedText127 ending at its start and
        ' EncodedText071 starting at its end.
        Return TextEncoding.GetString( _
            Data, _
            14318, _
            292 _
        )
    End Function

    Friend Shared Function EncodedText190() As String
        ' Reads 4912 to 4922, the first 10 of EncodedText181's bytes; EncodedText397's 4-byte read
        ' ends at the same 4922.
        Return TextEncoding.GetString( _
            Data, _
            4912, _
            10 _
        )
    End Function

    Friend Shared Function EncodedText191() As String
        Return TextEncoding.GetString( _
            Data, _
            9764, _
            36 _
        )
    End Function
#End Region

#Region " _21_ "
    Friend Shared Function EncodedText192() As String
        ' Reads 9078 to 9114, starting where EncodedText278 ends (9044 + 34).
        Return TextEncoding.GetString( _
            Data, _
            9078, _
            36 _
        )
    End Function

    Friend Shared Function EncodedText193() As String
        Return TextEncoding.GetString( _
            Data, _
            7834, _
            32 _
        )
    End Function

    Friend Shared Function EncodedText194() As String
        ' Reads 48040 to 48078, the last of four back-to-back spans that begin at 47938.
        Return TextEncoding.GetString( _
            Data, _
            48040, _
            38 _
        )
    End Function

    Friend Shared Function EncodedText195() As String
        ' Reads 23564 to 23598, the third of three spans running back to back from 23474.
        Return TextEncoding.GetString( _
            Data, _
            23564, _
            34 _
        )
    End Function

    Friend Shared Function EncodedText196() As String
        ' Reads 48720 to 48754; EncodedText358 ends below it, at 48618.
        Return TextEncoding.GetString( _
            Data, _
            48720, _
            34 _
        )
    End Function

    Friend Shared Function EncodedText197() As String
        Return TextEncoding.GetString( _
            Data, _
            37616, _
            30 _
        )
    End Function

    Friend Shared Function EncodedText198() As String
        Return TextEncoding.GetString( _
            Data, _
            15878, _
            42 _
        )
    End Function

    Friend Shared Function EncodedText199() As String
        Return TextEncoding.GetString( _
            Data, _
            55130, _
            44 _
        )
    End Function

    Friend Shared Function EncodedText200() As String
        Return TextEncoding.GetString( _
            Data, _
            17160, _
            42 _
        )
    End Function

    Friend Shared Function EncodedText201() As String
        ' Reads 17938 to 17972. EncodedText355 starts at 17972, so its 26 bytes follow with no
        ' gap.
        Return TextEncoding.GetString( _
            Data, _
            17938, _
            34 _
        )
    End Function
#End Region

#Region " _22_ "
    Friend Shared Function EncodedText202() As String
        ' Reads 82 bytes, 45120 to 45202.
        Return TextEncoding.GetString( _
            Data, _
            45120, _
            82 _
        )
    End Function

    Friend Shared Function EncodedText203() As String
        Return TextEncoding.GetString( _
            Data, _
            18704, _
            44 _
        )
    End Function

    Friend Shared Function EncodedText204() As String
        Return TextEncoding.GetString( _
            Data, _
            19248, _
            42 _
        )
    End Function

    Friend Shared Function EncodedText205() As String
        ' Reads 47450 to 47532; EncodedText079 ends below it, at 47404.
        Return TextEncoding.GetString( _
            Data, _
            47450, _
            82 _
        )
    End Function

    Friend Shared Function EncodedText206() As String
        ' Reads 58462 to 58510; EncodedText318 ends below it, at 58342.
        Return TextEncoding.GetString( _
            Data, _
            58462, _
            48 _
        )
    End Function

    Friend Shared Function EncodedText207() As String
        ' Reads 20804 to 20850, the last of the four-span run from 20644; EncodedText117 starts
        ' after it, at 21028.
        Return TextEncoding.GetString( _
            Data, _
            20804, _
            46 _
        )
    End Function

    Friend Shared Function EncodedText208() As String
        Return TextEncoding.GetString( _
            Data, _
            2280, _
            26 _
        )
    End Function

    Friend Shared Function EncodedText209() As String
        Return TextEncoding.GetString( _
            Data, _
            64970, _
            26 _
        )
    End Function

    Friend Shared Function EncodedText210() As String
        Return TextEncoding.GetString( _
            Data, _
            22690, _
            64 _
        )
    End Function
#End Region

#Region " _23_ "
    Friend Shared Function EncodedText211() As String
        Return TextEncoding.GetString( _
            Data, _
            21500, _
            36 _
        )
    End Function

    Friend Shared Function EncodedText212() As String
        ' Its 12 bytes end 32 bytes before EncodedText003's span ends at 6764, so they are shared
        ' with that longer string.
        Return TextEncoding.GetString( _
            Data, _
            6720, _
            12 _
        )
    End Function

    Friend Shared Function EncodedText213() As String
        ' Reads 278 bytes, 27864 to 28142.
        Return TextEncoding.GetString( _
            Data, _
            27864, _
            278 _
        )
    End Function

    Friend Shared Function EncodedText214() As String
        Return TextEncoding.GetString( _
            Data, _
            65382, _
            24 _
        )
    End Function

    Friend Shared Function EncodedText215() As String
        ' Reads only 2 bytes, 404 to 406; EncodedText227 also reads just 2.
        Return TextEncoding.GetString( _
            Data, _
            404, _
            2 _
        )
    End Function

    Friend Shared Function EncodedText216() As String
        ' Reads 294 bytes, 31156 to 31450.
        Return TextEncoding.GetString( _
            Data, _
            31156, _
            294 _
        )
    End Function

    Friend Shared Function EncodedText217() As String
        ' Reads 58 bytes from 23474, ending at 23532. EncodedText256 reads the first 46 of them,
        ' and EncodedText115 starts where this span ends.
        Return TextEncoding.GetString( _
            Data, _
            23474, _
            58 _
        )
    End Function

    Friend Shared Function EncodedText218() As String
        Return TextEncoding.GetString( _
            Data, _
            29456, _
            62 _
        )
    End Function

    Friend Shared Function EncodedText219() As String
        Return TextEncoding.GetString( _
            Data, _
            29914, _
            44 _
        )
    End Function
#End Region

#Region " _24_ "
    Friend Shared Function EncodedText220() As String
        Return TextEncoding.GetString( _
            Data, _
            8030, _
            12 _
        )
    End Function

    Friend Shared Function EncodedText221() As String
        ' Reads 30012 to 30024, which lies inside EncodedText325's span from 30006 to 30046, so
        ' these 12 bytes are shared with that string.
        Return TextEncoding.GetString( _
            Data, _
            30012, _
            12 _
        )
    End Function

    Friend Shared Function EncodedText222() As String
        Return TextEncoding.GetString( _
            Data, _
            826, _
            8 _
        )
    End Function

    Friend Shared Function EncodedText223() As String
        Return TextEncoding.GetString( _
            Data, _
            37748, _
            18 _
        )
    End Function

    Friend Shared Function EncodedText224() As String
        ' Reads 38842 to 38892 and opens a run in which EncodedText248 covers 38892 to 38944 and
        ' EncodedText143 covers 38944 to 38988.
        Return TextEncoding.GetString( _
            Data, _
            38842, _
            50 _
        )
    End Function

    Friend Shared Function EncodedText225() As String
        ' Reads 210 bytes, 41252 to 41462, starting where EncodedText413 ends (41232 + 20).
        Return TextEncoding.GetString( _
            Data, _
            41252, _
            210 _
        )
    End Function

    Friend Shared Function EncodedText226() As String
        Return TextEncoding.GetString( _
            Data, _
            51098, _
            30 _
        )
    End Function

    Friend Shared Function EncodedText227() As String
        ' Reads two bytes, 7196 to 7198; EncodedText303 starts 80 bytes later, at 7278.
        Return TextEncoding.GetString( _
            Data, _
            7196, _
            2 _
        )
    End Function

    Friend Shared Function EncodedText228() As String
        ' Reads 34960 to 35024; EncodedText405 ends below it, at 34416.
        Return TextEncoding.GetString( _
            Data, _
            34960, _
            64 _
        )
    End Function

    Friend Shared Function EncodedText229() As String
        Return TextEncoding.GetString( _
            Data, _
            4684, _
            14 _
        )
    End Function
#End Region

#Region " _25_ "
    Friend Shared Function EncodedText230() As String
        ' Reads 1354 to 1370; EncodedText406 starts at 1392.
        Return TextEncoding.GetString( _
            Data, _
            1354, _
            16 _
        )
    End Function

    Friend Shared Function EncodedText231() As String
        Return TextEncoding.GetString( _
            Data, _
            52344, _
            12 _
        )
    End Function

    Friend Shared Function EncodedText232() As String
        ' Reads 18052 to 18086. EncodedText378 starts at 18086, so the pair covers 18052 to 18114
        ' with no gap.
        Return TextEncoding.GetString( _
            Data, _
            18052, _
            34 _
        )
    End Function

    Friend Shared Function EncodedText233() As String
        Return TextEncoding.GetString( _
            Data, _
            51614, _
            38 _
        )
    End Function

    Friend Shared Function EncodedText234() As String
        Return TextEncoding.GetString( _
            Data, _
            43858, _
            68 _
        )
    End Function

    Friend Shared Function EncodedText235() As String
        ' Reads 20 bytes from 3324, ending at 3344, between the 12-byte and 52-byte reads from the
        ' same offset.
        Return TextEncoding.GetString( _
            Data, _
            3324, _
            20 _
        )
    End Function

    Friend Shared Function EncodedText236() As String
        Return TextEncoding.GetString( _
            Data, _
            49842, _
            14 _
        )
    End Function

    Friend Shared Function EncodedText237() As String
        Return TextEncoding.GetString( _
            Data, _
            39666, _
            14 _
        )
    End Function

    Friend Shared Function EncodedText238() As String
        Return TextEncoding.GetString( _
            Data, _
            54558, _
            20 _
        )
    End Function
#End Region

#Region " _26_ "
    Friend Shared Function EncodedText239() As String
        Return TextEncoding.GetString( _
            Data, _
            50206, _
            32 _
        )
    End Function

    Friend Shared Function EncodedText240() As String
        ' Reads 152 bytes, 24594 to 24746, starting where EncodedText261 ends (24584 + 10).
        Return TextEncoding.GetString( _
            Data, _
            24594, _
            152 _
        )
    End Function

    Friend Shared Function EncodedText241() As String
        ' Reads 148 bytes, 55954 to 56102.
        Return TextEncoding.GetString( _
            Data, _
            55954, _
            148 _
        )
    End Function

    Friend Shared Function EncodedText242() As String
        Return TextEncoding.GetString( _
            Data, _
            64478, _
            10 _
        )
    End Function

    Friend Shared Function EncodedText243() As String
        ' Reads 60026 to 60088, starting where EncodedText365 ends (59982 + 44).
        Return TextEncoding.GetString( _
            Data, _
            60026, _
            62 _
        )
    End Function

    Friend Shared Function EncodedText244() As String
        Return TextEncoding.GetString( _
            Data, _
            58886, _
            44 _
        )
    End Function

    Friend Shared Function EncodedText245() As String
        Return TextEncoding.GetString( _
            Data, _
            64718, _
            34 _
        )
    End Function

    Friend Shared Function EncodedText246() As String
        Return TextEncoding.GetString( _
            Data, _
            65706, _
            42 _
        )
    End Function

    Friend Shared Function EncodedText247() As String
        ' Reads 35928 to 35974; EncodedText101 starts at 36344.
        Return TextEncoding.GetString( _
            Data, _
            35928, _
            46 _
        )
    End Function

#End Region

#Region " _27_ "
    Friend Shared Function EncodedText248() As String
        ' Reads 38892 to 38944, the middle span of three, so both of its ends touch a neighbour.
        Return TextEncoding.GetString( _
            Data, _
            38892, _
            52 _
        )
    End Function

    Friend Shared Function EncodedText249() As String
        ' Reads 24142 to 24164, the last 22 of the 34 bytes EncodedText262 reads from 24130. Both
        ' spans end at 24164, where EncodedText402 starts.
        Return TextEncoding.GetString( _
            Data, _
            24142, _
            22 _
        )
    End Function

    Friend Shared Function EncodedText250() As String
        Return TextEncoding.GetString( _
            Data, _
            37834, _
            30 _
        )
    End Function

    Friend Shared Function EncodedText251() As String
        Return TextEncoding.GetString( _
            Data, _
            36842, _
            58 _
        )
    End Function

    Friend Shared Function EncodedText252() As String
        Return TextEncoding.GetString( _
            Data, _
            33950, _
            40 _
        )
    End Function

    Friend Shared Function EncodedText253() As String
        ' Reads 60 bytes from 30652, ending at 30712. EncodedText254 reads the first 48, so the
        ' two differ only in bytes 30700 to 30711.
        Return TextEncoding.GetString( _
            Data, _
            30652, _
            60 _
        )
    End Function

    Friend Shared Function EncodedText254() As String
        ' Ends at 30652 + 48 = 30700; EncodedText390 ends below it, at 30288 + 10 = 30298.
        Return TextEncoding.GetString( _
            Data, _
            30652, _
            48 _
        )
    End Function

    Friend Shared Function EncodedText255() As String
        ' Reads 29528 to 29586; EncodedText218 ends 10 bytes before its start, at 29518.
        Return TextEncoding.GetString( _
            Data, _
            29528, _
            58 _
        )
    End Function

    Friend Shared Function EncodedText256() As String
        ' Ends at 23474 + 46 = 23520, 12 bytes before EncodedText217's end at 23532.
        Return TextEncoding.GetString( _
            Data, _
            23474, _
            46 _
        )
    End Function
#End Region

#Region " _28_ "
    Friend Shared Function EncodedText257() As String
        Return TextEncoding.GetString( _
            Data, _
            27420, _
            32 _
        )
    End Function

    Friend Shared Function EncodedText258() As String
        Return TextEncoding.GetString( _
            Data, _
            26428, _
            42 _
        )
    End Function

    Friend Shared Function EncodedText259() As String
        Return TextEncoding.GetString( _
            Data, _
            25690, _
            68 _
        )
    End Function

    Friend Shared Function EncodedText260() As String
        ' Reads 24840 to 24852; EncodedText240 ends below it, at 24746.
        Return TextEncoding.GetString( _
            Data, _
            24840, _
            12 _
        )
    End Function

    Friend Shared Function EncodedText261() As String
        ' Reads 24584 to 24594; EncodedText402 ends below it, at 24198.
        Return TextEncoding.GetString( _
            Data, _
            24584, _
            10 _
        )
    End Function

    Friend Shared Function EncodedText262() As String
        ' Reads 24130 to 24164. EncodedText402 starts at 24164 and runs to 24198.
        Return TextEncoding.GetString( _
            Data, _
            24130, _
            34 _
        )
    End Function

    Friend Shared Function EncodedText263() As String
        Return TextEncoding.GetString( _
            Data, _
            22974, _
            44 _
        )
    End Function

    Friend Shared Function EncodedText264() As String
        ' Reads 20356 to 20416 and opens a gap-free run through EncodedText119 and EncodedText188
        ' that reaches 20454.
        Return TextEncoding.GetString( _
            Data, _
            20356, _
            60 _
        )
    End Function

    Friend Shared Function EncodedText265() As String
        ' Reads 16892 to 16956. EncodedText352 starts at 16956, so its 38 bytes, ending at 16994,
        ' follow with no gap.
        Return TextEncoding.GetString( _
            Data, _
            16892, _
            64 _
        )
    End Function
#End Region

#Region " _29_ "
    Friend Shared Function EncodedText266() As String
        Return TextEncoding.GetString( _
            Data, _
            15950, _
            52 _
        )
    End Function

    Friend Shared Function EncodedText267() As String
        ' Reads 62 bytes from 15304. The last 12 of them, 15354 to 15365, are the ones
        ' EncodedText268 does not also read.
        Return TextEncoding.GetString( _
            Data, _
            15304, _
            62 _
        )
    End Function

    Friend Shared Function EncodedText268() As String
        ' Ends at 15304 + 50 = 15354; EncodedText339 starts above it, at 15612.
        Return TextEncoding.GetString( _
            Data, _
            15304, _
            50 _
        )
    End Function

    Friend Shared Function EncodedText269() As String
        Return TextEncoding.GetString( _
            Data, _
            13508, _
            36 _
        )
    End Function

    Friend Shared Function EncodedText270() As String
        Return TextEncoding.GetString( _
            Data, _
            12974, _
            52 _
        )
    End Function

    Friend Shared Function EncodedText271() As String
        ' Reads 12164 to 12212, the last of three back-to-back spans starting at 12100.
        Return TextEncoding.GetString( _
            Data, _
            12164, _
            48 _
        )
    End Function

    Friend Shared Function EncodedText272() As String
        Return TextEncoding.GetString( _
            Data, _
            11074, _
            36 _
        )
    End Function

    Friend Shared Function EncodedText273() As String
        ' Reads 8188 to 8212, the last 24 of the 38 bytes EncodedText279 reads from 8174; both
        ' spans end at 8212.
        Return TextEncoding.GetString( _
            Data, _
            8188, _
            24 _
        )
    End Function

    Friend Shared Function EncodedText274() As String
        Return TextEncoding.GetString( _
            Data, _
            10100, _
            12 _
        )
    End Function
#End Region

#Region " _30_ "
    Friend Shared Function EncodedText275() As String
        ' Reads 10012 to 10024. EncodedText336 starts at 10024, so the two touch end to start.
        Return TextEncoding.GetString( _
            Data, _
            10012, _
            12 _
        )
    End Function

    Friend Shared Function EncodedText276() As String
        ' Growing this count past 12 would take in the opening bytes of the two strings read from
        ' 9928.
        Return TextEncoding.GetString( _
            Data, _
            9916, _
            12 _
        )
    End Function

    Friend Shared Function EncodedText277() As String
        Return TextEncoding.GetString( _
            Data, _
            9520, _
            28 _
        )
    End Function

    Friend Shared Function EncodedText278() As String
        Return TextEncoding.GetString( _
            Data, _
            9044, _
            34 _
        )
    End Function

    Friend Shared Function EncodedText279() As String
        ' Reads 38 bytes from 8174, ending at 8212; EncodedText338 starts 32 bytes later, at 8244.
        Return TextEncoding.GetString( _
            Data, _
            8174, _
            38 _
        )
    End Function

    Friend Shared Function EncodedText280() As String
        ' Reads 7768 to 7792, starting where EncodedText368's 124-byte read ends.
        Return TextEncoding.GetString( _
            Data, _
            7768, _
            24 _
        )
    End Function

    Friend Shared Function EncodedText281() As String
        ' Reads 7372 to 7388, pinned between EncodedText138's end and EncodedText178's start.
        Return TextEncoding.GetString( _
            Data, _
            7372, _
            16 _
        )
    End Function

    Friend Shared Function EncodedText282() As String
        Return TextEncoding.GetString( _
            Data, _
            4632, _
            38 _
        )
    End Function

    Friend Shared Function EncodedText283() As String
        ' Reads 262 bytes, 6932 to 7194; its first 22 bytes are also the whole of EncodedText024's
        ' string.
        Return TextEncoding.GetString( _
            Data, _
            6932, _
            262 _
        )
    End Function
#End Region

#Region " _31_ "
    Friend Shared Function EncodedText284() As String
        Return TextEncoding.GetString( _
            Data, _
            1426, _
            46 _
        )
    End Function

    Friend Shared Function EncodedText285() As String
        Return TextEncoding.GetString( _
            Data, _
            1056, _
            24 _
        )
    End Function

    Friend Shared Function EncodedText286() As String
        ' Reads 75014 to 75040, the highest end offset of any read in this file, so Data must hold
        ' at least 75040 bytes for this call to stay inside the array.
        Return TextEncoding.GetString( _
            Data, _
            75014, _
            26 _
        )
    End Function

    Friend Shared Function EncodedText287() As String
        ' Reads 5136 to 5164. EncodedText411 reads 5144 to 5164, the last 20 of these bytes, so
        ' both strings end on the same byte.
        Return TextEncoding.GetString( _
            Data, _
            5136, _
            28 _
        )
    End Function

    Friend Shared Function EncodedText288() As String
        Return TextEncoding.GetString( _
            Data, _
            72562, _
            32 _
        )
    End Function

    Friend Shared Function EncodedText289() As String
        ' Reads 39340 to 39364, starting where EncodedText302 ends (39328 + 12).
        Return TextEncoding.GetString( _
            Data, _
            39340, _
            24 _
        )
    End Function

    Friend Shared Function EncodedText290() As String
        Return TextEncoding.GetString( _
            Data, _
            71900, _
            26 _
        )
    End Function

    Friend Shared Function EncodedText291() As String
        ' Reads 71688 to 71720, the middle of three spans that run from 71660 to 71742 with no
        ' gap.
        Return TextEncoding.GetString( _
            Data, _
            71688, _
            32 _
        )
    End Function

    Friend Shared Function EncodedText292() As String
        Return TextEncoding.GetString( _
            Data, _
            70922, _
            32 _
        )
    End Function
#End Region

#Region " _32_ "
    Friend Shared Function EncodedText293() As String
        Return TextEncoding.GetString( _
            Data, _
            70156, _
            36 _
        )
    End Function

    Friend Shared Function EncodedText294() As String
        ' Reads 68460 to 68484, the last 24 of EncodedText295's 36 bytes; the two spans end
        ' together at 68484.
        Return TextEncoding.GetString( _
            Data, _
            68460, _
            24 _
        )
    End Function

    Friend Shared Function EncodedText295() As String
        ' Reads 68448 to 68484; EncodedText161 starts above it, at 68540.
        Return TextEncoding.GetString( _
            Data, _
            68448, _
            36 _
        )
    End Function

    Friend Shared Function EncodedText296() As String
        Return TextEncoding.GetString( _
            Data, _
            67180, _
            46 _
        )
    End Function

    Friend Shared Function EncodedText297() As String
        ' Reads 6 bytes, 2560 to 2566.
        Return TextEncoding.GetString( _
            Data, _
            2560, _
            6 _
        )
    End Function

    Friend Shared Function EncodedText298() As String
        ' Reads 8 bytes, 15366 to 15374; EncodedText183 starts 12 bytes later, at 15386.
        Return TextEncoding.GetString( _
            Data, _
            15366, _
            8 _
        )
    End Function

    Friend Shared Function EncodedText299() As String
        Return TextEncoding.GetString( _
            Data, _
            6110, _
            8 _
        )
    End Function

    Friend Shared Function EncodedText300() As String
        ' Ends at 40930 + 32 = 40962. The 22 bytes from there to 40984 are read by EncodedText307
        ' but not here.
        Return TextEncoding.GetString( _
            Data, _
            40930, _
            32 _
        )
    End Function

    Friend Shared Function EncodedText301() As String
        Return TextEncoding.GetString( _
            Data, _
            21368, _
            18 _
        )
    End Function
#End Region

#Region " _33_ "

    Friend Shared Function EncodedText302() As String
        Return TextEncoding.GetString( _
            Data, _
            39328, _
            12 _
        )
    End Function

    Friend Shared Function EncodedText303() As String
        Return TextEncoding.GetString( _
            Data, _
            7278, _
            24 _
        )
    End Function

    Friend Shared Function EncodedText304() As String
        ' Reads 47938 to 47956 and opens the four-span run that EncodedText042 sits in.
        Return TextEncoding.GetString( _
            Data, _
            47938, _
            18 _
        )
    End Function

    Friend Shared Function EncodedText305() As String
        ' Reads 44630 to 44670, the last of the four back-to-back spans from 44184; EncodedText038
        ' starts at 44840.
        Return TextEncoding.GetString( _
            Data, _
            44630, _
            40 _
        )
    End Function

    Friend Shared Function EncodedText306() As String
        Return TextEncoding.GetString( _
            Data, _
            3768, _
            10 _
        )
    End Function

    Friend Shared Function EncodedText307() As String
        ' Reads 54 bytes from 40930, ending at 40984; EncodedText090 starts at 41186.
        Return TextEncoding.GetString( _
            Data, _
            40930, _
            54 _
        )
    End Function

    Friend Shared Function EncodedText308() As String
        ' Reads 48402 to 48420, pinned between EncodedText166's end and EncodedText358's start.
        Return TextEncoding.GetString( _
            Data, _
            48402, _
            18 _
        )
    End Function

    Friend Shared Function EncodedText309() As String
        ' Reads 48000 to 48040, third in the run from 47938. EncodedText042 ends at its start and
        ' EncodedText194 starts at its end.
        Return TextEncoding.GetString( _
            Data, _
            48000, _
            40 _
        )
    End Function

    Friend Shared Function EncodedText310() As String
        ' Reads 47316 to 47334, the last of the run that EncodedText035 opens.
        Return TextEncoding.GetString( _
            Data, _
            47316, _
            18 _
        )
    End Function

#End Region

#Region " _34_ "

    Friend Shared Function EncodedText311() As String
        Return TextEncoding.GetString( _
            Data, _
            46340, _
            26 _
        )
    End Function

    Friend Shared Function EncodedText312() As String
        Return TextEncoding.GetString( _
            Data, _
            45956, _
            26 _
        )
    End Function

    Friend Shared Function EncodedText313() As String
        Return TextEncoding.GetString( _
            Data, _
            12548, _
            26 _
        )
    End Function

    Friend Shared Function EncodedText314() As String
        Return TextEncoding.GetString( _
            Data, _
            44942, _
            24 _
        )
    End Function

    Friend Shared Function EncodedText315() As String
        Return TextEncoding.GetString( _
            Data, _
            10912, _
            50 _
        )
    End Function

    Friend Shared Function EncodedText316() As String
        ' Reads only 4 bytes, 16624 to 16628.
        Return TextEncoding.GetString( _
            Data, _
            16624, _
            4 _
        )
    End Function

    Friend Shared Function EncodedText317() As String
        ' Reads 92 bytes from 18146, ending at 18238. EncodedText321 reads the first 52 of them,
        ' so the two share bytes 18146 to 18197.
        Return TextEncoding.GetString( _
            Data, _
            18146, _
            92 _
        )
    End Function

    Friend Shared Function EncodedText318() As String
        ' Reads 58232 to 58342; EncodedText206 starts 120 bytes later, at 58462.
        Return TextEncoding.GetString( _
            Data, _
            58232, _
            110 _
        )
    End Function

    Friend Shared Function EncodedText319() As String
        Return TextEncoding.GetString( _
            Data, _
            56418, _
            110 _
        )
    End Function

    Friend Shared Function EncodedText320() As String
        Return TextEncoding.GetString( _
            Data, _
            54838, _
            128 _
        )
    End Function

#End Region

#Region " _35_ "

    Friend Shared Function EncodedText321() As String
        ' Ends at 18146 + 52 = 18198; EncodedText203 starts at 18704.
        Return TextEncoding.GetString( _
            Data, _
            18146, _
            52 _
        )
    End Function

    Friend Shared Function EncodedText322() As String
        Return TextEncoding.GetString( _
            Data, _
            69418, _
            78 _
        )
    End Function

    Friend Shared Function EncodedText323() As String
        Return TextEncoding.GetString( _
            Data, _
            59774, _
            26 _
        )
    End Function

    Friend Shared Function EncodedText324() As String
        Return TextEncoding.GetString( _
            Data, _
            60390, _
            40 _
        )
    End Function

    Friend Shared Function EncodedText325() As String
        ' Reads 30006 to 30046. The 12-byte read from 30012 lies inside it, and EncodedText009
        ' starts at 30080.
        Return TextEncoding.GetString( _
            Data, _
            30006, _
            40 _
        )
    End Function

    Friend Shared Function EncodedText326() As String
        Return TextEncoding.GetString( _
            Data, _
            72084, _
            38 _
        )
    End Function

    Friend Shared Function EncodedText327() As String
        Return TextEncoding.GetString( _
            Data, _
            64626, _
            36 _
        )
    End Function

    Friend Shared Function EncodedText328() As String
        Return TextEncoding.GetString( _
            Data, _
            64216, _
            40 _
        )
    End Function

    Friend Shared Function EncodedText329() As String
        ' Reads 20442 to 20454, the tail of EncodedText188's span, which ends on the same byte.
        Return TextEncoding.GetString( _
            Data, _
            20442, _
            12 _
        )
    End Function
#End Region

#Region " _36_ "

    Friend Shared Function EncodedText330() As String
        Return TextEncoding.GetString( _
            Data, _
            63746, _
            50 _
        )
    End Function

    Friend Shared Function EncodedText331() As String
        Return TextEncoding.GetString( _
            Data, _
            61828, _
            30 _
        )
    End Function

    Friend Shared Function EncodedText332() As String
        ' Reads 254 bytes, 68580 to 68834.
        Return TextEncoding.GetString( _
            Data, _
            68580, _
            254 _
        )
    End Function

    Friend Shared Function EncodedText333() As String
        Return TextEncoding.GetString( _
            Data, _
            230, _
            20 _
        )
    End Function

    Friend Shared Function EncodedText334() As String
        Return TextEncoding.GetString( _
            Data, _
            9440, _
            32 _
        )
    End Function

    Friend Shared Function EncodedText335() As String
        ' Reads 232 bytes, 5466 to 5698; EncodedText022 starts at 5896.
        Return TextEncoding.GetString( _
            Data, _
            5466, _
            232 _
        )
    End Function

    Friend Shared Function EncodedText336() As String
        ' Reads 10024 to 10056; EncodedText274 starts at 10100.
        Return TextEncoding.GetString( _
            Data, _
            10024, _
            32 _
        )
    End Function

    Friend Shared Function EncodedText337() As String
        ' Ends at 252, 30 bytes before the end of the 76-byte read from 206.
        Return TextEncoding.GetString( _
            Data, _
            230, _
            22 _
        )
    End Function

    Friend Shared Function EncodedText338() As String
        ' Reads 134 bytes, 8244 to 8378. EncodedText279 and EncodedText273 both end 32 bytes below
        ' its start, at 8212.
        Return TextEncoding.GetString( _
            Data, _
            8244, _
            134 _
        )
    End Function
#End Region

#Region " _37_ "
    Friend Shared Function EncodedText339() As String
        Return TextEncoding.GetString( _
            Data, _
            15612, _
            44 _
        )
    End Function

    Friend Shared Function EncodedText340() As String
        ' Reads 372 bytes, 44184 to 44556, the start of the four-span run that ends at 44670.
        Return TextEncoding.GetString( _
            Data, _
            44184, _
            372 _
        )
    End Function


    Friend Shared Function EncodedText341() As String
        ' Reads 122 bytes, 46418 to 46540.
        Return TextEncoding.GetString( _
            Data, _
            46418, _
            122 _
        )
    End Function
#End Region

#Region " _38_ "

    Friend Shared Function EncodedText342() As String
        ' Reads 12522 to 12548. EncodedText313 starts at 12548 and ends at 12574.
        Return TextEncoding.GetString( _
            Data, _
            12522, _
            26 _
        )
    End Function


    Friend Shared Function EncodedText343() As String
        Return TextEncoding.GetString( _
            Data, _
            56930, _
            22 _
        )
    End Function


    Friend Shared Function EncodedText344() As String
        Return TextEncoding.GetString( _
            Data, _
            56642, _
            34 _
        )
    End Function

    Friend Shared Function EncodedText345() As String
        Return TextEncoding.GetString( _
            Data, _
            10648, _
            58 _
        )
    End Function


    Friend Shared Function EncodedText346() As String
        ' Reads 12100 to 12142 and opens the run in which EncodedText186 and EncodedText271 follow
        ' to 12212.
        Return TextEncoding.GetString( _
            Data, _
            12100, _
            42 _
        )
    End Function

    Friend Shared Function EncodedText347() As String
        ' Reads 74 bytes from 7644, ending at 7718. EncodedText368 reads 124 from the same offset,
        ' so these 74 bytes are a prefix of that string.
        Return TextEncoding.GetString( _
            Data, _
            7644, _
            74 _
        )
    End Function

#End Region

#Region " _39_ "

    Friend Shared Function EncodedText348() As String
        Return TextEncoding.GetString( _
            Data, _
            20038, _
            100 _
        )
    End Function

    Friend Shared Function EncodedText349() As String
        Return TextEncoding.GetString( _
            Data, _
            776, _
            38 _
        )
    End Function


    Friend Shared Function EncodedText350() As String
        ' Reads 76 bytes, 206 to 282, and starts where EncodedText373 ends (154 + 52); the reads
        ' from 230 fall inside it.
        Return TextEncoding.GetString( _
            Data, _
            206, _
            76 _
        )
    End Function


    Friend Shared Function EncodedText351() As String
        Return TextEncoding.GetString( _
            Data, _
            71542, _
            86 _
        )
    End Function

    Friend Shared Function EncodedText352() As String
        ' Reads 16956 to 16994; EncodedText366 starts at 17048.
        Return TextEncoding.GetString( _
            Data, _
            16956, _
            38 _
        )
    End Function


    Friend Shared Function EncodedText353() As String
        Return TextEncoding.GetString( _
            Data, _
            47726, _
            20 _
        )
    End Function

    Friend Shared Function EncodedText354() As String
        ' Reads 69994 to 70042 and opens the run of three that ends at 70076.
        Return TextEncoding.GetString( _
            Data, _
            69994, _
            48 _
        )
    End Function


    Friend Shared Function EncodedText355() As String
        ' Reads 17972 to 17998; EncodedText232 starts at 18052.
        Return TextEncoding.GetString( _
            Data, _
            17972, _
            26 _
        )
    End Function

#End Region

#Region " _40_ "

    Friend Shared Function EncodedText356() As String
        ' Reads 17348 to 17372, the end of the run from 17256.
        Return TextEncoding.GetString( _
            Data, _
            17348, _
            24 _
        )
    End Function


    Friend Shared Function EncodedText357() As String
        Return TextEncoding.GetString( _
            Data, _
            23076, _
            42 _
        )
    End Function

    Friend Shared Function EncodedText358() As String
        ' Reads 198 bytes, 48420 to 48618, the last and longest of the four gap-free spans that
        ' start at 48308.
        Return TextEncoding.GetString( _
            Data, _
            48420, _
            198 _
        )
    End Function

    Friend Shared Function EncodedText359() As String
        ' Ends at 41776 + 206 = 41982; the remaining 344 bytes of the longer read from 41776 run
        ' on to 42326.
        Return TextEncoding.GetString( _
            Data, _
            41776, _
            206 _
        )
    End Function

    Friend Shared Function EncodedText360() As String
        ' Reads 550 bytes, 41776 to 42326, starting 76 bytes past EncodedText412's end at 41700.
        Return TextEncoding.GetString( _
            Data, _
            41776, _
            550 _
        )
    End Function

    Friend Shared Function EncodedText361() As String
        ' Reads 74 bytes from 33170, the first part of EncodedText362's read, which starts at the
        ' same offset and ends at 33770.
        Return TextEncoding.GetString( _
            Data, _
            33170, _
            74 _
        )
    End Function

    Friend Shared Function EncodedText362() As String
        ' Reads 600 bytes, 33170 to 33770, the largest count in this file; it starts where
        ' EncodedText388 ends (33146 + 24).
        Return TextEncoding.GetString( _
            Data, _
            33170, _
            600 _
        )
    End Function

    Friend Shared Function EncodedText363() As String
        Return TextEncoding.GetString( _
            Data, _
            61274, _
            60 _
        )
    End Function

    Friend Shared Function EncodedText364() As String
        Return TextEncoding.GetString( _
            Data, _
            23692, _
            36 _
        )
    End Function

#End Region

#Region " _41_ "
    Friend Shared Function EncodedText365() As String
        ' Reads 59982 to 60026; EncodedText323 ends below it, at 59800.
        Return TextEncoding.GetString( _
            Data, _
            59982, _
            44 _
        )
    End Function

    Friend Shared Function EncodedText366() As String
        Return TextEncoding.GetString( _
            Data, _
            17048, _
            32 _
        )
    End Function


    Friend Shared Function EncodedText367() As String
        Return TextEncoding.GetString( _
            Data, _
            11726, _
            60 _
        )
    End Function


    Friend Shared Function EncodedText368() As String
        ' Reads 124 bytes from 7644, ending at 7768, where EncodedText280 begins. The last 50
        ' bytes, 7718 to 7767, are not part of EncodedText347's shorter read.
        Return TextEncoding.GetString( _
            Data, _
            7644, _
            124 _
        )
    End Function

    Friend Shared Function EncodedText369() As String
        Return TextEncoding.GetString( _
            Data, _
            3840, _
            22 _
        )
    End Function

    Friend Shared Function EncodedText370() As String
        Return TextEncoding.GetString( _
            Data, _
            2236, _
            24 _
        )
    End Function
#End Region

#Region " _42_ "
    Friend Shared Function EncodedText371() As String
        Return TextEncoding.GetString( _
            Data, _
            2014, _
            14 _
        )
    End Function

    Friend Shared Function EncodedText372() As String
        Return TextEncoding.GetString( _
            Data, _
            666, _
            36 _
        )
    End Function

    Friend Shared Function EncodedText373() As String
        Return TextEncoding.GetString( _
            Data, _
            154, _
            52 _
        )
    End Function

    Friend Shared Function EncodedText374() As String
        ' Reads 362 bytes, 66330 to 66692; EncodedText167 starts 30 bytes past its end, at 66722.
        Return TextEncoding.GetString( _
            Data, _
            66330, _
            362 _
        )
    End Function

    Friend Shared Function EncodedText375() As String
        Return TextEncoding.GetString( _
            Data, _
            60614, _
            48 _
        )
    End Function

    Friend Shared Function EncodedText376() As String
        Return TextEncoding.GetString( _
            Data, _
            24912, _
            44 _
        )
    End Function

    Friend Shared Function EncodedText377() As String
        Return TextEncoding.GetString( _
            Data, _
            51418, _
            28 _
        )
    End Function

    Friend Shared Function EncodedText378() As String
        Return TextEncoding.GetString( _
            Data, _
            18086, _
            28 _
        )
    End Function

    Friend Shared Function EncodedText379() As String
        Return TextEncoding.GetString( _
            Data, _
            23266, _
            26 _
        )
    End Function
#End Region

#Region " _43_ "
    Friend Shared Function EncodedText380() As String
        ' Reads 50 bytes, 20754 to 20804, third in the four-span run from 20644.
        Return TextEncoding.GetString( _
            Data, _
            20754, _
            50 _
        )
    End Function

    Friend Shared Function EncodedText381() As String
        Return TextEncoding.GetString( _
            Data, _
            23632, _
            26 _
        )
    End Function

    Friend Shared Function EncodedText382() As String
        Return TextEncoding.GetString( _
            Data, _
            20272, _
            50 _
        )
    End Function

    Friend Shared Function EncodedText383() As String
        Return TextEncoding.GetString( _
            Data, _
            67834, _
            34 _
        )
    End Function

    Friend Shared Function EncodedText384() As String
        Return TextEncoding.GetString( _
            Data, _
            22252, _
            12 _
        )
    End Function

    Friend Shared Function EncodedText385() As String
        Return TextEncoding.GetString( _
            Data, _
            21974, _
            16 _
        )
    End Function

    Friend Shared Function EncodedText386() As String
        ' Reads 26 bytes from 21582, ending at 21608; EncodedText385 starts at 21974.
        Return TextEncoding.GetString( _
            Data, _
            21582, _
            26 _
        )
    End Function

    Friend Shared Function EncodedText387() As String
        Return TextEncoding.GetString( _
            Data, _
            34244, _
            28 _
        )
    End Function

    Friend Shared Function EncodedText388() As String
        Return TextEncoding.GetString( _
            Data, _
            33146, _
            24 _
        )
    End Function
#End Region

#Region " _44_ "

    Friend Shared Function EncodedText389() As String
        ' Reads 144 bytes, 32772 to 32916.
        Return TextEncoding.GetString( _
            Data, _
            32772, _
            144 _
        )
    End Function

    Friend Shared Function EncodedText390() As String
        Return TextEncoding.GetString( _
            Data, _
            30288, _
            10 _
        )
    End Function

    Friend Shared Function EncodedText391() As String
        ' Reads 30094 to 30126; EncodedText390 starts at 30288.
        Return TextEncoding.GetString( _
            Data, _
            30094, _
            32 _
        )
    End Function

    Friend Shared Function EncodedText392() As String
        ' Reads 36 bytes from 29772, ending at 29808. EncodedText393 reads the first 24, so the
        ' two differ only in bytes 29796 to 29807.
        Return TextEncoding.GetString( _
            Data, _
            29772, _
            36 _
        )
    End Function

    Friend Shared Function EncodedText393() As String
        ' Ends at 29772 + 24 = 29796; EncodedText219 starts above it, at 29914.
        Return TextEncoding.GetString( _
            Data, _
            29772, _
            24 _
        )
    End Function

    Friend Shared Function EncodedText394() As String
        Return TextEncoding.GetString( _
            Data, _
            69162, _
            64 _
        )
    End Function

    Friend Shared Function EncodedText395() As String
        Return TextEncoding.GetString( _
            Data, _
            68216, _
            22 _
        )
    End Function

    Friend Shared Function EncodedText396() As String
        Return TextEncoding.GetString( _
            Data, _
            67676, _
            26 _
        )
    End Function

    Friend Shared Function EncodedText397() As String
        ' Reads 4 bytes, 4918 to 4922, which sit inside both reads from 4912, so three strings
        ' depend on them.
        Return TextEncoding.GetString( _
            Data, _
            4918, _
            4 _
        )
    End Function
#End Region

#Region " _45_ "
    Friend Shared Function EncodedText398() As String
        ' Reads 28248 to 28292. EncodedText409 reads the last 16 of these bytes, from 28276, so
        ' both strings end at 28292.
        Return TextEncoding.GetString( _
            Data, _
            28248, _
            44 _
        )
    End Function

    Friend Shared Function EncodedText399() As String
        Return TextEncoding.GetString( _
            Data, _
            27594, _
            36 _
        )
    End Function


    Friend Shared Function EncodedText400() As String
        Return TextEncoding.GetString( _
            Data, _
            26550, _
            30 _
        )
    End Function

    Friend Shared Function EncodedText401() As String
        Return TextEncoding.GetString( _
            Data, _
            26014, _
            72 _
        )
    End Function

    Friend Shared Function EncodedText402() As String
        ' Reads 24164 to 24198, starting at the end shared by EncodedText262 and EncodedText249.
        Return TextEncoding.GetString( _
            Data, _
            24164, _
            34 _
        )
    End Function

    Friend Shared Function EncodedText403() As String
        ' Reads 36740 to 36770, the last of three back-to-back spans from 36700.
        Return TextEncoding.GetString( _
            Data, _
            36740, _
            30 _
        )
    End Function

    Friend Shared Function EncodedText404() As String
        Return TextEncoding.GetString( _
            Data, _
            21244, _
            32 _
        )
    End Function

    Friend Shared Function EncodedText405() As String
        Return TextEncoding.GetString( _
            Data, _
            34394, _
            22 _
        )
    End Function

    Friend Shared Function EncodedText406() As String
        Return TextEncoding.GetString( _
            Data, _
            1392, _
            10 _
        )
    End Function
#End Region

#Region " _46_ "
    Friend Shared Function EncodedText407() As String
        ' Reads 44556 to 44588, the second span of the four-span run; its 32-byte count is pinned
        ' between EncodedText340 and EncodedText086.
        Return TextEncoding.GetString( _
            Data, _
            44556, _
            32 _
        )
    End Function

    Friend Shared Function EncodedText408() As String
        Return TextEncoding.GetString( _
            Data, _
            43334, _
            10 _
        )
    End Function

    Friend Shared Function EncodedText409() As String
        ' Ends on the same byte as EncodedText398 (28276 + 16 = 28292), so these bytes are that
        ' string's tail; EncodedText107 starts 16 bytes later, at 28308.
        Return TextEncoding.GetString( _
            Data, _
            28276, _
            16 _
        )
    End Function

    Friend Shared Function EncodedText410() As String
        Return TextEncoding.GetString( _
            Data, _
            23976, _
            22 _
        )
    End Function

    Friend Shared Function EncodedText411() As String
        ' Reads 5144 to 5164, the tail of EncodedText287's span.
        Return TextEncoding.GetString( _
            Data, _
            5144, _
            20 _
        )
    End Function

    Friend Shared Function EncodedText412() As String
        Return TextEncoding.GetString( _
            Data, _
            41678, _
            22 _
        )
    End Function

    Friend Shared Function EncodedText413() As String
        Return TextEncoding.GetString( _
            Data, _
            41232, _
            20 _
        )
    End Function

    Friend Shared Function EncodedText414() As String
        ' Its 8 bytes end at 1308, 32 bytes before the longer read from 1300 ends at 1340.
        Return TextEncoding.GetString( _
            Data, _
            1300, _
            8 _
        )
    End Function

    Friend Shared Function EncodedText415() As String
        Return TextEncoding.GetString( _
            Data, _
            37224, _
            34 _
        )
    End Function
#End Region

#Region " _47_ "
    Friend Shared Function EncodedText416() As String
        ' Reads 36376 to 36410; EncodedText159 starts at 36478.
        Return TextEncoding.GetString( _
            Data, _
            36376, _
            34 _
        )
    End Function

    Friend Shared Function EncodedText417() As String
        ' Reads 17476 to 17522; EncodedText356 ends below it, at 17372.
        Return TextEncoding.GetString( _
            Data, _
            17476, _
            46 _
        )
    End Function

    Friend Shared Function EncodedText418() As String
        Return TextEncoding.GetString( _
            Data, _
            16780, _
            8 _
        )
    End Function

    Friend Shared Function EncodedText419() As String
        Return TextEncoding.GetString( _
            Data, _
            46222, _
            46 _
        )
    End Function

    Friend Shared Function EncodedText420() As String
        ' Reads 71660 to 71688 and opens the three-span run that EncodedText064 closes at 71742.
        Return TextEncoding.GetString( _
            Data, _
            71660, _
            28 _
        )
    End Function

    Friend Shared Function EncodedText421() As String
        ' Reads 17320 to 17348, pinned between EncodedText123's end and EncodedText356's start.
        Return TextEncoding.GetString( _
            Data, _
            17320, _
            28 _
        )
    End Function

#End Region

End Class
End Namespace
