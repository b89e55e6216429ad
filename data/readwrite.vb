Imports System.IO

''' <summary>
''' Reads and writes the records of the program's data file. A record number is the byte offset
''' at which the record's text starts; the text is stored as BinaryWriter writes a String, its
''' length first. A record past the end of the file, or never written, reads as "".
''' </summary>
Public Class readwrite
    Public Function getdata(ByVal record As Long, ByVal filename As String) As String
        Using reader As New BinaryReader(File.Open(filename, FileMode.Open, FileAccess.Read, FileShare.ReadWrite))
            If record >= reader.BaseStream.Length Then Return ""
            reader.BaseStream.Seek(record, SeekOrigin.Begin)
            Return reader.ReadString()
        End Using
    End Function

    ''' <summary>
    ''' The file is opened, never truncated, so every other record keeps its bytes.
    ''' </summary>
    Public Sub placedata(ByVal record As Long, ByVal text As String, ByVal filename As String)
        Using writer As New BinaryWriter(File.Open(filename, FileMode.OpenOrCreate, FileAccess.Write, FileShare.ReadWrite))
            writer.BaseStream.Seek(record, SeekOrigin.Begin)
            writer.Write(text)
        End Using
    End Sub
End Class
