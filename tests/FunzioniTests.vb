Imports System.Globalization
Imports System.Threading

Public Class FunzioniTests

    <Fact>
    Public Sub TextIsQuotedCutBeforeEscapingAndNothingIsEmpty()
        Assert.Equal("'O''N'", Funzioni.cp_ToStr("T", "O'Neil", 3))
        Assert.Equal("'abc'", Funzioni.cp_ToStr("T", "abc"))
        Assert.Equal("''", Funzioni.cp_ToStr("T", Nothing))
    End Sub

    <Fact>
    Public Sub FlagsBecomeAccessTrueOrZero()
        For Each truthy In {"S", " s ", "1", "-1", "true", "TRUE"}
            Assert.Equal("-1", Funzioni.cp_ToStr("L", truthy))
        Next
        For Each falsy In {"N", "0", "no", ""}
            Assert.Equal("0", Funzioni.cp_ToStr("L", falsy))
        Next
        Assert.Equal("False", Funzioni.cp_ToStr("L", Nothing))
    End Sub

    <Fact>
    Public Sub DatesAreMonthFirstWithTimeOnlyWhenSetAndNullOutsideRange()
        Assert.Equal("#05/04/2023 14:30#", Funzioni.cp_ToStr("D", New Date(2023, 5, 4, 14, 30, 0)))
        Assert.Equal("#05/04/2023#", Funzioni.cp_ToStr("D", New Date(2023, 5, 4, 0, 0, 45)))
        Assert.Equal("NULL", Funzioni.cp_ToStr("D", New Date(1899, 12, 31)))
        Assert.Equal("NULL", Funzioni.cp_ToStr("D", New Date(2200, 1, 2)))
        Assert.Equal("NULL", Funzioni.cp_ToStr("D", "not a date"))
        Assert.Equal("NULL", Funzioni.cp_ToStr("D", Nothing))
    End Sub

    <Fact>
    Public Sub NumbersUseDotAsDecimalSeparator()
        Dim previous = Thread.CurrentThread.CurrentCulture
        Try
            Thread.CurrentThread.CurrentCulture = New CultureInfo("it-IT")
            Assert.Equal("1234.5", Funzioni.cp_ToStr("N", "1,234.5"))
            Assert.Equal("12.5", Funzioni.cp_ToStr("N", "12,5"))
            Assert.Equal("0", Funzioni.cp_ToStr("N", " "))
            Assert.Equal("0", Funzioni.cp_ToStr("V", DBNull.Value))
            Assert.Equal("12.50", Funzioni.cp_ToStr("S", 12.5))
        Finally
            Thread.CurrentThread.CurrentCulture = previous
        End Try
    End Sub

End Class
