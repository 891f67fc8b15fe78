Imports System.Linq
Imports NoudockReport.Module1

''' <summary>The text rules the print layout rests on: era dates and line breaking.</summary>
Public Class ModuleTests

    <Test>
    Public Sub EraDatesTurnAtEachEraAndOtherTextStaysAsGiven()
        ' Each pair sits on an era start: 19890107 is still 昭和64 and the next day is 平成1, while
        ' 1912 - 1868 + 1 gives 明治45.
        Assert.AreEqual({"昭和55年3月16日", "昭和64年1月7日", "平成1年1月8日", "平成31年4月30日", "令和1年5月1日", "令和6年3月15日", "明治45年7月29日", "大正1年7月30日"},
                        {"19800316", "19890107", "19890108", "20190430", "20190501", "20240315", "19120729", "19120730"}.Select(Function(d) SEI2WA(d)).ToArray())
        ' Slashes, an impossible 31 February, empty text and a date before 明治 all come back
        ' unchanged.
        Assert.AreEqual({"1980/03/16", "19800231", "", "18000101"}, {SEI2WA("1980/03/16"), SEI2WA("19800231"), SEI2WA(""), SEI2WA("18000101")})
    End Sub

    <Test>
    Public Sub TextBreaksAtEachLineAndEveryNCharactersAfterClearing()
        ' Width 4 splits the ten characters into 4, 4 and 2. The empty line takes slot 4, and slot
        ' 0 is never written.
        GetCharText("一二三四五六七八九十" & vbCrLf & vbCrLf & "あ", 4)
        Assert.AreEqual({"", "一二三四", "五六七八", "九十", "", "あ", ""}, gstrOnelineChar.Take(7).ToArray())
        ' The shorter text leaves slot 2 empty, so the earlier lines were cleared.
        GetCharText("短い", 4)
        Assert.AreEqual({"短い", ""}, gstrOnelineChar.Skip(1).Take(2).ToArray())
        ' 500 one-character lines stop at slot 101, and the rest are dropped.
        GetCharText(New String("x"c, 500), 1)
        Assert.AreEqual("x", gstrOnelineChar(101))
    End Sub
End Class
