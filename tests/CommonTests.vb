Imports WindowsApplication1

Public Class CommonTests
    <Fact>
    Public Sub DatesHaveValidTimesAndTheQuoteCheckAsksNothing()
        Run("", Sub()
                    Dim c As New Common()
                    ' POS gives the start of the given day at midnight and NEG gives its last
                    ' second, both formatted year-month-day.
                    Assert.Equal("2026-03-05 0:00:00", c.Common_ConvertDate2MySqlDate(New Date(2026, 3, 5), CStr(Common.POS)))
                    Assert.Equal("2026-03-05 23:59:59", c.Common_ConvertDate2MySqlDate(New Date(2026, 3, 5), CStr(Common.NEG)))
                    Assert.True(c.Common_DataTypeRequireQuote("string"))
                    ' An empty Messages shows that none of these calls raised a message box.
                    Assert.Empty(Messages)
                End Sub)
    End Sub
End Class
