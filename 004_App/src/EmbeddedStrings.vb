''' <summary>
''' Serves fixed text snippets from one byte buffer, which is decompressed once when the class is
''' first used. The shared constructor passes an embedded packed array to Decompress. Decompress
''' sizes the output from the header through ReadDecodedLength and has Unpack fill it. Unpack reads
''' the header and either copies the payload as is or hands it to DecodeLz, which rebuilds it from
''' literals, back-references and fill runs using ReadUInt and CopyBytes. Each TextAt accessor then
''' decodes a fixed byte range of Blob with TextEncoding, so both fields must be set before any
''' accessor runs, and the shared constructor arranges that.
''' </summary>
Friend NotInheritable Class EmbeddedStrings
    ''' <summary>
    ''' Decompressed output, indexed directly by every accessor. Each accessor's offset plus length
    ''' must fall within this array, or GetString throws ArgumentOutOfRangeException. Any code in
    ''' the assembly can reassign it, which changes what every accessor returns.
    ''' </summary>
    Friend Shared Blob() As Byte
    ''' <summary>
    ''' Set to UTF-16 little-endian in the shared constructor, so each character takes two bytes and
    ''' each accessor's byte length is twice its character count; for example, 8 bytes give 4
    ''' characters.
    ''' </summary>
    Friend Shared TextEncoding As System.Text.Encoding

    ''' <summary>
    ''' In each accessor below, the number after TextAt is the start offset in Blob and the number
    ''' after Len is the byte count. So this one returns 16 characters built from bytes 3566 through
    ''' 3597. A new decode runs on every call and nothing is cached.
    ''' </summary>
    Friend Shared Function TextAt3566Len32() As String
        Return TextEncoding.GetString(Blob, 3566, 32)
    End Function
    Friend Shared Function TextAt5094Len42() As String
        Return TextEncoding.GetString(Blob, 5094, 42)
    End Function
    Friend Shared Function TextAt5658Len12() As String
        Return TextEncoding.GetString(Blob, 5658, 12)
    End Function
    Friend Shared Function TextAt1270Len18() As String
        Return TextEncoding.GetString(Blob, 1270, 18)
    End Function
    Friend Shared Function TextAt864Len192() As String
        Return TextEncoding.GetString(Blob, 864, 192)
    End Function
    Friend Shared Function TextAt1734Len176() As String
        Return TextEncoding.GetString(Blob, 1734, 176)
    End Function
    Friend Shared Function TextAt3904Len22() As String
        Return TextEncoding.GetString(Blob, 3904, 22)
    End Function
    Friend Shared Function TextAt4774Len124() As String
        Return TextEncoding.GetString(Blob, 4774, 124)
    End Function
    Friend Shared Function TextAt456Len58() As String
        Return TextEncoding.GetString(Blob, 456, 58)
    End Function
    Friend Shared Function TextAt5620Len38() As String
        Return TextEncoding.GetString(Blob, 5620, 38)
    End Function
    Friend Shared Function TextAt3172Len38() As String
        Return TextEncoding.GetString(Blob, 3172, 38)
    End Function
    Friend Shared Function TextAt4536Len32() As String
        Return TextEncoding.GetString(Blob, 4536, 32)
    End Function
    Friend Shared Function TextAt1056Len64() As String
        Return TextEncoding.GetString(Blob, 1056, 64)
    End Function
    Friend Shared Function TextAt5694Len66() As String
        Return TextEncoding.GetString(Blob, 5694, 66)
    End Function
    Friend Shared Function TextAt3926Len46() As String
        Return TextEncoding.GetString(Blob, 3926, 46)
    End Function
    Friend Shared Function TextAt2712Len64() As String
        Return TextEncoding.GetString(Blob, 2712, 64)
    End Function
    ''' <summary>
    ''' Shares its start with TextAt402Len32, so its four characters come from the same bytes as the
    ''' first four of that accessor's sixteen.
    ''' </summary>
    Friend Shared Function TextAt402Len8() As String
        Return TextEncoding.GetString(Blob, 402, 8)
    End Function
    Friend Shared Function TextAt1288Len60() As String
        Return TextEncoding.GetString(Blob, 1288, 60)
    End Function
    Friend Shared Function TextAt6114Len44() As String
        Return TextEncoding.GetString(Blob, 6114, 44)
    End Function
    Friend Shared Function TextAt5086Len8() As String
        Return TextEncoding.GetString(Blob, 5086, 8)
    End Function
    Friend Shared Function TextAt4716Len58() As String
        Return TextEncoding.GetString(Blob, 4716, 58)
    End Function
    Friend Shared Function TextAt1682Len38() As String
        Return TextEncoding.GetString(Blob, 1682, 38)
    End Function
    Friend Shared Function TextAt3972Len76() As String
        Return TextEncoding.GetString(Blob, 3972, 76)
    End Function
    Friend Shared Function TextAt0Len8() As String
        Return TextEncoding.GetString(Blob, 0, 8)
    End Function
    Friend Shared Function TextAt6158Len88() As String
        Return TextEncoding.GetString(Blob, 6158, 88)
    End Function
    Friend Shared Function TextAt3210Len38() As String
        Return TextEncoding.GetString(Blob, 3210, 38)
    End Function
    Friend Shared Function TextAt5412Len208() As String
        Return TextEncoding.GetString(Blob, 5412, 208)
    End Function
    Friend Shared Function TextAt2886Len30() As String
        Return TextEncoding.GetString(Blob, 2886, 30)
    End Function
    Friend Shared Function TextAt4098Len102() As String
        Return TextEncoding.GetString(Blob, 4098, 102)
    End Function
    Friend Shared Function TextAt1568Len36() As String
        Return TextEncoding.GetString(Blob, 1568, 36)
    End Function
    Friend Shared Function TextAt4200Len30() As String
        Return TextEncoding.GetString(Blob, 4200, 30)
    End Function
    Friend Shared Function TextAt1144Len36() As String
        Return TextEncoding.GetString(Blob, 1144, 36)
    End Function
    Friend Shared Function TextAt3418Len8() As String
        Return TextEncoding.GetString(Blob, 3418, 8)
    End Function
    Friend Shared Function TextAt5966Len88() As String
        Return TextEncoding.GetString(Blob, 5966, 88)
    End Function
    Friend Shared Function TextAt514Len92() As String
        Return TextEncoding.GetString(Blob, 514, 92)
    End Function
    Friend Shared Function TextAt1910Len48() As String
        Return TextEncoding.GetString(Blob, 1910, 48)
    End Function
    Friend Shared Function TextAt766Len98() As String
        Return TextEncoding.GetString(Blob, 766, 98)
    End Function
    Friend Shared Function TextAt4568Len12() As String
        Return TextEncoding.GetString(Blob, 4568, 12)
    End Function
    Friend Shared Function TextAt4244Len248() As String
        Return TextEncoding.GetString(Blob, 4244, 248)
    End Function
    Friend Shared Function TextAt4048Len50() As String
        Return TextEncoding.GetString(Blob, 4048, 50)
    End Function
    Friend Shared Function TextAt2580Len132() As String
        Return TextEncoding.GetString(Blob, 2580, 132)
    End Function
    Friend Shared Function TextAt3312Len58() As String
        Return TextEncoding.GetString(Blob, 3312, 58)
    End Function
    Friend Shared Function TextAt3630Len274() As String
        Return TextEncoding.GetString(Blob, 3630, 274)
    End Function
    Friend Shared Function TextAt2784Len44() As String
        Return TextEncoding.GetString(Blob, 2784, 44)
    End Function
    Friend Shared Function TextAt1210Len60() As String
        Return TextEncoding.GetString(Blob, 1210, 60)
    End Function
    Friend Shared Function TextAt6068Len12() As String
        Return TextEncoding.GetString(Blob, 6068, 12)
    End Function
    Friend Shared Function TextAt5806Len160() As String
        Return TextEncoding.GetString(Blob, 5806, 160)
    End Function
    Friend Shared Function TextAt5360Len52() As String
        Return TextEncoding.GetString(Blob, 5360, 52)
    End Function
    Friend Shared Function TextAt6282Len62() As String
        Return TextEncoding.GetString(Blob, 6282, 62)
    End Function
    Friend Shared Function TextAt4580Len58() As String
        Return TextEncoding.GetString(Blob, 4580, 58)
    End Function
    Friend Shared Function TextAt2936Len196() As String
        Return TextEncoding.GetString(Blob, 2936, 196)
    End Function
    Friend Shared Function TextAt106Len30() As String
        Return TextEncoding.GetString(Blob, 106, 30)
    End Function
    Friend Shared Function TextAt3598Len32() As String
        Return TextEncoding.GetString(Blob, 3598, 32)
    End Function
    Friend Shared Function TextAt2848Len18() As String
        Return TextEncoding.GetString(Blob, 2848, 18)
    End Function
    ''' <summary>
    ''' Starts at the same byte as TextAt3904Len22, so its 7 characters are decoded from the first
    ''' 14 of that accessor's 22 bytes.
    ''' </summary>
    Friend Shared Function TextAt3904Len14() As String
        Return TextEncoding.GetString(Blob, 3904, 14)
    End Function
    ''' <summary>
    ''' Same start as TextAt1144Len36: 14 of its 18 characters, taken from the front.
    ''' </summary>
    Friend Shared Function TextAt1144Len28() As String
        Return TextEncoding.GetString(Blob, 1144, 28)
    End Function
    ''' <summary>
    ''' Same start as TextAt1568Len36: the first 14 of its 18 characters.
    ''' </summary>
    Friend Shared Function TextAt1568Len28() As String
        Return TextEncoding.GetString(Blob, 1568, 28)
    End Function
    Friend Shared Function TextAt1556Len12() As String
        Return TextEncoding.GetString(Blob, 1556, 12)
    End Function
    Friend Shared Function TextAt1416Len70() As String
        Return TextEncoding.GetString(Blob, 1416, 70)
    End Function
    Friend Shared Function TextAt4232Len12() As String
        Return TextEncoding.GetString(Blob, 4232, 12)
    End Function
    Friend Shared Function TextAt4978Len108() As String
        Return TextEncoding.GetString(Blob, 4978, 108)
    End Function
    Friend Shared Function TextAt8Len44() As String
        Return TextEncoding.GetString(Blob, 8, 44)
    End Function
    Friend Shared Function TextAt5348Len12() As String
        Return TextEncoding.GetString(Blob, 5348, 12)
    End Function
    Friend Shared Function TextAt2260Len320() As String
        Return TextEncoding.GetString(Blob, 2260, 320)
    End Function
    Friend Shared Function TextAt1604Len78() As String
        Return TextEncoding.GetString(Blob, 1604, 78)
    End Function
    Friend Shared Function TextAt6246Len36() As String
        Return TextEncoding.GetString(Blob, 6246, 36)
    End Function
    Friend Shared Function TextAt2186Len8() As String
        Return TextEncoding.GetString(Blob, 2186, 8)
    End Function
    Friend Shared Function TextAt2776Len8() As String
        Return TextEncoding.GetString(Blob, 2776, 8)
    End Function
    Friend Shared Function TextAt434Len22() As String
        Return TextEncoding.GetString(Blob, 434, 22)
    End Function
    ''' <summary>
    ''' Reads up to byte 6415, the highest end offset of any accessor, so Blob must hold at least
    ''' 6416 bytes for this call to succeed.
    ''' </summary>
    Friend Shared Function TextAt6400Len16() As String
        Return TextEncoding.GetString(Blob, 6400, 16)
    End Function
    Friend Shared Function TextAt5760Len46() As String
        Return TextEncoding.GetString(Blob, 5760, 46)
    End Function
    Friend Shared Function TextAt4672Len44() As String
        Return TextEncoding.GetString(Blob, 4672, 44)
    End Function
    Friend Shared Function TextAt3426Len140() As String
        Return TextEncoding.GetString(Blob, 3426, 140)
    End Function
    Friend Shared Function TextAt5210Len32() As String
        Return TextEncoding.GetString(Blob, 5210, 32)
    End Function
    Friend Shared Function TextAt1180Len30() As String
        Return TextEncoding.GetString(Blob, 1180, 30)
    End Function
    Friend Shared Function TextAt402Len32() As String
        Return TextEncoding.GetString(Blob, 402, 32)
    End Function
    Friend Shared Function TextAt6054Len14() As String
        Return TextEncoding.GetString(Blob, 6054, 14)
    End Function
    Friend Shared Function TextAt5670Len24() As String
        Return TextEncoding.GetString(Blob, 5670, 24)
    End Function
    ''' <summary>
    ''' Ends at byte 4244, as TextAt4232Len12 does, so that accessor returns this one's text without
    ''' its first character.
    ''' </summary>
    Friend Shared Function TextAt4230Len14() As String
        Return TextEncoding.GetString(Blob, 4230, 14)
    End Function
    Friend Shared Function TextAt2916Len20() As String
        Return TextEncoding.GetString(Blob, 2916, 20)
    End Function
    Friend Shared Function TextAt2194Len14() As String
        Return TextEncoding.GetString(Blob, 2194, 14)
    End Function
    Friend Shared Function TextAt2828Len20() As String
        Return TextEncoding.GetString(Blob, 2828, 20)
    End Function
    Friend Shared Function TextAt1720Len14() As String
        Return TextEncoding.GetString(Blob, 1720, 14)
    End Function
    Friend Shared Function TextAt2208Len52() As String
        Return TextEncoding.GetString(Blob, 2208, 52)
    End Function
    Friend Shared Function TextAt4898Len28() As String
        Return TextEncoding.GetString(Blob, 4898, 28)
    End Function
    ''' <summary>
    ''' Ends at byte 4898, as TextAt4774Len124 does, so its 51 characters are the last 51 of that
    ''' accessor's 62.
    ''' </summary>
    Friend Shared Function TextAt4796Len102() As String
        Return TextEncoding.GetString(Blob, 4796, 102)
    End Function
    Friend Shared Function TextAt1120Len24() As String
        Return TextEncoding.GetString(Blob, 1120, 24)
    End Function
    ''' <summary>
    ''' Same start as TextAt1120Len24, but one character shorter.
    ''' </summary>
    Friend Shared Function TextAt1120Len22() As String
        Return TextEncoding.GetString(Blob, 1120, 22)
    End Function
    Friend Shared Function TextAt3370Len48() As String
        Return TextEncoding.GetString(Blob, 3370, 48)
    End Function
    Friend Shared Function TextAt6344Len56() As String
        Return TextEncoding.GetString(Blob, 6344, 56)
    End Function
    Friend Shared Function TextAt4926Len52() As String
        Return TextEncoding.GetString(Blob, 4926, 52)
    End Function
    Friend Shared Function TextAt1486Len70() As String
        Return TextEncoding.GetString(Blob, 1486, 70)
    End Function
    Friend Shared Function TextAt5136Len74() As String
        Return TextEncoding.GetString(Blob, 5136, 74)
    End Function
    ''' <summary>
    ''' Ends at byte 3210, like TextAt3172Len38, so it returns that accessor's last 7 of 19
    ''' characters.
    ''' </summary>
    Friend Shared Function TextAt3196Len14() As String
        Return TextEncoding.GetString(Blob, 3196, 14)
    End Function
    Friend Shared Function TextAt3132Len40() As String
        Return TextEncoding.GetString(Blob, 3132, 40)
    End Function
    Friend Shared Function TextAt1348Len68() As String
        Return TextEncoding.GetString(Blob, 1348, 68)
    End Function
    Friend Shared Function TextAt6080Len34() As String
        Return TextEncoding.GetString(Blob, 6080, 34)
    End Function
    Friend Shared Function TextAt52Len14() As String
        Return TextEncoding.GetString(Blob, 52, 14)
    End Function
    Friend Shared Function TextAt4638Len34() As String
        Return TextEncoding.GetString(Blob, 4638, 34)
    End Function
    Friend Shared Function TextAt3248Len64() As String
        Return TextEncoding.GetString(Blob, 3248, 64)
    End Function
    ''' <summary>
    ''' Starts where TextAt52Len14 starts and runs on to byte 105, ending exactly where
    ''' TextAt106Len30 begins.
    ''' </summary>
    Friend Shared Function TextAt52Len54() As String
        Return TextEncoding.GetString(Blob, 52, 54)
    End Function
    Friend Shared Function TextAt1958Len228() As String
        Return TextEncoding.GetString(Blob, 1958, 228)
    End Function
    Friend Shared Function TextAt4514Len22() As String
        Return TextEncoding.GetString(Blob, 4514, 22)
    End Function
    Friend Shared Function TextAt5242Len106() As String
        Return TextEncoding.GetString(Blob, 5242, 106)
    End Function
    ''' <summary>
    ''' Covers the bytes of TextAt514Len92 as its first 46 characters and continues to byte 765,
    ''' adjacent to TextAt766Len98.
    ''' </summary>
    Friend Shared Function TextAt514Len252() As String
        Return TextEncoding.GetString(Blob, 514, 252)
    End Function
    ''' <summary>
    ''' Its 266 bytes end at offset 402, exactly where TextAt402Len8 and TextAt402Len32 begin, so
    ''' these slices sit back to back without overlap.
    ''' </summary>
    Friend Shared Function TextAt136Len266() As String
        Return TextEncoding.GetString(Blob, 136, 266)
    End Function
    Friend Shared Function TextAt4492Len22() As String
        Return TextEncoding.GetString(Blob, 4492, 22)
    End Function
    Friend Shared Function TextAt2866Len20() As String
        Return TextEncoding.GetString(Blob, 2866, 20)
    End Function

    ''' <summary>
    ''' Runs once, before the first access to any shared member, so Blob is filled before any
    ''' accessor reads it. Decompress runs inside this constructor, so an exception from decoding
    ''' reaches callers as a TypeInitializationException on first use of the class, and the class
    ''' stays unusable for the rest of the process.
    ''' </summary>
    Shared Sub New()
        ' The literal carries its own header, read by ReadDecodedLength and Unpack, so Blob's
        ' length comes from that header rather than from the length of this array.
        Blob = Decompress(New Byte() {3, 24, 11, 0, 0, 16, 25, 0, 0, 16, 0, 80, 148, 13, 0, 10, 0, 6, 1, 67, 0, 108, 0, 101, 0, 97, 0, 110, 0, 117, 0, 112, 0, 85, 32, 105, 16, 115, 0, 116,
            80, 108, 112, 87, 0, 8, 96, 68, 148, 105, 0, 122, 48, 114, 0, 100, 0, 83, 0, 80, 0, 76, 64, 134, 7, 77, 0, 32, 56, 114, 0, 111, 96, 117, 0, 99, 192, 32, 112, 111,
            0, 170, 68, 181, 202, 103, 96, 71, 192, 116, 89, 1, 119, 32, 121, 0, 174, 24, 32, 0, 79, 161, 1, 116, 25, 1, 111, 10, 26, 80, 145, 1, 6, 32, 115, 192, 32, 17, 2, 110,
            104, 110, 0, 134, 24, 26, 85, 163, 214, 97, 104, 108, 57, 1, 166, 29, 32, 0, 77, 81, 1, 110, 16, 103, 192, 114, 120, 102, 9, 2, 6, 2, 83, 0, 104, 88, 114, 88, 80, 72,
            6, 49, 116, 120, 97, 177, 1, 170, 186, 142, 160, 112, 33, 1, 105, 137, 2, 97, 145, 2, 105, 112, 110, 96, 109, 176, 134, 60, 14, 25, 121, 72, 117, 209, 1, 134, 13, 6, 48, 39,
            0, 65, 89, 3, 100, 0, 47, 0, 82, 65, 1, 109, 53, 106, 85, 180, 208, 118, 32, 32, 49, 1, 6, 60, 103, 0, 114, 248, 109, 192, 39, 224, 150, 24, 101, 121, 1, 32, 96, 118,
            16, 105, 201, 1, 97, 0, 98, 24, 101, 136, 134, 21, 32, 213, 21, 177, 218, 120, 104, 10, 17, 67, 57, 1, 110, 56, 134, 18, 134, 55, 80, 192, 110, 104, 108, 0, 84, 40, 115, 0,
            107, 193, 4, 134, 99, 99, 10, 5, 66, 73, 4, 116, 184, 6, 75, 66, 128, 218, 239, 193, 233, 110, 209, 4, 101, 1, 2, 158, 13, 68, 10, 10, 134, 31, 6, 26, 134, 47, 134, 110,
            6, 18, 115, 18, 31, 142, 72, 134, 60, 150, 93, 46, 0, 46, 0, 46, 170, 115, 215, 2, 172, 0, 62, 138, 32, 0, 166, 138, 32, 25, 7, 6, 32, 54, 90, 196, 247, 117, 193, 2,
            158, 66, 116, 241, 3, 134, 6, 110, 0, 118, 40, 107, 233, 2, 142, 13, 110, 185, 5, 111, 0, 119, 73, 5, 32, 0, 73, 200, 158, 127, 6, 59, 54, 94, 6, 83, 111, 113, 3, 6,
            123, 30, 103, 255, 70, 125, 181, 166, 137, 6, 167, 22, 102, 174, 126, 134, 188, 6, 1, 54, 165, 6, 191, 100, 129, 5, 134, 173, 32, 0, 38, 201, 5, 97, 57, 2, 107, 16, 6, 117,
            6, 40, 134, 29, 134, 112, 105, 249, 5, 32, 177, 9, 105, 112, 6, 52, 114, 174, 214, 213, 187, 0, 134, 143, 6, 95, 142, 45, 110, 169, 9, 101, 112, 78, 137, 3, 134, 19, 58, 169,
            2, 85, 64, 134, 130, 22, 150, 32, 105, 9, 32, 50, 151, 80, 97, 1, 134, 207, 38, 151, 6, 24, 32, 9, 8, 219, 20, 3, 134, 59, 87, 21, 87, 245, 217, 49, 5, 98, 169, 1,
            83, 32, 114, 0, 118, 249, 5, 6, 144, 134, 96, 102, 10, 22, 109, 112, 121, 73, 2, 117, 56, 32, 233, 7, 139, 44, 3, 134, 224, 6, 15, 6, 93, 46, 0, 62, 150, 6, 56, 111,
            1, 1, 222, 174, 222, 168, 101, 185, 6, 134, 37, 14, 12, 150, 103, 102, 209, 1, 11, 74, 4, 115, 105, 9, 134, 151, 174, 88, 76, 241, 1, 103, 16, 49, 121, 11, 134, 9, 134, 184,
            6, 93, 79, 81, 13, 150, 165, 115, 0, 86, 17, 1, 101, 33, 8, 78, 123, 175, 186, 214, 41, 6, 6, 49, 103, 32, 150, 7, 158, 188, 139, 124, 2, 38, 81, 3, 91, 156, 4, 155,
            0, 2, 150, 101, 76, 105, 1, 98, 177, 4, 108, 34, 36, 105, 233, 9, 6, 208, 6, 38, 32, 201, 6, 99, 153, 7, 6, 59, 117, 10, 242, 100, 9, 5, 155, 191, 250, 246, 158, 214,
            134, 56, 46, 201, 14, 134, 132, 32, 0, 134, 216, 11, 44, 5, 6, 177, 150, 17, 134, 81, 6, 249, 11, 156, 4, 111, 81, 8, 99, 33, 7, 114, 146, 79, 6, 133, 134, 161, 6, 1,
            46, 74, 85, 17, 2, 134, 16, 115, 138, 160, 6, 21, 166, 213, 174, 218, 253, 245, 46, 121, 12, 38, 4, 6, 15, 111, 169, 2, 101, 35, 138, 5, 112, 73, 3, 114, 232, 134, 164, 99,
            137, 3, 11, 234, 4, 11, 58, 4, 108, 10, 169, 6, 60, 6, 54, 11, 44, 4, 134, 179, 6, 209, 14, 68, 104, 225, 5, 110, 233, 22, 6, 113, 6, 155, 222, 255, 109, 203, 115, 233,
            3, 6, 23, 11, 152, 5, 11, 38, 5, 112, 18, 24, 14, 149, 30, 106, 54, 221, 6, 66, 6, 60, 155, 140, 5, 62, 55, 142, 255, 43, 94, 6, 158, 28, 83, 193, 4, 134, 86, 100,
            209, 4, 134, 139, 100, 169, 5, 22, 228, 60, 33, 6, 38, 0, 11, 12, 5, 218, 85, 251, 215, 99, 177, 20, 84, 169, 2, 134, 226, 32, 217, 8, 59, 168, 6, 6, 232, 101, 217, 6,
            112, 113, 4, 32, 241, 3, 111, 33, 1, 150, 60, 99, 96, 30, 54, 158, 247, 11, 170, 4, 174, 94, 6, 202, 30, 149, 215, 2, 145, 2, 99, 185, 11, 109, 121, 11, 183, 182, 111, 253,
            6, 48, 11, 8, 4, 6, 97, 46, 162, 155, 134, 153, 87, 144, 114, 25, 3, 6, 139, 70, 17, 6, 6, 11, 115, 83, 32, 7, 11, 46, 5, 134, 241, 134, 39, 107, 72, 5, 112, 57,
            9, 134, 150, 101, 217, 7, 100, 217, 13, 134, 147, 6, 1, 6, 69, 11, 110, 4, 119, 235, 118, 235, 134, 99, 134, 144, 87, 2, 75, 1, 32, 17, 5, 134, 130, 134, 33, 32, 113, 1,
            6, 138, 114, 89, 2, 101, 19, 80, 4, 6, 136, 134, 75, 112, 10, 53, 91, 86, 5, 32, 81, 5, 11, 188, 4, 150, 194, 100, 73, 2, 6, 130, 112, 17, 10, 116, 137, 6, 134, 49,
            82, 163, 104, 223, 110, 138, 201, 114, 0, 75, 136, 6, 58, 19, 130, 8, 98, 152, 6, 115, 38, 0, 78, 224, 120, 1, 11, 32, 0, 62, 48, 97, 10, 30, 27, 4, 4, 111, 65, 2,
            11, 220, 4, 142, 184, 11, 202, 7, 134, 4, 71, 88, 197, 181, 253, 247, 6, 119, 112, 65, 8, 111, 0, 120, 115, 4, 4, 134, 64, 6, 34, 83, 17, 2, 97, 176, 6, 202, 111, 73,
            3, 11, 128, 7, 32, 131, 236, 8, 46, 164, 134, 45, 55, 2, 190, 0, 6, 70, 134, 10, 54, 196, 155, 132, 4, 22, 22, 114, 89, 10, 11, 208, 7, 134, 157, 189, 127, 189, 238, 11,
            120, 4, 99, 64, 27, 34, 4, 6, 40, 14, 140, 32, 138, 140, 14, 249, 134, 25, 6, 116, 46, 166, 11, 254, 5, 187, 104, 0, 43, 74, 9, 110, 73, 13, 101, 138, 195, 11, 122, 5,
            27, 204, 4, 27, 186, 6, 97, 225, 15, 97, 10, 69, 182, 167, 11, 8, 7, 115, 224, 174, 226, 127, 187, 127, 192, 6, 210, 22, 227, 6, 3, 11, 74, 6, 27, 106, 9, 11, 144, 7,
            6, 41, 115, 161, 1, 6, 166, 105, 97, 7, 134, 190, 134, 27, 119, 137, 1, 142, 130, 134, 1, 134, 167, 6, 192, 59, 114, 7, 59, 90, 5, 87, 3, 60, 3, 32, 0, 123, 0, 48,
            0, 125, 1, 21, 218, 181, 175, 251, 101, 41, 8, 116, 131, 222, 1, 174, 103, 79, 33, 11, 43, 92, 6, 43, 78, 4, 66, 9, 6, 116, 1, 10, 11, 52, 5, 68, 113, 14, 59, 146,
            4, 134, 43, 142, 89, 134, 50, 122, 185, 13, 99, 1, 1, 75, 62, 6, 134, 8, 80, 145, 9, 6, 194, 134, 66, 134, 65, 235, 175, 189, 218, 22, 180, 38, 22, 82, 145, 11, 109, 113,
            1, 27, 82, 10, 27, 128, 10, 11, 150, 5, 11, 236, 7, 6, 14, 134, 75, 117, 9, 5, 101, 49, 1, 123, 92, 7, 32, 65, 6, 134, 9, 134, 192, 11, 156, 6, 32, 201, 2, 115,
            113, 5, 110, 25, 7, 62, 134, 80, 17, 1, 250, 251, 122, 236, 111, 225, 13, 105, 129, 14, 6, 93, 107, 60, 11, 134, 158, 14, 113, 134, 7, 46, 160, 32, 138, 22, 142, 33, 11, 204,
            4, 6, 165, 142, 86, 46, 137, 18, 110, 10, 88, 6, 127, 11, 28, 9, 11, 50, 4, 100, 0, 69, 225, 5, 11, 34, 6, 112, 9, 5, 27, 104, 11, 255, 189, 214, 238, 59, 210, 10,
            134, 8, 134, 158, 6, 20, 11, 122, 10, 6, 124, 11, 170, 6, 134, 77, 174, 89, 80, 10, 45, 6, 18, 134, 80, 59, 168, 7, 69, 105, 7, 115, 81, 2, 134, 63, 65, 241, 5, 112,
            81, 3, 91, 134, 4, 73, 138, 8, 134, 22, 142, 187, 82, 184, 30, 216, 223, 183, 246, 247, 174, 25, 187, 98, 6, 6, 160, 134, 189, 158, 30, 86, 9, 25, 6, 127, 134, 75, 6, 47,
            59, 20, 6, 77, 33, 8, 6, 116, 115, 65, 7, 117, 225, 2, 142, 45, 83, 225, 11, 134, 119, 11, 136, 5, 119, 5, 78, 3, 22, 210, 174, 181, 6, 136, 111, 145, 21, 134, 71, 11,
            192, 5, 250, 213, 183, 215, 101, 153, 4, 121, 153, 2, 150, 53, 11, 208, 5, 30, 104, 30, 57, 6, 8, 102, 225, 2, 117, 192, 116, 131, 124, 5, 134, 57, 190, 173, 11, 8, 4, 6,
            63, 99, 9, 10, 158, 164, 115, 145, 10, 203, 52, 4, 11, 216, 5, 11, 114, 4, 108, 193, 1, 98, 193, 1, 255, 223, 255, 254, 6, 159, 6, 87, 27, 126, 5, 6, 148, 11, 178, 6,
            11, 80, 5, 187, 44, 13, 142, 173, 6, 29, 11, 114, 4, 6, 133, 142, 62, 11, 102, 6, 105, 49, 12, 134, 99, 14, 200, 6, 214, 11, 206, 6, 11, 66, 7, 142, 13, 6, 28, 6,
            158, 139, 126, 4, 32, 41, 3, 11, 54, 9, 139, 196, 0, 11, 186, 6, 6, 148, 14, 177, 90, 235, 110, 250, 87, 33, 15, 108, 169, 3, 134, 91, 101, 51, 186, 10, 67, 10, 52, 134,
            186, 83, 25, 12, 111, 81, 8, 134, 33, 27, 0, 12, 114, 35, 70, 9, 11, 102, 9, 6, 196, 115, 113, 23, 11, 190, 6, 108, 0, 6, 253, 110, 17, 9, 11, 72, 5, 6, 219, 75,
            56, 8, 219, 223, 255, 221, 30, 45, 107, 186, 8, 112, 121, 1, 11, 104, 5, 101, 185, 16, 6, 19, 6, 21, 134, 30, 6, 55, 54, 184, 150, 226, 79, 233, 12, 43, 246, 4, 30, 43,
            134, 95, 11, 130, 6, 134, 14, 30, 28, 134, 5, 27, 66, 7, 134, 62, 150, 13, 32, 97, 59, 6, 126, 6, 54, 32, 209, 2, 117, 159, 255, 223, 134, 75, 121, 32, 117, 57, 2, 11,
            200, 4, 134, 156, 101, 97, 4, 22, 12, 158, 25, 142, 23, 46, 248, 38, 0, 11, 248, 8, 155, 116, 10, 134, 118, 27, 240, 6, 134, 14, 155, 174, 1, 6, 60, 134, 79, 134, 253, 11,
            244, 14, 11, 250, 9, 6, 221, 134, 125, 27, 224, 6, 105, 89, 16, 191, 221, 191, 207, 139, 198, 0, 6, 53, 6, 7, 134, 14, 6, 2, 14, 52, 98, 177, 15, 107, 72, 5, 44, 201,
            41, 134, 8, 6, 96, 117, 177, 6, 6, 3, 134, 75, 134, 21, 6, 111, 6, 132, 134, 171, 11, 158, 4, 99, 169, 33, 6, 46, 6, 4, 142, 175, 134, 123, 103, 0, 6, 17, 190, 85,
            245, 173, 84, 201, 8, 134, 118, 6, 8, 134, 185, 43, 48, 17, 46, 185, 4, 11, 114, 6, 116, 9, 5, 111, 1, 9, 46, 160, 120, 16, 77, 97, 7, 105, 19, 86, 5, 6, 84, 150,
            5, 30, 84, 22, 117, 69, 137, 3, 6, 15, 105, 208, 115, 251, 247, 255, 254, 17, 70, 11, 40, 10, 101, 33, 1, 107, 108, 13, 166, 164, 142, 97, 6, 39, 134, 141, 134, 255, 134, 188,
            76, 138, 228, 6, 15, 91, 86, 4, 150, 26, 43, 82, 5, 134, 60, 11, 52, 7, 150, 195, 22, 16, 203, 94, 4, 6, 26, 6, 133, 110, 121, 14, 6, 138, 134, 74, 6, 93, 11, 114,
            4, 6, 2, 43, 95, 180, 255, 6, 158, 6, 150, 107, 185, 5, 39, 35, 204, 7, 39, 0, 174, 217, 6, 9, 11, 182, 12, 166, 39, 215, 2, 204, 5, 50, 153, 32, 48, 0, 55, 153,
            1, 85, 225, 4, 6, 115, 115, 169, 14, 43, 136, 7, 91, 94, 13, 142, 101, 11, 172, 4, 11, 162, 17, 6, 240, 6, 156, 163, 232, 173, 255, 6, 72, 6, 10, 110, 0, 70, 225, 11,
            114, 185, 21, 115, 0, 95, 241, 41, 101, 1, 6, 11, 132, 6, 14, 11, 123, 14, 7, 65, 129, 7, 11, 124, 4, 121, 216, 117, 1, 2, 6, 140, 27, 186, 4, 150, 4, 11, 48, 19,
            11, 104, 7, 22, 58, 27, 196, 13, 239, 122, 173, 246, 11, 86, 6, 11, 42, 18, 43, 242, 5, 11, 202, 4, 105, 241, 2, 38, 46, 91, 12, 4, 63, 19, 194, 5, 109, 65, 2, 235,
            154, 1, 11, 196, 14, 27, 214, 7, 65, 73, 1, 32, 19, 50, 7, 91, 214, 7, 32, 25, 1, 120, 137, 10, 101, 67, 58, 4, 6, 254, 99, 80, 6, 253, 134, 48, 172, 26, 84, 196,
            100, 0, 75, 210, 14, 166, 134, 84, 65, 21, 116, 49, 10, 101, 34, 166, 47, 138, 25, 182, 48, 123, 0, 53, 0, 49, 113, 6, 51, 241, 77, 54, 16, 53, 0, 45, 24, 56, 0, 56,
            88, 136, 168, 160, 218, 45, 0, 52, 137, 47, 50, 0, 51, 80, 56, 0, 54, 138, 3, 45, 137, 66, 50, 40, 54, 0, 57, 0, 57, 32, 51, 64, 55, 200, 57, 17, 40, 11, 96, 17,
            113, 185, 5, 246, 223, 223, 205, 79, 81, 3, 11, 122, 16, 97, 217, 14, 30, 206, 11, 78, 4, 187, 12, 3, 107, 34, 5, 11, 100, 8, 14, 165, 75, 170, 4, 11, 250, 19, 98, 33,
            3, 43, 46, 10, 150, 108, 134, 67, 59, 40, 7, 38, 170, 203, 168, 11, 111, 177, 2, 27, 234, 11, 158, 27, 67, 49, 14, 27, 200, 8, 108, 0, 134, 27, 215, 223, 93, 247, 11, 210,
            4, 134, 25, 6, 223, 109, 89, 5, 110, 128, 11, 94, 11, 6, 5, 11, 110, 7, 14, 111, 182, 85, 27, 174, 10, 97, 129, 1, 11, 34, 14, 46, 36, 83, 105, 7, 6, 48, 6, 13,
            103, 177, 17, 46, 153, 4, 11, 82, 7, 134, 251, 104, 145, 10, 11, 34, 5, 38, 61, 191, 238, 215, 247, 75, 198, 10, 6, 150, 182, 244, 134, 40, 6, 64, 11, 144, 5, 117, 65, 1,
            101, 217, 1, 107, 194, 10, 43, 166, 11, 39, 65, 7, 6, 211, 14, 203, 134, 34, 219, 218, 13, 171, 128, 8, 112, 89, 10, 108, 57, 4, 134, 202, 11, 94, 4, 134, 236, 11, 134, 14,
            105, 10, 157, 11, 134, 5, 134, 25, 255, 223, 185, 223, 142, 36, 11, 102, 6, 43, 16, 13, 27, 88, 6, 46, 68, 11, 152, 5, 171, 80, 0, 11, 202, 17, 11, 68, 19, 22, 225, 6,
            71, 11, 194, 4, 6, 79, 101, 129, 37, 134, 48, 6, 68, 99, 0, 11, 196, 7, 134, 81, 134, 3, 97, 25, 4, 6, 4, 134, 37, 134, 254, 11, 66, 6, 75, 124, 16, 111, 249, 2,
            223, 245, 189, 253, 158, 45, 6, 80, 22, 76, 6, 253, 11, 22, 5, 38, 145, 32, 134, 48, 6, 4, 108, 34, 209, 50, 19, 132, 11, 11, 98, 10, 134, 92, 6, 184, 123, 112, 4, 92,
            81, 18, 75, 172, 10, 6, 118, 11, 36, 7, 82, 225, 10, 43, 186, 5, 46, 17, 8, 11, 108, 6, 182, 66, 11, 220, 6, 187, 58, 15, 251, 223, 245, 202, 119, 2, 162, 2, 171, 64,
            2, 95, 97, 3, 14, 110, 11, 240, 22, 14, 75, 27, 106, 18, 11, 28, 6, 134, 66, 6, 54, 14, 110, 43, 104, 20, 38, 185, 4, 6, 98, 43, 182, 6, 40, 121, 5, 41, 137, 24,
            6, 97, 75, 138, 5, 6, 139, 99, 145, 3, 114, 128, 105, 0, 11, 138, 11, 61, 0, 0, 128, 150, 7, 67, 73, 10, 6, 96, 6, 206, 150, 67, 76, 0, 111, 0, 103, 0, 111, 0})
        ' Assigned after Blob. Both fields are in place when the constructor returns, which is
        ' before any accessor can run.
        TextEncoding = System.Text.Encoding.Unicode
    End Sub

    ''' <summary>
    ''' Allocates exactly the decoded length the header announces and lets Unpack fill it from index
    ''' 0. When the header announces 0 bytes, result(-1) is an empty array and Unpack returns
    ''' without writing. The count Unpack returns is not checked, so a header Unpack rejects leaves
    ''' a zero-filled array of the announced size.
    ''' </summary>
    Friend Shared Function Decompress(ByVal data() As Byte) As Byte()
        Dim result(ReadDecodedLength(data, 0) - 1) As Byte
        Unpack(data, 0, result, 0)
        Return result
    End Function

    ''' <summary>
    ''' Assembles an unsigned little-endian value of 1 to 4 bytes, lowest byte first. For bytes 52
    ''' and 18 at size 2, the result is 52 + 18 × 256 = 4660. Sizes outside 1 to 4 return 0 without
    ''' reading. No bounds are checked here, so offset + size - 1 must lie inside data or the
    ''' indexing throws.
    ''' </summary>
    Friend Shared Function ReadUInt(ByVal data() As Byte, ByVal offset As Integer, ByVal size As Integer) As UInteger
        Select Case size
            Case 4
                Return CUInt(data(offset)) + (CUInt(data(offset + 1)) << 8) + (CUInt(data(offset + 2)) << 16) + (CUInt(data(offset + 3)) << 24)
            Case 3
                Return CUInt(data(offset)) + (CUInt(data(offset + 1)) << 8) + (CUInt(data(offset + 2)) << 16)
            Case 2
                Return CUInt(data(offset)) + (CUInt(data(offset + 1)) << 8)
            Case 1
                Return CUInt(data(offset))
            Case Else
                Return 0
        End Select
    End Function

    ''' <summary>
    ''' Copies strictly front to back, one byte at a time. DecodeLz depends on this when a
    ''' back-reference overlaps its own output: with distance 1 and count 5, each byte written
    ''' becomes the source of the next, so the last byte repeats five times. A block copy that
    ''' preserves the original source bytes, as Array.Copy does, would not produce that repetition.
    ''' </summary>
    Friend Shared Sub CopyBytes(ByVal source() As Byte, ByVal sourceIndex As Integer, ByVal target() As Byte, ByVal targetIndex As Integer, ByVal count As Integer)
        Dim index As Integer
        For index = 0 To count - 1
            target(targetIndex + index) = source(sourceIndex + index)
        Next
    End Sub

    ''' <summary>
    ''' Recognises two header layouts. When the first four bytes equal the marker constant, the
    ''' decoded length is the 32-bit value at offset + 12. Otherwise bit 1 of the flag byte sets the
    ''' field width, 4 bytes if set and 1 byte if clear. In that layout the decoded length is the
    ''' second field, starting at offset + sizeBytes + 1, right after the compressed-length field.
    ''' </summary>
    Friend Shared Function ReadDecodedLength(ByVal data() As Byte, ByVal offset As Integer) As Integer
        If ReadUInt(data, offset, 4) = &H3952534EUI Then
            Return CInt(ReadUInt(data, offset + 12, 4))
        End If

        ' Example: flag byte 1 gives sizeBytes 1, so the bytes {1, 20, 50} announce 20 packed
        ' bytes and 50 decoded bytes. Flag byte 3 gives sizeBytes 4 and a 9-byte header.
        Dim sizeBytes As Integer = If((data(offset) And 2) = 2, 4, 1)
        Dim value As UInteger = ReadUInt(data, offset + sizeBytes + 1, sizeBytes)
        ' The mask keeps sizeBytes bytes: 255 for width 1 (MaxValue >> 24) and all 32 bits for
        ' width 4. CInt throws OverflowException for a stored value above Integer.MaxValue.
        Return CInt(value And (UInteger.MaxValue >> ((4 - sizeBytes) * 8)))
    End Function

    ''' <summary>
    ''' Same two layouts as ReadDecodedLength, but this reads the first length field: the value at
    ''' offset + 8 under the marker layout, otherwise the field right after the flag byte. Its shift
    ''' of (4 - sizeBytes) &lt;&lt; 3 equals the multiply by 8 used in ReadDecodedLength.
    ''' </summary>
    Friend Shared Function ReadCompressedLength(ByVal data() As Byte, ByVal offset As Integer) As Integer
        If ReadUInt(data, offset, 4) = &H3952534EUI Then
            Return CInt(ReadUInt(data, offset + 8, 4))
        End If

        Dim sizeBytes As Integer = If((data(offset) And 2) = 2, 4, 1)
        Dim value As UInteger = ReadUInt(data, offset + 1, sizeBytes)
        Return CInt(value And (UInteger.MaxValue >> ((4 - sizeBytes) << 3)))
    End Function

    ''' <summary>
    ''' Rebuilds targetLength bytes from a stream of 32-bit little-endian control words, each
    ''' followed by the items it governs. Control bits are consumed from the low end. A 0 bit means
    ''' a literal byte copied from the stream; a 1 bit means a token that either copies earlier
    ''' output or writes a run of one byte value. sourceLength is used only to reject an empty
    ''' stream; the tokens themselves decide how far reading goes.
    ''' </summary>
    Friend Shared Sub DecodeLz(ByVal source() As Byte, ByVal sourceIndex As Integer, ByVal sourceLength As Integer, ByVal target() As Byte, ByVal targetIndex As Integer, ByVal targetLength As Integer)
        Dim readPos As Integer = sourceIndex
        Dim writePos As Integer = targetIndex
        Dim writeEnd As Integer = targetIndex + targetLength
        ' Output from safeEnd onward is finished by the byte-at-a-time tail loop, because the
        ' literal step always stores four bytes. While writePos is below writeEnd - 3, writePos +
        ' 3 still lies inside the target.
        Dim safeEnd As Integer = writeEnd - 3

        ' Refilling whenever flags equals 1 makes the highest set bit of each control word act as
        ' a marker: once shifts bring it down to bit 0, the word's control bits are spent.
        ' Starting at 1 forces the first control word to be read at once.
        Dim flags As UInteger = 1
        Dim distance As UInteger
        Dim word As UInteger
        Dim shortDistance As UInteger
        Dim count As Integer

        ' Empty input or empty output returns at once and leaves the target untouched.
        If (sourceLength = 0) Or (targetLength = 0) Then Exit Sub

        ' Outputs of 3 bytes or fewer skip the main loop. The first 4 stream bytes, the control
        ' word, are stepped over and the rest copied as is. For example, targetLength 3 gives
        ' safeEnd = targetIndex, so this branch copies 3 literal bytes.
        If writePos >= safeEnd Then
            readPos += 4
            While writePos < writeEnd
                target(writePos) = source(readPos)
                writePos += 1
                readPos += 1
            End While
            Exit Sub
        End If

        While True

            If flags = 1 Then
                flags = ReadUInt(source, readPos, 4)
                readPos += 4
            End If
            ' Reading 4 bytes ahead lets every token type be decoded from one value. Only the
            ' bytes a token actually uses advance readPos, but this read still needs 4 source
            ' bytes to exist at readPos.
            word = ReadUInt(source, readPos, 4)

            ' The low bits of word, written most significant first, select the token: 00 is a
            ' one-byte match, 01 and 10 are two-byte matches, 011 is three bytes, 0111 is a long
            ' match and 1111 is a fill run. The tests run in that order, so each later test
            ' assumes the earlier low bits were 1.
            If (flags And 1UI) = 1UI Then
                flags = flags >> 1

                If (word And 3UI) = 0 Then
                    ' One-byte match of exactly 3 bytes: the upper six bits of the byte give the
                    ' distance, up to 63. For example, byte 20 gives 20 >> 2 = 5 back.
                    shortDistance = (word And 255UI) >> 2
                    CopyBytes(target, CInt(writePos - shortDistance), target, writePos, 3)
                    writePos += 3
                    readPos += 1

                ElseIf (word And 2UI) = 0 Then
                    ' Two-byte match, again exactly 3 bytes long, with a 14-bit distance of up to
                    ' 16383.
                    shortDistance = (word And 65535UI) >> 2
                    CopyBytes(target, CInt(writePos - shortDistance), target, writePos, 3)
                    writePos += 3
                    readPos += 2

                ElseIf (word And 1UI) = 0 Then

                    ' Two-byte match with a 10-bit distance in bits 6 to 15 and a 4-bit length
                    ' field plus 3, so 3 to 18 bytes. Example: word 274 has low bits 10, distance
                    ' 274 >> 6 = 4 and length ((274 >> 2) And 15) + 3 = 7.
                    shortDistance = (word And 65535UI) >> 6
                    count = CInt(((word >> 2) And 15UI) + 3UI)
                    CopyBytes(target, CInt(writePos - shortDistance), target, writePos, count)
                    writePos += count
                    readPos += 2

                ElseIf (word And 4UI) = 0 Then

                    ' Three-byte match: a 16-bit distance from bits 8 to 23 and a length from bits
                    ' 3 to 7 plus 3, so 3 to 34 bytes.
                    shortDistance = (word And 16777215UI) >> 8
                    count = CInt(((word >> 3) And 31UI) + 3UI)
                    CopyBytes(target, CInt(writePos - shortDistance), target, writePos, count)
                    writePos += count
                    readPos += 3

                ElseIf (word And 8UI) = 0 Then
                    ' Four-byte match with a 17-bit distance from bits 15 to 31 and an 11-bit
                    ' length plus 3, so 3 to 2050 bytes. A zero distance field switches to a
                    ' 12-byte extended form that carries a full 32-bit length and distance after
                    ' the token word.
                    distance = word >> 15
                    If distance <> 0 Then
                        count = CInt(((word >> 4) And 2047UI) + 3UI)
                        readPos += 4
                    Else
                        count = CInt(ReadUInt(source, readPos + 4, 4))
                        distance = ReadUInt(source, readPos + 8, 4)
                        readPos += 12
                    End If
                    CopyBytes(target, CInt(writePos - distance), target, writePos, count)
                    writePos += count
                Else
                    ' Fill run: bits 16 to 23 give the byte and bits 4 to 15 the count, so repeats
                    ' of up to 4095 bytes fit a 3-byte token. A zero count means the real count is
                    ' the 32-bit value after those 3 bytes, which makes a 7-byte token.
                    Dim fillByte As Byte = CByte((word >> 16) And 255UI)
                    count = CInt((word >> 4) And 4095UI)

                    If count <> 0 Then
                        readPos += 3
                    Else
                        count = CInt(ReadUInt(source, readPos + 3, 4))
                        readPos += 7
                    End If
                    For fillIndex As Integer = 0 To count - 1
                        target(writePos) = fillByte
                        writePos += 1
                    Next
                End If

            Else

                ' Literal step. Four stream bytes are stored without condition, then writePos and
                ' readPos advance only by the number of literals the control bits call for, so any
                ' extra bytes written here are overwritten later. The safeEnd guard keeps this
                ' four-byte store in range.
                CopyBytes(source, readPos, target, writePos, 4)
                ' This branch runs only when bit 0 is clear, so count is even, and the halving
                ' chain finds the lowest set bit among bits 1 to 3. The literal count is the
                ' number of consecutive clear bits, capped at 4. Example: low nibble 4 (binary
                ' 0100) halves to 2 and then 1, giving distance 2, meaning two literals with a
                ' match marked by the next control bit.
                count = CInt(flags And 15UI)
                distance = 0

                If (count Mod 2) = 0 Then
                    count = count \ 2
                    If (count Mod 2) > 0 Then
                        distance = 1
                    Else
                        count = count \ 2
                        If (count Mod 2) > 0 Then
                            distance = 2
                        Else
                            If count = 0 Then
                                distance = 4
                            Else
                                distance = 3
                            End If
                        End If
                    End If

                End If

                writePos += CInt(distance)
                readPos += CInt(distance)
                ' Shifting by the literal count keeps flags aligned, so bit 0 again describes the
                ' next item in the stream.
                flags = flags >> CInt(distance)
                ' The switch to the tail loop is checked only after literal steps, once fewer than
                ' four output slots remain from writePos.
                If writePos >= safeEnd Then Exit While
            End If
        End While

        ' Tail: each remaining output byte is a literal copied one at a time, and each consumes
        ' one control bit.
        While (writePos < writeEnd)
            ' When the control word runs out here, the next 4-byte control word is stepped over
            ' without being read, and flags keeps only its top bit. That lets 31 more bytes pass
            ' before another word is skipped.
            If flags = 1 Then
                readPos += 4
                flags = &H80000000UI
            End If

            If 1 > targetIndex + targetLength - writePos Then
                Exit Sub
            End If

            target(writePos) = source(readPos)
            writePos += 1
            readPos += 1
            flags = flags >> 1
        End While
    End Sub

    ''' <summary>
    ''' Dispatches on the header layout and returns how many bytes it wrote into target from
    ''' targetIndex. It returns 0 for an empty payload or an unrecognised flag byte. The target must
    ''' already have room for the decoded length, which is how Decompress sizes it.
    ''' </summary>
    Friend Shared Function Unpack(ByVal source() As Byte, ByVal sourceIndex As Integer, ByVal target() As Byte, ByVal targetIndex As Integer) As Integer
        Dim packedLength As Integer = ReadCompressedLength(source, sourceIndex)
        Dim unpackedLength As Integer = ReadDecodedLength(source, sourceIndex)

        If unpackedLength = 0 Then
            Return 0
        End If

        ' Marker layout: a fixed 32-byte header with the method field at offset 16. A value of 1
        ' selects DecodeLz, and any other value selects a raw copy of the decoded length.
        If ReadUInt(source, sourceIndex, 4) = &H3952534EUI Then
            If ReadUInt(source, sourceIndex + 16, 4) <> 1 Then
                CopyBytes(source, sourceIndex + 32, target, targetIndex, unpackedLength)
            Else
                DecodeLz(source, sourceIndex + 32, packedLength, target, targetIndex, unpackedLength)
            End If
            Return unpackedLength
        End If

        ' The compact layout accepts only a flag byte that uses bits 0 and 1 alone. If any higher
        ' bit is set, control falls through to return 0 with nothing written. Bit 0 chooses LZ
        ' decoding over a raw copy, and bit 1 chooses 4-byte length fields.
        If (source(sourceIndex) And 252) = 0 Then
            Dim sizeBytes As Integer = If((source(sourceIndex) And 2) = 2, 4, 1)
            ' The header is the flag byte plus two length fields: 3 bytes for 1-byte lengths and 9
            ' bytes for 4-byte lengths, and the payload starts right after it.
            Dim headerLength As Integer = (2 * sizeBytes) + 1

            If (source(sourceIndex) And 1) = 1 Then
                DecodeLz(source, sourceIndex + headerLength, packedLength, target, targetIndex, unpackedLength)
            Else
                CopyBytes(source, sourceIndex + headerLength, target, targetIndex, unpackedLength)
            End If
            Return unpackedLength
        End If
        Return 0
    End Function
End Class
