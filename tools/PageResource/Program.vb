' Writes the Win32 string resource that the precompiled page reads (ReadStringResource / WriteUTF8ResourceString):
' the aspx's head text after its last <link ... /> up to </head>, split at each <%= %>; the pieces of 256 characters
' or more, as ASP.NET keeps them, stand one after another as UTF-8 in resource type 0xEBB, id 101 of a .res file.
' Usage: PageResource PAGE.aspx OUT.res; it prints each piece's offset and size, which the page's designer writes.
Module Program

    Sub Main(ByVal args As String())
        Dim page As String = IO.File.ReadAllText(args(0))
        Dim head As String = page.Substring(0, page.IndexOf("</head>"))
        head = head.Substring(head.IndexOf("/>", head.LastIndexOf("<link")) + 2)
        Dim data As New IO.MemoryStream()
        For Each piece As String In Text.RegularExpressions.Regex.Split(head, "<%=.*?%>")
            If piece.Length >= 256 Then
                Dim bytes As Byte() = Text.Encoding.UTF8.GetBytes(piece)
                Console.WriteLine("string resource piece: offset " & data.Length & ", size " & bytes.Length)
                data.Write(bytes, 0, bytes.Length)
            End If
        Next
        ' Microsoft's RESOURCEHEADER layout: an empty first entry, then the entry with its data, padded to 4 bytes.
        Using w As New IO.BinaryWriter(IO.File.Create(args(1)))
            For Each entry As Integer() In {New Integer() {0, 0, 0}, New Integer() {CInt(data.Length), &HEBB, 101}}
                w.Write(entry(0)) : w.Write(32)
                w.Write(&HFFFFUS) : w.Write(CUShort(entry(1)))
                w.Write(&HFFFFUS) : w.Write(CUShort(entry(2)))
                w.Write(0) : w.Write(0US) : w.Write(0US) : w.Write(0) : w.Write(0)
            Next
            w.Write(data.ToArray())
            While w.BaseStream.Length Mod 4 <> 0
                w.Write(CByte(0))
            End While
        End Using
    End Sub

End Module
