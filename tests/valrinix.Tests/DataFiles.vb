''' <summary>Writes .dranebex files in the layouts that ReadHead1000/ReadData1000 and ReadHead101/ReadData101 read.</summary>
Public Module DataFiles

    Private Sub Chars(ByVal w As BinaryWriter, ByVal value As String, ByVal width As Integer)
        w.Write(System.Text.Encoding.ASCII.GetBytes(value.PadRight(width).Substring(0, width)))
    End Sub

    ''' <summary>
    ''' A DRANEBEX-1000 file: 60 samples/s at 1 mm/s over 2 mm, stress y(i) = scale i of 1000 counts
    ''' for 10 kgf, load z(i) = 2 scale i of 1000 counts for 20 kgf, AE i.
    ''' </summary>
    Public Sub Write1000(ByVal path As String, ByVal points As Integer, ByVal scale As Integer)
        Using w As New BinaryWriter(File.Create(path))
            Chars(w, "1.01", 8) : Chars(w, "kgf", 8) : Chars(w, "DRANEBEX-1000", 16)
            Chars(w, "2026-12-15", 16) : Chars(w, "10:00:00", 16) : Chars(w, "sample", 32) : Chars(w, "operator", 32)
            w.Write(0) : w.Write(3) : w.Write(10) : w.Write(1000) : w.Write(1.0)
            w.Write(2) : w.Write(20) : w.Write(1.0) : w.Write(5.0) : w.Write(1000)
            w.Write(1S) : w.Write(points) : w.Write(1S) : w.Write(0) : w.Write(New Byte(63) {})
            Dim blocks As Integer = ((points + 63) \ 64) * 64
            For plane As Integer = 1 To 3
                For i As Integer = 0 To blocks - 1
                    w.Write(CShort(If(i < points, Choose(plane, scale * i, 2 * scale * i, i), 0)))
                Next
            Next
        End Using
    End Sub

    ''' <summary>
    ''' A DRANEBEX-101 file with one record per entry of blocks (128-byte blocks each); record r
    ''' holds y = 10 r + i, z = 20 r + i, AE r.
    ''' </summary>
    Public Sub Write101(ByVal path As String, ByVal blocks() As Integer)
        Using w As New BinaryWriter(File.Create(path))
            Chars(w, "1.01", 8) : Chars(w, "", 8) : Chars(w, "DRANEBEX-101", 16)
            Chars(w, "2026-12-15", 16) : Chars(w, "10:00:00", 16) : Chars(w, "N", 16)
            Chars(w, "12.5", 16) : Chars(w, "12.34", 16) : Chars(w, "0.5 mm/s", 16)
            Chars(w, "sample", 32) : Chars(w, "operator", 32)
            Chars(w, "1.5", 16) : Chars(w, "20", 16) : Chars(w, "0.25", 16) : Chars(w, "", 6)
            w.Write(1000S) : w.Write(15S) : w.Write(60S) : w.Write(1000S) : w.Write(CShort(blocks.Length))
            For r As Integer = 1 To blocks.Length
                Chars(w, "", 30)
                w.Write(CShort(blocks(r - 1)))
                Dim points As Integer = (blocks(r - 1) * 64) \ 3
                For i As Integer = 0 To points - 1
                    w.Write(CShort(10 * r + i)) : w.Write(CShort(20 * r + i)) : w.Write(CShort(r))
                Next
                w.Write(New Byte(blocks(r - 1) * 128 - points * 6 - 1) {})
            Next
        End Using
    End Sub
End Module
