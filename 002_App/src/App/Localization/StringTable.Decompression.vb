' Unpacks compressed byte blocks in two header layouts. One opens with a fixed four-byte magic
' value, keeps its sizes and a mode word at fixed offsets, and starts its data at byte 32. The
' other is compact: its first byte selects 1- or 4-byte size fields and marks the data as stored
' or compressed. DecompressInto reads the sizes through GetPayloadLength and GetOutputSize, then
' either copies the data or calls DecodeBlock. Decompress allocates the result before filling it.
' All numbers are little-endian.
Namespace App.Localization

    Partial Friend NotInheritable Class StringTable

        ''' <summary>
        ''' The array length comes from the header alone, and an output size of zero gives an empty
        ''' array.
        ''' </summary>
        Friend Shared Function Decompress(ByVal input As Byte()) As Byte()
            Dim output As Byte() = New Byte(GetOutputSize(input, 0) - 1) {}
            DecompressInto(input, 0, output, 0)
            Return output
        End Function

        ''' <summary>
        ''' Bytes 34 12 with count 2 give &amp;H1234, and any count outside 1 to 4 gives 0.
        ''' </summary>
        Friend Shared Function ReadLittleEndian(ByVal data As Byte(), ByVal offset As Integer, ByVal count As Integer) As UInteger
            Select Case count
                Case 4
                    Return CUInt(data(offset)) + (CUInt(data(offset + 1)) << 8) + (CUInt(data(offset + 2)) << 16) + (CUInt(data(offset + 3)) << 24)
                Case 3
                    Return CUInt(data(offset)) + (CUInt(data(offset + 1)) << 8) + (CUInt(data(offset + 2)) << 16)
                Case 2
                    Return CUInt(data(offset)) + (CUInt(data(offset + 1)) << 8)
                Case 1
                    Return CUInt(data(offset))
            End Select
            Return 0UI
        End Function

        ''' <summary>
        ''' Copies forward one byte at a time, so overlapping back-references repeat data: distance
        ''' 1 with length 4 writes the previous byte four times, which Array.Copy would not do.
        ''' </summary>
        Friend Shared Sub CopyBytes(ByVal source As Byte(), ByVal sourceOffset As Integer, ByVal target As Byte(), ByVal targetOffset As Integer, ByVal count As Integer)
            For index As Integer = 0 To count - 1
                target(targetOffset + index) = source(sourceOffset + index)
            Next
        End Sub

        ''' <summary>
        ''' In the compact layout, bit value 2 of the first byte selects 4-byte size fields,
        ''' otherwise 1-byte, and the output size follows the payload length; bytes 1, 20, 40 give
        ''' payload 20 and output 40.
        ''' </summary>
        Friend Shared Function GetOutputSize(ByVal data As Byte(), ByVal offset As Integer) As Integer
            If ReadLittleEndian(data, offset, 4) <> 961696590UI Then
                Dim width As Integer = If((data(offset) And 2) = 2, 4, 1)
                Dim value As UInteger = ReadLittleEndian(data, offset + width + 1, width)
                Return CInt(value And (&HFFFFFFFFUI >> ((4 - width) * 8)))
            End If
            Return CInt(ReadLittleEndian(data, offset + 12, 4))
        End Function

        Friend Shared Function GetPayloadLength(ByVal data As Byte(), ByVal offset As Integer) As Integer
            If ReadLittleEndian(data, offset, 4) <> 961696590UI Then
                Dim width As Integer = If((data(offset) And 2) = 2, 4, 1)
                Dim value As UInteger = ReadLittleEndian(data, offset + 1, width)
                Return CInt(value And (&HFFFFFFFFUI >> ((4 - width) * 8)))
            End If
            Return CInt(ReadLittleEndian(data, offset + 8, 4))
        End Function

        ''' <summary>
        ''' A 32-bit control word, fetched again whenever control has shifted down to exactly 1,
        ''' flags each item from the lowest bit: 1 means a back-reference or fill token, 0 means a
        ''' literal. payloadLength is only tested for zero.
        ''' </summary>
        Friend Shared Sub DecodeBlock(ByVal source As Byte(), ByVal sourceOffset As Integer, ByVal payloadLength As Integer, ByVal target As Byte(), ByVal targetOffset As Integer, ByVal outputLength As Integer)
            Dim readPos As Integer = sourceOffset
            Dim writePos As Integer = targetOffset
            Dim writeEnd As Integer = targetOffset + outputLength
            ' Literal steps always write four bytes, so the main loop stops short of the last
            ' three output bytes, and the tail loop finishes them one at a time.
            Dim literalLimit As Integer = writeEnd - 3
            Dim control As UInteger = 1UI
            If payloadLength = 0 OrElse outputLength = 0 Then
                Return
            End If
            ' With three or fewer output bytes, the control word is skipped and the rest is copied
            ' verbatim.
            If writePos >= literalLimit Then
                readPos += 4
                While writePos < writeEnd
                    target(writePos) = source(readPos)
                    writePos += 1
                    readPos += 1
                End While
                Return
            End If
            Do
                If control = 1UI Then
                    control = ReadLittleEndian(source, readPos, 4)
                    readPos += 4
                End If
                Dim token As UInteger = ReadLittleEndian(source, readPos, 4)
                If (control And 1UI) = 1UI Then
                    control >>= 1
                    Dim distance As UInteger
                    ' Low bits 00 mean a one-byte token with length 3 and a distance equal to the
                    ' byte shifted right by 2, so &H14 copies from 5 bytes back.
                    If (token And 3UI) = 0UI Then
                        distance = (token And 255UI) >> 2
                        CopyBytes(target, writePos - CInt(distance), target, writePos, 3)
                        writePos += 3
                        readPos += 1
                    ElseIf (token And 2UI) = 0UI Then
                        distance = (token And 65535UI) >> 2
                        CopyBytes(target, writePos - CInt(distance), target, writePos, 3)
                        writePos += 3
                        readPos += 2
                    Else
                        Dim length As UInteger
                        ' Low bits 10 take the length from bits 2 to 5 plus 3 and the distance
                        ' from bits 6 to 15, so &H0046 gives length 4 and distance 1.
                        If (token And 1UI) = 0UI Then
                            distance = (token And 65535UI) >> 6
                            length = ((token >> 2) And 15UI) + 3UI
                            CopyBytes(target, writePos - CInt(distance), target, writePos, CInt(length))
                            writePos += CInt(length)
                            readPos += 2
                        ElseIf (token And 4UI) = 0UI Then
                            distance = (token And 16777215UI) >> 8
                            length = ((token >> 3) And 31UI) + 3UI
                            CopyBytes(target, writePos - CInt(distance), target, writePos, CInt(length))
                            writePos += CInt(length)
                            readPos += 3
                        ElseIf (token And 8UI) = 0UI Then
                            distance = token >> 15
                            If distance <> 0UI Then
                                length = ((token >> 4) And 2047UI) + 3UI
                                readPos += 4
                            Else
                                length = ReadLittleEndian(source, readPos + 4, 4)
                                distance = ReadLittleEndian(source, readPos + 8, 4)
                                readPos += 12
                            End If
                            CopyBytes(target, writePos - CInt(distance), target, writePos, CInt(length))
                            writePos += CInt(length)
                        Else
                            Dim fillByte As Byte = CByte((token >> 16) And 255UI)
                            length = (token >> 4) And 4095UI
                            If length <> 0UI Then
                                readPos += 3
                            Else
                                length = ReadLittleEndian(source, readPos + 3, 4)
                                readPos += 7
                            End If
                            For fillIndex As Long = 0 To CLng(length) - 1
                                target(writePos) = fillByte
                                writePos += 1
                            Next
                        End If
                    End If
                Else
                    ' advance counts the consecutive literal flags from bit 0, capped at 4, and
                    ' any bytes copied past it are overwritten later; a low nibble of 1000 gives
                    ' 3.
                    CopyBytes(source, readPos, target, writePos, 4)
                    Dim bits As Integer = CInt(control And 15UI)
                    Dim advance As Integer = 0
                    If bits Mod 2 = 0 Then
                        bits \= 2
                        If bits Mod 2 > 0 Then
                            advance = 1
                        Else
                            bits \= 2
                            advance = If(bits Mod 2 > 0, 2, If(bits = 0, 4, 3))
                        End If
                    End If
                    writePos += advance
                    readPos += advance
                    control >>= advance
                    If writePos >= literalLimit Then
                        Exit Do
                    End If
                End If
            Loop
            ' Tail bytes are treated as literals whatever the flags say. When control reaches 1,
            ' the control word is skipped unread and control is reset so that 31 shifts pass
            ' before the next skip.
            While writePos < writeEnd
                If control = 1UI Then
                    readPos += 4
                    control = 2147483648UI
                End If
                If 1 > targetOffset + outputLength - writePos Then
                    Return
                End If
                target(writePos) = source(readPos)
                writePos += 1
                readPos += 1
                control >>= 1
            End While
        End Sub

        ''' <summary>
        ''' Returns the number of bytes written: the output size, or 0 for a zero size or for a
        ''' compact flag byte with bits above the low two set, in which case target is left
        ''' untouched.
        ''' </summary>
        Friend Shared Function DecompressInto(ByVal source As Byte(), ByVal sourceOffset As Integer, ByVal target As Byte(), ByVal targetOffset As Integer) As Integer
            Dim payloadLength As Integer = GetPayloadLength(source, sourceOffset)
            Dim outputLength As Integer = GetOutputSize(source, sourceOffset)
            If outputLength = 0 Then
                Return 0
            End If
            If ReadLittleEndian(source, sourceOffset, 4) = 961696590UI Then
                ' Only a value of 1 in the word at offset 16 means the data is compressed.
                If ReadLittleEndian(source, sourceOffset + 16, 4) <> 1UI Then
                    CopyBytes(source, sourceOffset + 32, target, targetOffset, outputLength)
                Else
                    DecodeBlock(source, sourceOffset + 32, payloadLength, target, targetOffset, outputLength)
                End If
                Return outputLength
            End If
            If (source(sourceOffset) And 252) = 0 Then
                Dim width As Integer = If((source(sourceOffset) And 2) = 2, 4, 1)
                ' The compact header is the flag byte plus two size fields, so it is 3 bytes for
                ' width 1 and 9 for width 4.
                Dim headerLength As Integer = 2 * width + 1
                If (source(sourceOffset) And 1) = 1 Then
                    DecodeBlock(source, sourceOffset + headerLength, payloadLength, target, targetOffset, outputLength)
                Else
                    CopyBytes(source, sourceOffset + headerLength, target, targetOffset, outputLength)
                End If
                Return outputLength
            End If
            Return 0
        End Function

    End Class

End Namespace
