Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions

''' <summary>
''' Writes the page's view as its ASP.NET string resource: a Win32 .res file holding one resource of
''' type 0xEBB, id 101. Arguments: the view, the .res to write, then the compiled page's sources.
''' Each piece of the view must start at the offset, and fit in the size, that those sources read;
''' it is padded with spaces to its size, at @pad@ where it has one, else at its end.
''' </summary>
Module Program

    Function Main(ByVal args() As String) As Integer
        Dim text As String = File.ReadAllText(args(0))
        Dim read As New HashSet(Of String)
        For Each reader As String In args.Skip(2)
            For Each m As Match In Regex.Matches(File.ReadAllText(reader), "(?:CreateResourceBasedLiteralControl|WriteUTF8ResourceString)\((?:__w, )?(\d+), (\d+)")
                read.Add(m.Groups(1).Value & " " & m.Groups(2).Value)
            Next
        Next
        Dim errors As New List(Of String)
        Dim markers As MatchCollection = Regex.Matches(text, "<%--piece (\d+) (\d+)--%>")
        Dim data As New MemoryStream
        For i As Integer = 0 To markers.Count - 1
            Dim offset As Integer = CInt(markers(i).Groups(1).Value)
            Dim size As Integer = CInt(markers(i).Groups(2).Value)
            Dim start As Integer = markers(i).Index + markers(i).Length
            Dim piece As String = text.Substring(start, If(i + 1 < markers.Count, markers(i + 1).Index, text.Length) - start)
            If piece.EndsWith(vbLf) Then piece = piece.Substring(0, piece.Length - 1)
            If Not read.Remove(offset & " " & size) Then errors.Add("piece " & offset & " " & size & " is read nowhere in the page")
            If offset <> data.Length Then errors.Add("piece " & offset & " starts at " & data.Length)
            If Regex.IsMatch(piece, "[^\x00-\x7F]") Then errors.Add("piece " & offset & " is not ASCII")
            Dim bytes As Integer = piece.Replace("@pad@", "").Length
            If bytes > size Then errors.Add("piece " & offset & " holds " & bytes & " bytes, more than its " & size)
            Dim padding As New String(" "c, Math.Max(0, size - bytes))
            piece = If(piece.Contains("@pad@"), piece.Replace("@pad@", padding), piece & padding)
            Dim raw() As Byte = Encoding.ASCII.GetBytes(piece)
            data.Write(raw, 0, raw.Length)
        Next
        For Each missing As String In read
            errors.Add("the view has no piece " & missing)
        Next
        If errors.Count > 0 Then
            For Each message As String In errors
                Console.Error.WriteLine(args(0) & ": error: " & message)
            Next
            Return 1
        End If
        Using w As New BinaryWriter(File.Create(args(1)))
            ' The empty entry that opens every .res file, then the string resource.
            For Each entry() As Integer In {New Integer() {0, 0, 0, 0}, New Integer() {CInt(data.Length), &HEBB, 101, &H30}}
                w.Write(entry(0)) : w.Write(32) : w.Write(&HFFFF Or (entry(1) << 16)) : w.Write(&HFFFF Or (entry(2) << 16))
                w.Write(0) : w.Write(CShort(entry(3))) : w.Write(CShort(0)) : w.Write(0) : w.Write(0)
            Next
            data.WriteTo(w.BaseStream)
            w.Write(New Byte(2 - (CInt(data.Length) + 3) Mod 4) {})
        End Using
        Return 0
    End Function

End Module
