Imports System.Globalization
Imports System.Threading

''' <summary>
''' Pins how cp_ToStr turns values into SQL literals by type letter, and how EseguiSQL and VAT
''' lookup behave.
''' </summary>
Public Class FunzioniTests

    <Fact>
    Public Sub TextIsQuotedCutBeforeEscapingAndNothingIsEmpty()
        ' With length 3, O'Neil is cut to O'N before the quote is doubled. The result is 'O''N',
        ' and no escape is split in half.
        Assert.Equal("'O''N'", Funzioni.cp_ToStr("T", "O'Neil", 3))
        Assert.Equal("'abc'", Funzioni.cp_ToStr("T", "abc"))
        ' Nothing becomes an empty quoted text, not NULL.
        Assert.Equal("''", Funzioni.cp_ToStr("T", Nothing))
    End Sub

    <Fact>
    Public Sub FlagsBecomeAccessTrueOrZero()
        ' For type L, S, 1, -1 and true give -1 whatever their case or surrounding spaces. N, 0,
        ' no and empty give 0.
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
        ' Dates are written month first between # signs. The time is added as hours and minutes
        ' only when these are not zero, so a time of seconds only is dropped. Out-of-range or
        ' unparseable values give NULL.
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
            ' Under it-IT, input is parsed with the comma as decimal separator, yet the output
            ' uses a dot. The Finally restores the thread culture, which later tests on this
            ' thread would otherwise inherit.
            Thread.CurrentThread.CurrentCulture = New CultureInfo("it-IT")
            Assert.Equal("1234.5", Funzioni.cp_ToStr("N", "1.234,5"))
            Assert.Equal("1234.56", Funzioni.cp_ToStr("V", "1.234,56"))
            Assert.Equal("12.5", Funzioni.cp_ToStr("N", "12,5"))
            ' Blank text and DBNull give 0, and type S writes two decimals.
            Assert.Equal("0", Funzioni.cp_ToStr("N", " "))
            Assert.Equal("0", Funzioni.cp_ToStr("V", DBNull.Value))
            Assert.Equal("12.50", Funzioni.cp_ToStr("S", 12.5))
        Finally
            Thread.CurrentThread.CurrentCulture = previous
        End Try
    End Sub

    <Fact>
    Public Sub StatementRunsInTheCallersTransaction()
        Installation.Initialized()
        ' The program's own OleDbConnection, whose name System.Data also holds.
        Dim jet = GetType(Funzioni).Assembly.GetType("System.Data.OleDb.OleDbConnection")
        Using connection As IDisposable = Activator.CreateInstance(jet, "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Percorsi.NFILE_Tabelle)
            CObj(connection).Open()
            Using transaction As IDisposable = CObj(connection).BeginTransaction()
                ' The update reports one affected row inside the caller's transaction.
                Assert.Equal(1, Funzioni.EseguiSQL(transaction, "UPDATE CLIENT SET F_TELEFO = '1' WHERE F_CODCLI = 1", Percorsi.NFILE_Tabelle))
            End Using
        End Using
        ' The transaction is never committed, so the row must keep its sample phone number. This
        ' shows that EseguiSQL wrote inside that transaction.
        Assert.Equal("011123456", Rows("SELECT F_TELEFO FROM CLIENT WHERE F_CODCLI = 1", Percorsi.NFILE_Tabelle)(0)(0))
    End Sub

    <Fact>
    Public Sub AMissingVatRateIsAddedAfterTheHighestIdAndFoundWhateverTheCulture()
        Installation.Initialized()
        ' Id 4 repeats code 3, so the highest Id is above the highest code.
        Funzioni.EseguiSQL("INSERT INTO CodiciIVA VALUES (4, 3, 8.5, 'IVA 8,5 %')", Percorsi.NFILE_Tabelle)
        ' Asking for the missing 5 % rate adds a row with Id 5, one above the highest Id 4, not
        ' one above the highest code 3.
        Assert.Equal(5, New VatCodeRepository(Percorsi.NFILE_Tabelle).GetConcreteVatValue(5).Id)
        Dim previous = Thread.CurrentThread.CurrentCulture
        Try
            Thread.CurrentThread.CurrentCulture = New CultureInfo("it-IT")
            ' Under it-IT, 8.5 still matches Id 4, and the unknown 9.5 comes back with that same
            ' value.
            Assert.Equal(New KeyValuePair(Of Integer, Double)(4, 8.5), VatValues.GetConcreteVatValue(8.5))
            Assert.Equal(9.5, VatValues.GetConcreteVatValue(9.5).Value)
        Finally
            Thread.CurrentThread.CurrentCulture = previous
        End Try
    End Sub

End Class

Public Class ParametriTests

    <Fact>
    Public Sub ParameterIsReadBackWhateverTheCaseOfItsNames()
        Dim folder = Installation.Initialized()
        ' The leading ^ is not returned on read, and a second write of ProxyUser replaces the
        ' first.
        Funzioni.ScriviParametro("wcdmswebcar", "ProxyIp", "^10.0.0.1")
        Funzioni.ScriviParametro("WCDMSWEBCAR", "ProxyUser", "mario")
        Funzioni.ScriviParametro("WCDMSWEBCAR", "ProxyUser", "luigi")
        Assert.Equal("10.0.0.1", Funzioni.LeggiParametro("WCDMSWEBCAR", "proxyip"))
        Assert.Equal("luigi", Funzioni.LeggiParametro("WcDmsWebcar", "PROXYUSER"))
        Assert.Equal("nessuno", Funzioni.LeggiParametro("WCDMSWEBCAR", "ProxyDomain", "nessuno"))
        ' The value luigi does not appear as plain text in parametri.cfg.
        Assert.DoesNotContain("luigi", File.ReadAllText(folder & "/Archivi/parametri.cfg"))
    End Sub

    <Fact>
    Public Sub IniKeysIgnoreCaseAndMissingOnesGiveTheDefault()
        Dim ini = Path.GetTempFileName()
        Assert.True(Funzioni.IniWrite(ini, "PERCORSI", "Archivi", "C:\W\Archivi"))
        Assert.True(Funzioni.IniWrite(ini, "Altro", "Chiave", "uno"))
        ' Writing the same section and key in another case replaces the earlier value instead of
        ' adding a new one.
        Assert.True(Funzioni.IniWrite(ini, "percorsi", "ARCHIVI", "D:\W\Archivi"))
        Assert.Equal("D:\W\Archivi", Funzioni.IniRead(ini, "Percorsi", "archivi"))
        Assert.Equal("uno", Funzioni.IniRead(ini, "ALTRO", "chiave"))
        Assert.Equal("vuoto", Funzioni.IniRead(ini, "PERCORSI", "Bandat", "vuoto"))
        ' A missing file gives an empty string. With the last argument True, it throws instead,
        ' with a message starting Impossibile trovare il file.
        Assert.Equal("", Funzioni.IniRead(ini.Replace("/", "\") & ".manca", "PERCORSI", "Archivi"))
        Dim ex = Assert.Throws(Of Exception)(Sub() Funzioni.IniRead(ini & ".manca", "PERCORSI", "Archivi", "", True))
        Assert.StartsWith("Impossibile trovare il file", ex.Message)
        Assert.True(Funzioni.IniWrite(ini, "PERCORSI", "Lungo", New String("x"c, 300)))
        ' A 300-character value reads back cut to 254 characters.
        Assert.Equal(254, Funzioni.IniRead(ini, "PERCORSI", "Lungo").Length)
    End Sub

End Class
