Imports System.IO

''' <summary>
''' Usage: StringResource MARKUP RES. Writes a Win32 .res file holding the markup file's bytes as
''' resource type 0xEBB, name 101, where the ASP.NET host looks for a page's string resource.
''' </summary>
Module Program
    Function Main(args As String()) As Integer
        Dim markupBytes As Byte() = File.ReadAllBytes(args(0))
        Using writer As New BinaryWriter(File.Create(args(1)))
            ' The empty entry that opens every .res file, then the markup.
            WriteEntry(writer, 0US, 0US, New Byte() {})
            WriteEntry(writer, &HEBBUS, 101US, markupBytes)
        End Using
        Return 0
    End Function

    ''' <summary>
    ''' One entry: a 32-byte header naming the type and name by number, then the data padded to
    ''' four bytes.
    ''' </summary>
    Private Sub WriteEntry(writer As BinaryWriter, type As UShort, name As UShort, data As Byte())
        writer.Write(data.Length)
        writer.Write(32)
        writer.Write(&HFFFFUS)
        writer.Write(type)
        writer.Write(&HFFFFUS)
        writer.Write(name)
        ' Data version, memory flags, language, version and characteristics, all zero.
        writer.Write(New Byte(15) {})
        writer.Write(data)
        writer.Write(New Byte((4 - data.Length Mod 4) Mod 4 - 1) {})
    End Sub
End Module
