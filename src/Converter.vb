Imports System.IO

Public Class Converter
    Public Shared Sub Convert(ByVal filename As String, ByVal formatTo As String, ByVal output As String)
        Dim buffer As Byte() = File.ReadAllBytes(filename)

        ' A save with data past 0x80000 is kept whole, To512Ko included.
        buffer = Converter.TrimForEZ5(buffer)

        If formatTo = "R4" Then
            buffer = Converter.To512Ko(buffer)
        End If

        If formatTo = "DSLINKER" Or formatTo = "G6" Then
            If buffer.Length <= 262144 Then
                buffer = Converter.To256Ko(buffer) '256 Ko
            Else
                buffer = Converter.To512Ko(buffer) '512 Ko
            End If
        End If

        File.WriteAllBytes(output & "\" & Path.GetFileNameWithoutExtension(filename) & Form1.tabExt(formatTo), buffer)
    End Sub

    Private Shared Function To256Ko(ByRef buffer As Byte()) As Byte()
        Dim rtnBuffer(262143) As Byte
        Dim j As Integer

        For i = 0 To buffer.Length - 1
            rtnBuffer(i) = buffer(i)
        Next
        For j = buffer.Length To 262143
            rtnBuffer(j) = &HFF
        Next

        Return rtnBuffer
    End Function

    Private Shared Function To512Ko(ByRef buffer As Byte()) As Byte()
        Dim rtnBuffer(Math.Max(buffer.Length, 524288) - 1) As Byte
        Dim j As Integer

        For i = 0 To buffer.Length - 1
            rtnBuffer(i) = buffer(i)
        Next
        For j = buffer.Length To 524287
            rtnBuffer(j) = &HFF
        Next

        Return rtnBuffer
    End Function

    ''' <summary>
    ''' Drops the trailing run of the file's last byte value, then rounds the kept length up to the
    ''' next of the sizes and refills the gap with that byte. Example: last differing byte at
    ''' 0x1234 gives an 8 KB (0x2000) result.
    ''' </summary>
    Private Shared Function TrimForEZ5(ByRef buffer As Byte()) As Byte()
        Dim padder As Byte = buffer(buffer.Length - 1)
        Dim offset As Integer = 0
        Dim sizes As Integer() = {&H200, &H2000, &H8000, &H10000, &H40000, &H80000, buffer.Length}

        ' If every byte equals padder, offset stays 0 and the result is 0x200 bytes of it.
        For i = buffer.Length - 1 To 0 Step -1
            If Not buffer(i) = padder Then
                offset = i
                Exit For
            End If
        Next

        Dim sizeIndex As Integer = 0

        While offset >= sizes(sizeIndex)
            sizeIndex += 1
        End While

        Dim trimmedBuffer(sizes(sizeIndex) - 1) As Byte

        For j = 0 To offset
            trimmedBuffer(j) = buffer(j)
        Next
        For j = offset + 1 To sizes(sizeIndex) - 1
            trimmedBuffer(j) = padder
        Next

        Return trimmedBuffer
    End Function
End Class
