' Writes a Win32 .res file that holds one resource of type 0xEBB, name 101 (the string resource that a
' compiled page reads through ReadStringResource): StringResource <text file> <.res file>.
Module Program
    Sub Main(args As String())
        Dim data As Byte() = System.IO.File.ReadAllBytes(args(0))
        Using writer As New System.IO.BinaryWriter(System.IO.File.Create(args(1)))
            ' An empty resource always opens a .res file; each header is 32 bytes: sizes, type, name, flags.
            For Each value As Integer In New Integer() {0, 32, &HFFFF, &HFFFF, 0, 0, 0, 0, data.Length, 32, &HEBBFFFF, &H65FFFF, 0, &H30, 0, 0}
                writer.Write(value)
            Next
            writer.Write(data)
            writer.Write(New Byte((4 - data.Length Mod 4) Mod 4 - 1) {})
        End Using
    End Sub
End Module
