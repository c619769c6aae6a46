Imports System.IO

''' <summary>
''' Writes a .res file for the compiler's Win32Resource: an empty 32-byte entry, then the bytes of
''' the text file (argument 1) as resource type 0xEBB, id 101, language 0, where ASP.NET reads a
''' page's string resource. Argument 2 is the .res file.
''' </summary>
Module Program

    Sub Main(ByVal args As String())
        Dim data As Byte() = File.ReadAllBytes(args(0))
        Using writer As New BinaryWriter(File.Create(args(1)))
            WriteHeader(writer, 0, 0, 0, 0)
            WriteHeader(writer, data.Length, &HEBB, 101, &H30)
            writer.Write(data)
            writer.Write(New Byte(2) {}, 0, (4 - data.Length Mod 4) Mod 4)
        End Using
    End Sub

    Private Sub WriteHeader(ByVal writer As BinaryWriter, ByVal dataSize As Integer, ByVal type As UShort, ByVal id As UShort, ByVal memoryFlags As UShort)
        writer.Write(dataSize)
        writer.Write(32)
        writer.Write(&HFFFFUS)
        writer.Write(type)
        writer.Write(&HFFFFUS)
        writer.Write(id)
        writer.Write(0)
        writer.Write(memoryFlags)
        writer.Write(0US)
        writer.Write(0)
        writer.Write(0)
    End Sub

End Module
