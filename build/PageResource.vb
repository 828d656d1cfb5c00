Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions

''' <summary>
''' Makes the Win32 string resource (type 0xEBB, name 101) from which the page class reads its
''' static markup: PageResource DESIGNER MARKUP OUTPUT. MARKUP holds the pieces in order, each under
''' a line that starts with "####"; each piece's offset and size are read from DESIGNER. A piece is
''' padded with spaces to its size; one that is too long, or out of place, stops the build.
''' </summary>
Module PageResource

    Function Main(args As String()) As Integer
        Dim designerFile As String = args(0), markupFile As String = args(1), outputFile As String = args(2)
        ' Offset and size of every piece the designer file reads, in offset order.
        Dim calls = Regex.Matches(File.ReadAllText(designerFile), "(?:CreateResourceBasedLiteralControl|WriteUTF8ResourceString)\((?:__w, )?(\d+), (\d+), True\)").
            Select(Function(m) New With {.Offset = CInt(m.Groups(1).Value), .Size = CInt(m.Groups(2).Value)}).OrderBy(Function(p) p.Offset).ToList()
        ' The markup file's pieces: the text under each "####" line, less the line break before the next.
        Dim parts = Regex.Split(File.ReadAllText(markupFile).Replace(vbCrLf, vbLf), "^####[^\n]*\n", RegexOptions.Multiline).Skip(1).
            Select(Function(text) If(text.EndsWith(vbLf), text.Substring(0, text.Length - 1), text)).ToList()
        If parts.Count <> calls.Count Then
            Return Fail($"{markupFile} holds {parts.Count} pieces; the designer file reads {calls.Count}.")
        End If
        Dim data As New MemoryStream
        For i As Integer = 0 To calls.Count - 1
            Dim bytes As Byte() = Encoding.UTF8.GetBytes(parts(i))
            If calls(i).Offset <> data.Length Then
                Return Fail($"Piece {i} starts at {calls(i).Offset} in the designer file, not at {data.Length}.")
            End If
            If bytes.Length > calls(i).Size Then
                Return Fail($"Piece {i} of {markupFile} is {bytes.Length} bytes, longer than its {calls(i).Size}.")
            End If
            data.Write(bytes)
            data.Write(Enumerable.Repeat(CByte(32), calls(i).Size - bytes.Length).ToArray())
        Next
        Directory.CreateDirectory(Path.GetDirectoryName(Path.GetFullPath(outputFile)))
        Using writer As New BinaryWriter(File.Create(outputFile))
            WriteEntry(writer, 0, 0, Array.Empty(Of Byte)())
            WriteEntry(writer, &HEBB, 101, data.ToArray())
        End Using
        Return 0
    End Function

    Private Function Fail(message As String) As Integer
        Console.Error.WriteLine("error: " & message)
        Return 1
    End Function

    ' One entry of a .res file: a header with ordinal type and name, then the data padded to 4 bytes.
    Private Sub WriteEntry(writer As BinaryWriter, type As Integer, name As Integer, data As Byte())
        writer.Write(data.Length)
        writer.Write(32)
        writer.Write(&HFFFFUS) : writer.Write(CUShort(type))
        writer.Write(&HFFFFUS) : writer.Write(CUShort(name))
        writer.Write(0)
        writer.Write(CUShort(If(data.Length = 0, 0, &H30)))
        writer.Write(0US)
        writer.Write(0)
        writer.Write(0)
        writer.Write(data)
        writer.Write(New Byte((4 - data.Length Mod 4) Mod 4 - 1) {})
    End Sub

End Module
