' Build tool: writes the page's string resource (a text file) as a .res file, the Win32
' resource type 0xEBB, name 101, language 0, that the page class reads with ReadStringResource.
Imports System.IO

Module StringResource
    Sub Main(args As String())
        Dim data As Byte() = File.ReadAllBytes(args(0))
        Using w As New BinaryWriter(File.Create(args(1)))
            ' The empty entry that opens every .res file, then the header of the one resource.
            WriteHeader(w, 0, 0, 0)
            WriteHeader(w, data.Length, &HEBB, 101)
            w.Write(data)
        End Using
    End Sub

    Private Sub WriteHeader(w As BinaryWriter, size As Integer, type As UShort, name As UShort)
        w.Write(size)
        w.Write(32)
        w.Write(&HFFFFUS)
        w.Write(type)
        w.Write(&HFFFFUS)
        w.Write(name)
        w.Write(0)
        w.Write(If(size = 0, 0US, &H30US))
        w.Write(0US)
        w.Write(0L)
    End Sub
End Module
