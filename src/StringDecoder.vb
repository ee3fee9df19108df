Public Class StringDecoder
    ''' <summary>
    ''' デコードメソッドです
    ''' 難読メソッドの中に入れてください
    ''' </summary>
    ''' <param name="i">デコードしたい文字列を入れてください</param>
    Public Shared Function Decode(ByVal i As String) As String
        Dim length As Integer = i.Length
        Dim array As Char() = New Char(length - 1) {}

        Dim j As Integer = 0
        Do While j < length

            Dim [char] As Char = i(j)

            ' Low byte is XORed with the distance from the end, e.g. length 5, index 0 uses 5.
            Dim num As Byte = CByte((AscW([char]) Xor (length - j)) And &HFF)

            ' High byte is XORed with the index itself.
            Dim num2 As Byte = CByte(((AscW([char]) >> 8) Xor j) And &HFF)

            '難読メソッドの呼び出しだけをそのままマネ
            array(j) = ChrW((CInt(num2) << 8) Or num)
            j += 1
        Loop

        ' Equal results share one interned instance.
        Return String.Intern(New String(array))

    End Function
End Class
