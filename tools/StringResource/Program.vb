''' <summary>
''' Writes the compiled page's string resource, a text file, as a .res file that the compiler embeds in App.dll:
''' type 101 (0x65), which Mono reads, and type 0xEBB with name 101, which .NET Framework reads.
''' Usage: StringResource TEXT_FILE RES_FILE
''' </summary>
Module Program
    Sub Main(args As String())
        Dim data = IO.File.ReadAllBytes(args(0))
        Using writer As New IO.BinaryWriter(IO.File.Create(args(1)))
            ' A .res file opens with an empty entry; each entry's header gives its type and name as numbers.
            For Each resourceType In {0, &H65, &HEBB}
                Dim size = If(resourceType = 0, 0, data.Length)
                writer.Write(size)
                writer.Write(32)
                writer.Write(&HFFFF Or (resourceType << 16))
                writer.Write(&HFFFF Or (If(resourceType = 0, 0, 101) << 16))
                writer.Write(New Byte(15) {})
                writer.Write(data, 0, size)
                writer.Write(New Byte((4 - size Mod 4) Mod 4 - 1) {})
            Next
        End Using
    End Sub
End Module
