Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions

''' <summary>
''' Writes the string resource of ASP.emr_ersummary_aspx as a Win32 .res file (type 0xEBB, id 101):
''' the pieces of the page's markup, split at its &lt;%-- --%&gt; comments, each padded with spaces
''' at the start of its last line to the size that the page class reads at its offset.
''' Usage: MarkupResource markup-file res-file
''' </summary>
Module MarkupResource
    ReadOnly PieceSizes() As Integer = {5128, 2264, 2236, 2101, 1969, 6211, 2712, 924, 946, 356}

    Function Main(ByVal args() As String) As Integer
        Dim pieces() As String = Regex.Split(File.ReadAllText(args(0)), "<%--.*?--%>")
        If pieces.Length <> PieceSizes.Length Then
            Console.Error.WriteLine("{0}: {1} pieces, the page reads {2}", args(0), pieces.Length, PieceSizes.Length)
            Return 1
        End If
        Dim data As New MemoryStream
        For i As Integer = 0 To pieces.Length - 1
            Dim padding As Integer = PieceSizes(i) - Encoding.UTF8.GetByteCount(pieces(i))
            If padding < 0 Then
                Console.Error.WriteLine("{0}: piece {1} is {2} bytes over the size that the page reads", args(0), i, -padding)
                Return 1
            End If
            Dim bytes() As Byte = Encoding.UTF8.GetBytes(pieces(i).Insert(pieces(i).LastIndexOf(vbLf) + 1, New String(" "c, padding)))
            data.Write(bytes, 0, bytes.Length)
        Next
        Using writer As New BinaryWriter(File.Create(args(1)))
            WriteEntry(writer, 0, 0, {})
            WriteEntry(writer, &HEBB, 101, data.ToArray())
        End Using
        Return 0
    End Function

    ''' <summary>
    ''' One resource of a .res file, its type and name given as numbers; a .res file starts with an empty one
    ''' </summary>
    Private Sub WriteEntry(ByVal writer As BinaryWriter, ByVal type As UShort, ByVal name As UShort, ByVal data() As Byte)
        writer.Write(data.Length)
        writer.Write(32)
        writer.Write(&HFFFFUS) : writer.Write(type)
        writer.Write(&HFFFFUS) : writer.Write(name)
        writer.Write(0)
        writer.Write(If(data.Length = 0, 0US, &H1030US))
        writer.Write(0US)
        writer.Write(0)
        writer.Write(0)
        writer.Write(data)
        writer.Write(New Byte((4 - data.Length Mod 4) Mod 4 - 1) {})
    End Sub
End Module
