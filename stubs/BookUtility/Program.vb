' Stand-in for the book utility (bucherrad-utility.exe) that Form1 runs: the real one can't be had here.
' Called as Form1 calls it, "<input file>" "<output folder>" safe|unsafe, it writes the plainest book,
' <input name>.html in the output folder with one paragraph for each non-empty line of the input,
' and prints what it read and wrote and in which mode.
Module Program
    Function Main(ByVal args() As String) As Integer
        Dim lines() As String
        Try
            lines = File.ReadAllLines(args(0))
        Catch ex As Exception
            Console.Error.WriteLine("cannot read " & args(0) & ": " & ex.Message)
            Return 1
        End Try
        Dim paragraphs = lines.Where(Function(l) l.Trim() <> "").Select(Function(l) "<p>" & WebUtility.HtmlEncode(l) & "</p>").ToArray()
        Dim book = Path.Combine(args(1), Path.GetFileNameWithoutExtension(args(0)) & ".html")
        File.WriteAllLines(book, paragraphs)
        Console.WriteLine("Read " & args(0))
        Console.WriteLine("Wrote " & book)
        Console.WriteLine("Mode: " & args(2))
        Console.Error.WriteLine(paragraphs.Length & " paragraphs from " & lines.Length & " lines")
        Return 0
    End Function
End Module
