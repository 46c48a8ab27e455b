''' <summary>
''' Pins the XCrypto hash of one fixed name to a known Base64 string for each of the five
''' algorithms, so a change of algorithm, text encoding or output form in any of them makes this
''' test fail.
''' </summary>
Public Class CryptoTests
    <Fact>
    Public Sub Each_hash_is_the_Base64_digest_of_the_texts_ASCII_bytes()
        Assert.Equal("ss1B0K7oalQEE1zfEw1gDKmNDB8=", XCrypto.SHA("Nguyen Van A"))
        Assert.Equal("2I6plRX2ncLGUFlLn0FiaA==", XCrypto.MD5("Nguyen Van A"))
        Assert.Equal("0lsdprQzd/cU6WgsSZARQtCcwbXXhMb2Q9/7h82ITyI=", XCrypto.SHA256("Nguyen Van A"))
        Assert.Equal("/uhB/Es7JbYeETZCwEK6wga5qduIiuAPRCqt7a22I8LMN5gUfdyD3dswBmm1inSg", XCrypto.SHA384("Nguyen Van A"))
        Assert.Equal("zlZYSLrvfi+NgNrb4C4QY34vox4Aa8eQUOT7yfZOH0GUTkMq++uqWmL9Ozl9Vx5E4KsEoM1f/qDQcDdnwiJYhQ==", XCrypto.SHA512("Nguyen Van A"))
    End Sub
End Class
