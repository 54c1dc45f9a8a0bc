Imports System.IO
Imports System.Text

''' <summary>
''' PageResource SEGMENTS SIZES OUTPUT: the page class reads its static markup from a Win32 resource
''' of type 0xEBB, id 101. Its text is the segments of the file SEGMENTS, separated by lines of "@@",
''' each padded with spaces to its size in SIZES (separated by ";"); a longer segment fails.
''' </summary>
Module PageResource
    Function Main(ByVal args() As String) As Integer
        Dim segments = File.ReadAllText(args(0)).Replace(vbCrLf, vbLf).Split(New String() {vbLf & "@@" & vbLf}, StringSplitOptions.None)
        Dim sizeList = args(1).Split(";"c)
        If segments.Length <> sizeList.Length Then
            Console.Error.WriteLine("{0}: error: {1} segments, {2} expected", args(0), segments.Length, sizeList.Length)
            Return 1
        End If
        Dim text As New StringBuilder
        For i As Integer = 0 To segments.Length - 1
            Dim size As Integer = Integer.Parse(sizeList(i))
            If segments(i).Length > size Then
                Console.Error.WriteLine("{0}: error: segment {1} has {2} characters, more than its {3}", args(0), i, segments(i).Length, size)
                Return 1
            End If
            text.Append(segments(i).PadRight(size))
        Next
        Dim data As Byte() = Encoding.ASCII.GetBytes(text.ToString())
        Directory.CreateDirectory(Path.GetDirectoryName(Path.GetFullPath(args(2))))
        Using w As New BinaryWriter(File.Create(args(2)))
            ' Every .res file opens with an empty entry; then the one resource, its data padded to 4 bytes.
            For Each entry In {New Integer() {0, 0, 0}, New Integer() {data.Length, &HEBB, 101}}
                w.Write(entry(0)) : w.Write(32)
                w.Write(&HFFFF Or (entry(1) << 16))
                w.Write(&HFFFF Or (entry(2) << 16))
                w.Write(0) : w.Write(If(entry(0) = 0, 0S, &H1030S)) : w.Write(0S) : w.Write(0L)
            Next
            w.Write(data)
            w.Write(New Byte((4 - data.Length Mod 4) Mod 4 - 1) {})
        End Using
        Return 0
    End Function
End Module
