''' <summary>
''' Checks that SoTp spells out the two decimals of "1234.25" as words and gives "không " when the
''' text has no decimal part.
''' </summary>
Public Class CommonTests
    <Fact>
    Public Sub SoTp_reads_the_two_digits_after_the_decimal_point_in_words()
        Assert.Equal("hai mươi lăm ", SoTp("1234.25"))
        Assert.Equal("không ", SoTp("1234"))
    End Sub
End Class
