Public Class DataTests
    <Fact>
    Public Sub RecordsRoundTripAndLeaveEachOtherAlone()
        Dim file As String = IO.Path.GetTempFileName()
        Store.placedata(5000, "120|-20|270|ºF|Temperature|ON|", file)
        Store.placedata(20000, "http://a/b.png;A|", file)
        Assert.Equal("120|-20|270|ºF|Temperature|ON|", Store.getdata(5000, file))
        Assert.Equal("", Store.getdata(10000, file))
        Assert.Equal("", Store.getdata(160000, file))
        Store.placedata(20000, "http://c/d.png;C|http://e/f.png;E|", file)
        Assert.Equal("http://c/d.png;C|http://e/f.png;E|", Store.getdata(20000, file))
        Assert.Equal("120|-20|270|ºF|Temperature|ON|", Store.getdata(5000, file))
    End Sub
End Class
