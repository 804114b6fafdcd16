''' <summary>
''' Tests Converter.Convert by writing a synthetic save to a fresh temp folder, converting it in
''' place and reading back the named output. Run builds the data and asserts that the kept prefix is
''' unchanged. Each test then checks the output length and, with Filled, the byte that fills the
''' tail.
''' </summary>
Public Class ConverterTests
    ' Converts a save of data up to lastData, then padder; checks the name and the data kept.
    Private Shared Function Run(lastData As Integer, length As Integer, padder As Byte, format As String, name As String) As Byte()
        Dim save(length - 1) As Byte
        For i = 0 To length - 1
            ' Bytes 0 to lastData cycle through 1 to 7, so none is zero, and the rest are padder;
            ' for example, lastData &H1234 with length &H3000 gives &H1235 data bytes, then &H1DCB
            ' padder bytes.
            save(i) = If(i <= lastData, CByte(i Mod 7 + 1), padder)
        Next
        Dim folder = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
        File.WriteAllBytes(Path.Combine(folder, "game.bin"), save)
        Converter.Convert(Path.Combine(folder, "game.bin"), format, folder)
        Dim result = File.ReadAllBytes(Path.Combine(folder, name))
        Assert.Equal(save.Take(lastData + 1), result.Take(lastData + 1))
        Return result
    End Function

    Private Shared Function Filled(result As Byte(), start As Integer, value As Byte) As Boolean
        Return result.Skip(start).All(Function(b) b = value)
    End Function

    <Fact>
    Public Sub EZ5KeepsTheTrimmedSave()
        Dim result = Run(&H1234, &H3000, 0, "EZ5", "game.sav")
        Assert.Equal(&H2000, result.Length)
        Assert.True(Filled(result, &H1235, 0))
    End Sub

    <Fact>
    Public Sub R4PadsTheTrimmedSaveTo512Ko()
        Dim result = Run(&H1234, &H3000, 0, "R4", "game.sav")
        Assert.Equal(&H80000, result.Length)
        Assert.True(Filled(result, &H2000, &HFF))
        ' A kept part of &H80001 bytes is over &H80000, so here the expected length is &H90000.
        Assert.Equal(&H90000, Run(&H80000, &H90000, 0, "R4", "game.sav").Length)
    End Sub

    <Fact>
    Public Sub G6PadsTo256KoWhenTheTrimmedSaveFits()
        Dim result = Run(&H1234, &H3000, 0, "G6", "game.0")
        Assert.Equal(&H40000, result.Length)
        Assert.True(Filled(result, &H2000, &HFF))
    End Sub

    <Fact>
    Public Sub DSLinkerTakes512KoPast256Ko()
        ' Data ending at &H3FFFF fits in exactly &H40000 bytes; one more data byte, ending at
        ' &H40000, moves the expected length to &H80000.
        Assert.Equal(&H40000, Run(&H3FFFF, &H50000, 0, "DSLINKER", "game.sav").Length)
        Assert.Equal(&H80000, Run(&H40000, &H50000, 0, "DSLINKER", "game.sav").Length)
    End Sub

    <Fact>
    Public Sub TrimRoundsUpAtASizeBoundaryAndFillsWithTheLastByte()
        Assert.Equal(&H2000, Run(&H1FFF, &H3000, &HAA, "EZ5", "game.sav").Length)
        Dim result = Run(&H2000, &H3000, &HAA, "EZ5", "game.sav")
        Assert.Equal(&H8000, result.Length)
        Assert.True(Filled(result, &H2001, &HAA))
    End Sub
End Class
