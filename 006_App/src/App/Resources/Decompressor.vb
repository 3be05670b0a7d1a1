' Unpacks a byte buffer that starts with one of two headers. The short header begins with a flag
' byte that picks 1- or 4-byte size fields and a stored or packed payload. The long, 32-byte
' header is recognized by a fixed 4-byte marker at its start. Decompress sizes the output from the
' header and passes it to DecompressInto, which reads the header fields again and then either
' copies the payload or runs DecodeBlock. DecodeBlock walks 32-bit control words whose bits say,
' one item at a time, whether output comes from literal bytes or from output already written.
Namespace App.Resources
    Friend NotInheritable Class Decompressor

        ''' <summary>
        ''' A zero length from the header gives an empty array, since ReDim with upper bound -1
        ''' allocates no elements, and DecompressInto then returns at once.
        ''' </summary>
        Friend Shared Function Decompress(ByVal data As Byte()) As Byte()
            Dim output As Byte()
            ReDim output(GetOutputLength(data, 0) - 1)
            DecompressInto(data, 0, output, 0)
            Return output
        End Function

        ''' <summary>
        ''' Builds the value from count bytes, lowest byte first, so bytes 34 12 with count 2 give
        ''' &amp;H1234. Any count outside 1 to 4 yields 0.
        ''' </summary>
        Friend Shared Function ReadLittleEndian(ByVal data As Byte(), ByVal offset As Integer, ByVal count As Integer) As UInteger
            Select Case count
                Case 4 : Return CUInt(CUInt(data(offset)) + CUInt(data(offset + 1)) * 256 + CUInt(data(offset + 2)) * 65536 + CUInt(data(offset + 3)) * 16777216)
                Case 3 : Return CUInt(CUInt(data(offset)) + CUInt(data(offset + 1)) * 256 + CUInt(data(offset + 2)) * 65536)
                Case 2 : Return CUInt(CUInt(data(offset)) + CUInt(data(offset + 1)) * 256)
                Case 1 : Return CUInt(data(offset))
            End Select
            Return CUInt(0)
        End Function

        ''' <summary>
        ''' Copies forward one byte at a time, so a back-reference that overlaps its own destination
        ''' repeats bytes it has just written. With distance 1 and count 3, the previous byte is
        ''' written three times. Array.Copy treats overlap as if the source were saved first, so it
        ''' would not give this result.
        ''' </summary>
        Friend Shared Sub CopyBytes(ByVal source As Byte(), ByVal sourceIndex As Integer, ByVal destination As Byte(), ByVal destinationIndex As Integer, ByVal count As Integer)
            Dim i As Integer
            For i = 0 To count - 1
                destination(destinationIndex + i) = source(sourceIndex + i)
            Next
        End Sub

        ''' <summary>
        ''' Without the marker, the flag bit with value 2 sets the field width, and the length field
        ''' follows the flag byte and the first field: at offset+2 for width 1, or offset+5 for
        ''' width 4. The mask keeps the value to the width read, &amp;HFF for width 1. With the
        ''' marker, the length is the 4-byte field at offset+12.
        ''' </summary>
        Friend Shared Function GetOutputLength(ByVal data As Byte(), ByVal offset As Integer) As Integer
            If ReadLittleEndian(data, offset, 4) <> CUInt(961696590) Then
                Dim sizeBytes As Integer = If((data(offset) And 2) = 2, 4, 1)
                Dim value As UInteger = ReadLittleEndian(data, offset + sizeBytes + 1, sizeBytes)
                Return CInt(value And (UInteger.MaxValue >> ((4 - sizeBytes) * 8)))
            End If
            Return CInt(ReadLittleEndian(data, offset + 12, 4))
        End Function

        ''' <summary>
        ''' Reads the field just after the flag byte, or the one at offset+8 under the marker
        ''' header. DecodeBlock only tests the result for zero, and writes nothing when it is zero.
        ''' </summary>
        Friend Shared Function GetWindowBits(ByVal data As Byte(), ByVal offset As Integer) As Integer
            If ReadLittleEndian(data, offset, 4) <> CUInt(961696590) Then
                Dim sizeBytes As Integer = If((data(offset) And 2) = 2, 4, 1)
                Dim value As UInteger = ReadLittleEndian(data, offset + 1, sizeBytes)
                Return CInt(value And (UInteger.MaxValue >> ((4 - sizeBytes) * 8)))
            End If
            Return CInt(ReadLittleEndian(data, offset + 8, 4))
        End Function

        ''' <summary>
        ''' Fills output(outputOffset) through output(outputOffset + length - 1). A set control bit
        ''' means a reference or fill item coded in the next 1 to 12 source bytes. A clear bit means
        ''' a literal.
        ''' </summary>
        Friend Shared Sub DecodeBlock(ByVal data As Byte(), ByVal offset As Integer, ByVal windowBits As Integer, ByVal output As Byte(), ByVal outputOffset As Integer, ByVal length As Integer)
            Dim srcPos As Integer = offset
            Dim dstPos As Integer = outputOffset
            Dim dstEnd As Integer = outputOffset + length
            ' Below dstLimit, a 4-byte literal copy at dstPos ends at or before dstEnd.
            Dim dstLimit As Integer = dstEnd - 3
            ' Starting at 1 forces a control word to load on the first pass. Each item shifts out
            ' one bit, and when only 1 remains the next 4 source bytes become the new word.
            Dim control As UInteger = 1UI

            If windowBits = 0 OrElse length = 0 Then
                Return
            End If

            ' With three or fewer bytes wanted, the control word is skipped and the bytes are
            ' copied straight as literals.
            If dstPos >= dstLimit Then
                srcPos += 4
                While dstPos < dstEnd
                    output(dstPos) = data(srcPos)
                    dstPos += 1
                    srcPos += 1
                End While
                Return
            End If

            While True
                If control = 1UI Then
                    control = ReadLittleEndian(data, srcPos, 4)
                    srcPos += 4
                End If

                ' Reads four bytes even when the item uses fewer. The low bits choose the item's
                ' form, and srcPos then advances only by the bytes that form uses.
                Dim fetch As UInteger = ReadLittleEndian(data, srcPos, 4)
                If (control And 1UI) = 1UI Then
                    control >>= 1
                    ' Bit-0 is pack bit
                    Dim distance As UInteger
                    ' Low bits 00 mean a 1-byte item: distance is the byte shifted right by 2 (0
                    ' to 63), and 3 bytes are copied. Byte &H14 copies 3 bytes from 5 back.
                    If (fetch And 3UI) = 0UI Then
                        distance = (fetch And &HFFUI) >> 2
                        CopyBytes(output, dstPos - CInt(distance), output, dstPos, 3)
                        dstPos += 3
                        srcPos += 1
                    ElseIf (fetch And 2UI) = 0UI Then
                        distance = (fetch And &HFFFFUI) >> 2
                        CopyBytes(output, dstPos - CInt(distance), output, dstPos, 3)
                        dstPos += 3
                        srcPos += 2
                    Else
                        Dim matchLength As UInteger
                        ' Low bits 10 mean a 2-byte item: bits 2-5 plus 3 give a length of 3 to
                        ' 18, and bits 6-15 give the distance.
                        If (fetch And 1UI) = 0UI Then
                            distance = (fetch And &HFFFFUI) >> 6
                            matchLength = ((fetch >> 2) And &HFUI) + 3UI
                            CopyBytes(output, dstPos - CInt(distance), output, dstPos, CInt(matchLength))
                            dstPos += CInt(matchLength)
                            srcPos += 2
                        ElseIf (fetch And 4UI) = 0UI Then
                            distance = (fetch And &HFFFFFFUI) >> 8
                            matchLength = ((fetch >> 3) And &H1FUI) + 3UI
                            CopyBytes(output, dstPos - CInt(distance), output, dstPos, CInt(matchLength))
                            dstPos += CInt(matchLength)
                            srcPos += 3
                        ElseIf (fetch And 8UI) = 0UI Then
                            distance = fetch >> 15
                            If distance <> 0UI Then
                                matchLength = ((fetch >> 4) And &H7FFUI) + 3UI
                                srcPos += 4
                            Else
                                matchLength = ReadLittleEndian(data, srcPos + 4, 4)
                                distance = ReadLittleEndian(data, srcPos + 8, 4)
                                srcPos += 12
                            End If
                            CopyBytes(output, dstPos - CInt(distance), output, dstPos, CInt(matchLength))
                            dstPos += CInt(matchLength)
                        Else
                            ' Low bits 1111 mean a fill that repeats the byte in bits 16-23. A
                            ' non-zero 12-bit count makes a 3-byte item; a zero count means a
                            ' 4-byte count follows at srcPos+3, making 7 bytes in all.
                            Dim fillByte As Byte = CByte((fetch >> 16) And &HFFUI)
                            matchLength = (fetch >> 4) And &HFFFUI
                            If matchLength <> 0UI Then
                                srcPos += 3
                            Else
                                matchLength = ReadLittleEndian(data, srcPos + 3, 4)
                                srcPos += 7
                            End If
                            For k As Long = 0 To CLng(matchLength) - 1
                                output(dstPos) = fillByte
                                dstPos += 1
                            Next
                        End If
                    End If

                Else
                    ' Uncompressed
                    CopyBytes(data, srcPos, output, dstPos, 4)
                    ' Four bytes were copied, but only the run of clear low control bits counts as
                    ' literals, capped at 4. Low bits 1000 give 3 literals, and 0000 gives 4.
                    ' Positions past skip are written again later.
                    Dim bits As Integer = CInt(control And 15UI)
                    Dim skip As Integer = 0
                    If bits Mod 2 = 0 Then
                        bits \= 2
                        If bits Mod 2 > 0 Then
                            skip = 1
                        Else
                            bits \= 2
                            skip = If(bits Mod 2 > 0, 2, If(bits = 0, 4, 3))
                        End If
                    End If
                    dstPos += skip
                    srcPos += skip
                    control >>= skip
                    ' Near the end, the loop is left so that no 4-byte copy can pass dstEnd. The
                    ' tail below copies the rest one byte at a time.
                    If dstPos >= dstLimit Then Exit While
                End If

            End While

            ' The tail treats each remaining item as a literal. At a spent control word it skips
            ' that word's 4 bytes and sets only bit 31, so 31 literals pass before the next word
            ' is skipped.
            While dstPos < dstEnd
                If control = 1UI Then
                    srcPos += 4
                    control = &H80000000UI
                End If
                If 1 > outputOffset + length - dstPos Then Return
                output(dstPos) = data(srcPos)
                dstPos += 1
                srcPos += 1
                control >>= 1
            End While
        End Sub

        ''' <summary>
        ''' Returns the number of bytes written: the header's length, or 0 when that length is zero
        ''' or the flag byte is rejected.
        ''' </summary>
        Friend Shared Function DecompressInto(ByVal data As Byte(), ByVal offset As Integer, ByVal output As Byte(), ByVal outputOffset As Integer) As Integer
            Dim windowBits As Integer = GetWindowBits(data, offset)
            Dim length As Integer = GetOutputLength(data, offset)
            If length = 0 Then Return 0
            If ReadLittleEndian(data, offset, 4) = CUInt(961696590) Then
                ' Under the marker header, a value of 1 in the field at offset+16 selects
                ' DecodeBlock. Any other value copies the payload stored from offset+32.
                If ReadLittleEndian(data, offset + 16, 4) <> CUInt(1) Then
                    CopyBytes(data, offset + 32, output, outputOffset, length)
                Else
                    DecodeBlock(data, offset + 32, windowBits, output, outputOffset, length)
                End If
                Return length
            End If
            ' Any flag bit above the low two rejects the buffer.
            If (data(offset) And &HFC) <> 0 Then Return 0
            Dim sizeBytes As Integer = If((data(offset) And 2) = 2, 4, 1)
            ' The header is the flag byte plus two size fields: 3 bytes with 1-byte fields, 9
            ' bytes with 4-byte fields. The flag bit with value 1 then chooses a packed or a
            ' stored payload.
            Dim headerLength As Integer = 2 * sizeBytes + 1
            If (data(offset) And 1) = 1 Then
                DecodeBlock(data, offset + headerLength, windowBits, output, outputOffset, length)
            Else
                CopyBytes(data, offset + headerLength, output, outputOffset, length)
            End If
            Return length
        End Function
    End Class
End Namespace
