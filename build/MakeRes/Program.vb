' Build helper: MakeRes TEXT RES writes the bytes of TEXT as the Win32 resource whose type is
' RCDATA (10) and whose name is 101, the page's string resource, in the .res file RES.
Module Program
    Sub Main(args As String())
        Dim data As Byte() = IO.File.ReadAllBytes(args(0))
        Using writer As New IO.BinaryWriter(IO.File.Create(args(1)))
            ' The empty entry that every .res file starts with.
            WriteHeader(writer, 0, 0, 0, 0)
            WriteHeader(writer, data.Length, 10, 101, &H30)
            writer.Write(data)
            writer.Write(New Byte((4 - data.Length Mod 4) Mod 4 - 1) {})
        End Using
    End Sub

    Private Sub WriteHeader(writer As IO.BinaryWriter, dataSize As Integer, type As Short, name As Short, flags As Short)
        writer.Write(dataSize)
        writer.Write(32)
        writer.Write(&HFFFFS)
        writer.Write(type)
        writer.Write(&HFFFFS)
        writer.Write(name)
        writer.Write(0)
        writer.Write(flags)
        writer.Write(0S)
        writer.Write(0)
        writer.Write(0)
    End Sub
End Module
