' STAND-IN for vutil32.exe, the file utility of the dealer system. Not the utility: a plain program
' that does the one thing KFZTSE.exe asks of it, the unload of a data file to a text file.
' The stand-in data files (Daten/NPAR-R07.DAT) hold records one after the other, each a 4-byte
' little-endian length and then the record's bytes in code page 437. The unload writes each record
' as one line of the text file and tells on standard output what it did; errors go to standard error
' only, with exit code 1.
' Usage: vutil32.exe -unload -t <data file> <text file>
Imports System.IO
Imports System.Text

Public Module Program
    Public Function Main(args As String()) As Integer
        If args.Length <> 4 OrElse args(0) <> "-unload" OrElse args(1) <> "-t" Then
            Console.Error.WriteLine("usage: vutil32 -unload -t <data file> <text file>")
            Return 1
        End If
        Try
            Dim cp437 As Encoding = Encoding.GetEncoding(437)
            Dim count As Integer = 0
            Using reader As New BinaryReader(File.OpenRead(args(2))), writer As New StreamWriter(args(3), False, cp437)
                While reader.BaseStream.Position < reader.BaseStream.Length
                    Dim length As Integer = reader.ReadInt32()
                    Dim record As Byte() = reader.ReadBytes(length)
                    If record.Length <> length Then Throw New EndOfStreamException("record " & (count + 1) & " is cut short")
                    writer.WriteLine(cp437.GetString(record))
                    count += 1
                End While
            End Using
            Console.WriteLine(count & " records unloaded from " & args(2) & " to " & args(3))
            Return 0
        Catch ex As Exception
            Console.Error.WriteLine("vutil32: " & ex.Message)
            Return 1
        End Try
    End Function
End Module
