Namespace App.Localization
Partial Friend NotInheritable Class StringTable

    ''' <summary>
    ''' Each method's name repeats its offset. If an offset moves, rename the method too so callers
    ''' keep finding the right slice. Every call decodes again and returns a new string; nothing is
    ''' cached.
    ''' </summary>
    Friend Shared Function DecodeTextAt70212() As String
        ' The second argument is the start offset and the third is a byte count, not a character
        ' count. How many characters 26 bytes produce depends on TextEncoding.
        Return TextEncoding.GetString(Data, 70212, 26)
    End Function

    ''' <summary>
    ''' Reads bytes 69926 through 69947. The next slice in this file starts at 70212, so 264 bytes
    ''' lie unread between the two.
    ''' </summary>
    Friend Shared Function DecodeTextAt69926() As String
        Return TextEncoding.GetString(Data, 69926, 22)
    End Function

    ''' <summary>
    ''' Every offset and byte count in this file is even, as 69522 and 18 are here. New values
    ''' should stay even to keep that pattern.
    ''' </summary>
    Friend Shared Function DecodeTextAt69522() As String
        Return TextEncoding.GetString(Data, 69522, 18)
    End Function

    ''' <summary>
    ''' All these methods read the same Shared Data array through the same TextEncoding, so changing
    ''' either one changes every slice at once.
    ''' </summary>
    Friend Shared Function DecodeTextAt67344() As String
        Return TextEncoding.GetString(Data, 67344, 16)
    End Function

    ''' <summary>
    ''' 66276 + 14 = 66290. At 14 bytes this is the shortest slice in the file.
    ''' </summary>
    Friend Shared Function DecodeTextAt66276() As String
        Return TextEncoding.GetString(Data, 66276, 14)
    End Function

    Friend Shared Function DecodeTextAt65846() As String
        Return TextEncoding.GetString(Data, 65846, 26)
    End Function

    Friend Shared Function DecodeTextAt59456() As String
        Return TextEncoding.GetString(Data, 59456, 24)
    End Function

    ''' <summary>
    ''' Methods are not in offset order. This one reads 11786 through 11807 but sits between slices
    ''' near 59456 and 64752, so find a slice's neighbours by offset value, not by position in the
    ''' file.
    ''' </summary>
    Friend Shared Function DecodeTextAt11786() As String
        Return TextEncoding.GetString(Data, 11786, 22)
    End Function

    Friend Shared Function DecodeTextAt64752() As String
        Return TextEncoding.GetString(Data, 64752, 22)
    End Function

    Friend Shared Function DecodeTextAt10800() As String
        Return TextEncoding.GetString(Data, 10800, 22)
    End Function

    Friend Shared Function DecodeTextAt1382() As String
        Return TextEncoding.GetString(Data, 1382, 20)
    End Function

    ''' <summary>
    ''' The next slice by offset starts at 64752, which leaves 1060 bytes after this one that no
    ''' method here reads.
    ''' </summary>
    Friend Shared Function DecodeTextAt63378() As String
        ' This is the longest slice in the table, spanning bytes 63378 through 63691.
        Return TextEncoding.GetString(Data, 63378, 314)
    End Function

    Friend Shared Function DecodeTextAt58534() As String
        Return TextEncoding.GetString(Data, 58534, 50)
    End Function

    Friend Shared Function DecodeTextAt57874() As String
        Return TextEncoding.GetString(Data, 57874, 20)
    End Function

    Friend Shared Function DecodeTextAt57540() As String
        Return TextEncoding.GetString(Data, 57540, 20)
    End Function

    Friend Shared Function DecodeTextAt57384() As String
        Return TextEncoding.GetString(Data, 57384, 18)
    End Function

    Friend Shared Function DecodeTextAt56952() As String
        Return TextEncoding.GetString(Data, 56952, 22)
    End Function

    Friend Shared Function DecodeTextAt56676() As String
        Return TextEncoding.GetString(Data, 56676, 36)
    End Function

    ''' <summary>
    ''' 74796 + 36 = 74832 is the highest end reached by any method here. Data must hold at least
    ''' 74832 bytes for this call to read its full slice.
    ''' </summary>
    Friend Shared Function DecodeTextAt74796() As String
        Return TextEncoding.GetString(Data, 74796, 36)
    End Function

    Friend Shared Function DecodeTextAt28472() As String
        Return TextEncoding.GetString(Data, 28472, 34)
    End Function

    Friend Shared Function DecodeTextAt55040() As String
        Return TextEncoding.GetString(Data, 55040, 20)
    End Function

    ''' <summary>
    ''' Reads 73188 through 73207. DecodeTextAt73086 ends at 73133 and DecodeTextAt73244 starts at
    ''' 73244, so this slice has 54 free bytes before it and 36 after.
    ''' </summary>
    Friend Shared Function DecodeTextAt73188() As String
        Return TextEncoding.GetString(Data, 73188, 20)
    End Function

    Friend Shared Function DecodeTextAt54100() As String
        Return TextEncoding.GetString(Data, 54100, 16)
    End Function

    Friend Shared Function DecodeTextAt26940() As String
        Return TextEncoding.GetString(Data, 26940, 26)
    End Function

    Friend Shared Function DecodeTextAt53412() As String
        Return TextEncoding.GetString(Data, 53412, 26)
    End Function

    Friend Shared Function DecodeTextAt52884() As String
        Return TextEncoding.GetString(Data, 52884, 24)
    End Function

    Friend Shared Function DecodeTextAt51652() As String
        Return TextEncoding.GetString(Data, 51652, 20)
    End Function

    Friend Shared Function DecodeTextAt51348() As String
        Return TextEncoding.GetString(Data, 51348, 32)
    End Function

    Friend Shared Function DecodeTextAt23898() As String
        Return TextEncoding.GetString(Data, 23898, 48)
    End Function

    ''' <summary>
    ''' At 78 bytes this is the second-longest slice, after the 314-byte one at 63378.
    ''' </summary>
    Friend Shared Function DecodeTextAt50238() As String
        Return TextEncoding.GetString(Data, 50238, 78)
    End Function

    Friend Shared Function DecodeTextAt21608() As String
        Return TextEncoding.GetString(Data, 21608, 38)
    End Function

    ''' <summary>
    ''' This slice ends exactly at 21112, where DecodeTextAt21112 begins. Lengthening it would make
    ''' it overlap that text.
    ''' </summary>
    Friend Shared Function DecodeTextAt21074() As String
        Return TextEncoding.GetString(Data, 21074, 38)
    End Function

    Friend Shared Function DecodeTextAt19580() As String
        Return TextEncoding.GetString(Data, 19580, 46)
    End Function

    ''' <summary>
    ''' Covers 57110 through 57165, between the slice ending at 56973 and the one starting at 57384.
    ''' There are 136 free bytes below it and 218 above.
    ''' </summary>
    Friend Shared Function DecodeTextAt57110() As String
        Return TextEncoding.GetString(Data, 57110, 56)
    End Function

    Friend Shared Function DecodeTextAt8154() As String
        Return TextEncoding.GetString(Data, 8154, 20)
    End Function

    Friend Shared Function DecodeTextAt7866() As String
        Return TextEncoding.GetString(Data, 7866, 30)
    End Function

    ''' <summary>
    ''' 55210 + 32 = 55242. The slice at 55040 ends at 55059, leaving a 150-byte gap below this one.
    ''' </summary>
    Friend Shared Function DecodeTextAt55210() As String
        Return TextEncoding.GetString(Data, 55210, 32)
    End Function

    Friend Shared Function DecodeTextAt6792() As String
        Return TextEncoding.GetString(Data, 6792, 28)
    End Function

    Friend Shared Function DecodeTextAt5988() As String
        Return TextEncoding.GetString(Data, 5988, 36)
    End Function

    Friend Shared Function DecodeTextAt27654() As String
        Return TextEncoding.GetString(Data, 27654, 30)
    End Function

    Friend Shared Function DecodeTextAt4602() As String
        Return TextEncoding.GetString(Data, 4602, 30)
    End Function

    ''' <summary>
    ''' Reads 3862 through 3881. The nearest neighbours are the slice ending at 3201 and the one
    ''' starting at 4602.
    ''' </summary>
    Friend Shared Function DecodeTextAt3862() As String
        Return TextEncoding.GetString(Data, 3862, 20)
    End Function

    Friend Shared Function DecodeTextAt52170() As String
        Return TextEncoding.GetString(Data, 52170, 38)
    End Function

    Friend Shared Function DecodeTextAt3180() As String
        Return TextEncoding.GetString(Data, 3180, 22)
    End Function

    Friend Shared Function DecodeTextAt2200() As String
        Return TextEncoding.GetString(Data, 2200, 36)
    End Function

    Friend Shared Function DecodeTextAt50702() As String
        Return TextEncoding.GetString(Data, 50702, 36)
    End Function

    Friend Shared Function DecodeTextAt1160() As String
        Return TextEncoding.GetString(Data, 1160, 24)
    End Function

    Friend Shared Function DecodeTextAt638() As String
        Return TextEncoding.GetString(Data, 638, 28)
    End Function

    Friend Shared Function DecodeTextAt314() As String
        Return TextEncoding.GetString(Data, 314, 18)
    End Function

    ''' <summary>
    ''' The slice at offset 0 reads bytes 0 through 19. The next offset in use is 314, so no method
    ''' here reads bytes 20 through 313.
    ''' </summary>
    Friend Shared Function DecodeTextAt0() As String
        Return TextEncoding.GetString(Data, 0, 20)
    End Function

    ''' <summary>
    ''' This slice covers 74742 + 54 = 74796, which is the start of DecodeTextAt74796. The two must
    ''' not grow into each other.
    ''' </summary>
    Friend Shared Function DecodeTextAt74742() As String
        Return TextEncoding.GetString(Data, 74742, 54)
    End Function

    ''' <summary>
    ''' Starts exactly where DecodeTextAt21074 stops (21074 + 38 = 21112). Moving this start earlier
    ''' would make the two slices share bytes.
    ''' </summary>
    Friend Shared Function DecodeTextAt21112() As String
        Return TextEncoding.GetString(Data, 21112, 32)
    End Function

    ''' <summary>
    ''' Ends at 73265. The next slice by offset starts at 74742, a gap of 1476 bytes.
    ''' </summary>
    Friend Shared Function DecodeTextAt73244() As String
        Return TextEncoding.GetString(Data, 73244, 22)
    End Function

    Friend Shared Function DecodeTextAt73086() As String
        Return TextEncoding.GetString(Data, 73086, 48)
    End Function

    ''' <summary>
    ''' Reads 72330 through 72403. At 74 bytes it is the third-longest slice, after the ones of 314
    ''' and 78 bytes.
    ''' </summary>
    Friend Shared Function DecodeTextAt72330() As String
        Return TextEncoding.GetString(Data, 72330, 74)
    End Function

End Class
End Namespace
