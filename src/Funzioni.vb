' Shared helpers used across the program. Logga writes each message to Driver.logFile and also
' appends it to Driver.stringaLog. cp_ToStr turns values into literal text for Jet SQL strings.
' ApriDataTable and the EseguiSQL variants run that SQL against .mdb files through the Jet 4.0 OLE
' DB provider. Most failures are logged and swallowed, so callers get an empty table or a zero
' count rather than an exception. Parameters live in an INI file whose sections, keys and values
' are XOR-encoded with KEY_PARAM, and further functions map single-letter database codes to and
' from the DMS enums.
Imports BRINENOR.DMS.WincarClient.DMS
Imports System.Data.OleDb
Imports System.Windows
Imports System.IO


Module Funzioni
    ''' <summary>
    ''' Severity label that Logga writes verbatim into each line through ToString.
    ''' </summary>
    Enum LogType
        Info
        Warn
        Debug
        Fatal
        [Error]
    End Enum

    ''' <summary>
    ''' Win32 INI reader. The API fills the preallocated lpReturnedString in place and returns the
    ''' number of characters copied, not counting the terminator.
    ''' </summary>
    Private Declare Auto Function GetPrivateProfileString Lib "kernel32.dll" ( _
    ByVal lpApplicationName As String, _
    ByVal lpKeyName As String, _
    ByVal lpDefault As String, _
    ByVal lpReturnedString As String, _
    ByVal nSize As Integer, _
    ByVal lpFileName As String) _
    As Integer
    ''' <summary>
    ''' Win32 INI writer. It returns zero on failure and nonzero on success, which is how IniWrite
    ''' decides its result.
    ''' </summary>
    Private Declare Auto Function WritePrivateProfileString Lib "kernel32.dll" ( _
    ByVal lpApplicationName As String, _
    ByVal lpKeyName As String, _
    ByVal lpString As String, _
    ByVal lpFileName As String) _
    As Integer

    ''' <summary>
    ''' Key used by ScriviParametro and LeggiParametro for every section, key and value in the
    ''' parameter file. Changing it makes every parameter already stored unreadable, because lookups
    ''' re-encode names with the new key.
    ''' </summary>
    Private KEY_PARAM As String = "Q2IJFS73P9"

    ''' <summary>
    ''' Each entry carries a timestamp and severity tag and ends with vbCrLf. The file write happens
    ''' first, so if it throws, Driver.stringaLog is not updated and the exception reaches the
    ''' caller. Because every entry already ends with vbCrLf and another one is inserted between
    ''' entries, entries in stringaLog are separated by a blank line.
    ''' </summary>
    Public Sub Logga(ByVal messaggio As String, ByVal tipo As LogType)
        messaggio = Now & " [" & tipo.ToString() & "] -> " & messaggio & vbCrLf
        My.Computer.FileSystem.WriteAllText(Driver.logFile, messaggio, True)
        If Driver.stringaLog = "" Then
            Driver.stringaLog = messaggio
        Else
            Driver.stringaLog = Driver.stringaLog & vbCrLf & messaggio
        End If
    End Sub
    ''' <summary>
    ''' Returns its argument unchanged.
    ''' </summary>
    Public Function GetErrorFromException(ByVal except As String) As String
        Return except
    End Function
    ''' <summary>
    ''' Turns a data-row field into trimmed text, cut to lunghezza characters when lunghezza is
    ''' greater than zero. For example, "  ABCDE " with lunghezza 3 gives "ABC".
    ''' </summary>
    Public Function GetFieldNull(ByVal field As Object, Optional lunghezza As Integer = 0) As String
        ' For DBNull.Value the lowered type name is "dbnull", so this branch returns an empty
        ' string.
        If field Is System.DBNull.Value Then
            Select Case field.GetType().Name.ToLower()
                Case "boolean", "int64", "int32", "int16"
                    Return "0"
                Case "dbnull"
                    Return ""
                Case Else
                    Return String.Empty
            End Select
        Else
            ' A plain Nothing is not DBNull.Value and reaches this branch, where field.ToString()
            ' throws.
            If lunghezza > 0 Then
                If field.ToString().Trim().Length < lunghezza Then
                    Return field.ToString().Trim()
                Else
                    Return field.ToString().Trim().Substring(0, lunghezza)
                End If
            Else
                Return field.ToString().Trim()
            End If
        End If
    End Function
    ''' <summary>
    ''' Builds the SQL literal text for Var according to the type code T, to be concatenated into
    ''' query strings. If a conversion throws, the Catch returns a neutral literal for the known
    ''' codes.
    ''' </summary>
    Function cp_ToStr(ByVal T As String, ByVal Var As Object, Optional lunghezza As Integer = 0) As String
        Dim MyStr As String, rVar As Object = Nothing
        Try
            Select Case T
                ' The text is cut to lunghezza before quotes are doubled, so the literal can end
                ' up longer than lunghezza. For example, O'Brien becomes 'O''Brien'.
                Case "T" ' Char
                    If Var Is Nothing Then
                        rVar = "''"
                    Else
                        MyStr = CStr(Var)
                        If lunghezza > 0 Then
                            MyStr = Left(MyStr, lunghezza)
                        End If
                        rVar = "'" & Replace(MyStr, "'", "''") & "'"
                    End If
                ' "S", "1", "-1" and "TRUE" (trimmed, case-insensitive) give "-1", and anything
                ' else gives "0". A Nothing input stores False, which CStr returns as "False".
                Case "L" ' Flag
                    If Var Is Nothing Then
                        rVar = False
                    Else
                        If Var.ToString().Trim().ToUpper() = "S" Or Var.ToString().Trim() = "1" Or Var.ToString().Trim() = "-1" Or Var.ToString().Trim().ToUpper() = "TRUE" Then
                            rVar = -1
                            Return CStr(rVar)
                        Else
                            Return "0"
                        End If
                    End If
                ' Produces a Jet #month/day/year# literal. Unparsable dates and dates outside
                ' 1900-01-01 to 2200-01-01 give NULL. Time is added only when the hour or minute
                ' is nonzero, and seconds are dropped: 5 March 2021 14:30 gives #03/05/2021
                ' 14:30#.
                Case "D" ' Date
                    If Var Is Nothing Then
                        rVar = "NULL"
                    Else
                        If Not IsDate(Var) Then
                            ' Se i campi sono vuoti mandiamo Null
                            rVar = "NULL"
                        Else
                            Dim appDate As Date = CDate(Var)
                            If appDate < New Date(1900, 1, 1) Or appDate > New Date(2200, 1, 1) Then
                                rVar = "NULL"
                            Else
                                If (appDate.Hour > 0 Or appDate.Minute > 0) Then
                                    rVar = "#" & Format(appDate, "MM\/dd\/yyyy") & " " & Format(appDate, "HH\:mm") & "#"
                                    rVar = Replace(CStr(rVar), ".", ":")  ' Se il separatore è '.' (DB Wincar), lo sostituisco...
                                Else
                                    rVar = "#" & Format(appDate, "MM\/dd\/yyyy") & "#"
                                End If
                            End If
                        End If
                    End If

                ' Normalises the number text to use "." as the decimal mark. "1.234,56" gives
                ' "1234.56" and "1,5" gives "1.5". "1,234" becomes "1.234", because a lone comma
                ' is always turned into a dot. Blank, DBNull and Nothing give "0".
                Case "N" ' Numeric
                    If Var Is Nothing Then
                        rVar = 0
                    Else
                        ' Controllo se la stringa passata contiene valori numerici
                        If IsDBNull(Var) Or Trim(CStr(Var)) = "" Then
                            Var = "0"
                        End If
                        rVar = Trim(CStr(Var))

                        ' Modifico il separatore delle migliaia e decimali se la stringa passata contiene questi separatori...
                        If InStr(CStr(rVar), ",") > 0 Then
                            If InStr(CStr(rVar), ".") > 0 Then
                                ' ...il separatore delle migliaia è '.' e il separatore decimale è ','
                                rVar = Replace(Replace(CStr(rVar), ".", ""), ",", ".")
                            Else
                                ' ...il separatore delle migliaia è ',' e il separatore decimale è '.'
                                rVar = Replace(CStr(rVar), ",", ".")
                            End If
                        End If

                        ' Modifico il separatore dei decimali se diverso da quello di default
                        If Not Format(0, ".") = "." Then
                            rVar = Trim(Replace(CStr(rVar), Format(0, "."), "."))
                        End If
                    End If
                ' Same steps as "N", one for one.
                Case "V"    ' Value
                    If Var Is Nothing Then
                        rVar = 0
                    Else
                        ' Controllo se la stringa passata contiene valori numerici
                        If IsDBNull(Var) Or Trim(CStr(Var)) = "" Then
                            Var = "0"
                        End If
                        rVar = Trim(CStr(Var))

                        ' Modifico il separatore delle migliaia e decimali se la stringa passata contiene questi separatori...
                        If InStr(CStr(rVar), ",") > 0 Then
                            If InStr(CStr(rVar), ".") > 0 Then
                                ' ...il separatore delle migliaia è '.' e il separatore decimale è ','
                                rVar = Replace(Replace(CStr(rVar), ".", ""), ",", ".")
                            Else
                                ' ...il separatore delle migliaia è ',' e il separatore decimale è '.'
                                rVar = Replace(CStr(rVar), ",", ".")
                            End If
                        End If

                        ' Modifico il separatore dei decimali se diverso da quello di default
                        If Not Format(0, ".") = "." Then
                            rVar = Trim(Replace(CStr(rVar), Format(0, "."), "."))
                        End If
                    End If
                ' Formats the value with exactly two decimals, then turns any comma into a dot. A
                ' number formatted as "12,50" under a comma-decimal culture comes out as "12.50".
                Case "S"
                    If Var Is Nothing Then
                        rVar = 0
                    Else
                        ' Controllo se la stringa passata contiene valori numerici
                        If IsDBNull(Var) Or Trim(CStr(Var)) = "" Then
                            Var = "0"
                        End If
                        rVar = Format(Var, "###########0.00")
                        rVar = CStr(rVar).Replace(",", ".")
                    End If
                ' Unlike the other numeric codes, this case has no Nothing or DBNull test. Dots
                ' are first changed to the culture's mark from Format(0, "."), so the value can be
                ' formatted as "#0.00", and are then turned back to dots.
                Case "ANIA"
                    ' Controllo se la stringa passata contiene valori numerici
                    If Trim(CStr(Var)) = "" Then
                        Var = "0"
                    End If
                    rVar = Trim(Replace(CStr(Var), ".", Format(0, ".")))
                    ' Trasformo nel formato numerico corretto
                    rVar = Format(rVar, "#0.00")
                    ' Modifico il separatore dei decimali se diverso da quello di default
                    If Not Format(0, ".") = "." Then
                        rVar = Trim(Replace(CStr(rVar), Format(0, "."), "."))
                    Else
                        rVar = Trim(CStr(rVar))
                    End If
                ' Unknown codes pass Var through, converted to text by the final CStr.
                Case Else
                    rVar = Var
            End Select
        Catch ex As Exception
            ' ANIA and unknown codes have no entry here, so they return whatever rVar held when
            ' the exception occurred.
            Select Case T
                Case "T"
                    rVar = "''"
                Case "L"
                    rVar = 0
                Case "D"
                    rVar = "NULL"
                Case "N", "S", "V"
                    rVar = 0
            End Select
        End Try
        Return CStr(rVar)
    End Function

    ''' <summary>
    ''' Fills and returns a table from a SELECT. On error the message is logged and the table is
    ''' returned as filled so far, possibly empty, so callers cannot tell a failed query from one
    ''' with no rows.
    ''' </summary>
    Function ApriDataTable(ByVal Sql As String, ByVal NomeMDB As String) As DataTable
        Dim dt As DataTable = New DataTable
        Try
            ' The data adapter opens and closes the connection itself during Fill.
            Using da As New OleDb.OleDbDataAdapter(Sql, "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & NomeMDB & ";User Id=admin;Password=;")
                Logga("Database: " + da.SelectCommand.Connection.ConnectionString, Funzioni.LogType.Debug)
                Logga("Esecuzione query: " + Sql, Funzioni.LogType.Debug)
                da.Fill(dt)
            End Using
            Return dt
        Catch ex As Exception
            Logga(ex.Message, Funzioni.LogType.Error)
            Return dt
        End Try
    End Function
    ''' <summary>
    ''' Runs one statement in its own transaction and returns the affected-row count. Errors are
    ''' logged, not thrown, and the count stays 0 if execution failed. Uncommitted work is discarded
    ''' when the Using block disposes the connection.
    ''' </summary>
    Function EseguiSQL(ByVal sql As String, ByVal strFileMDB As String) As Integer
        Dim numeroRecord As Integer = 0
        Using MyConFe As OleDbConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & strFileMDB & ";User Id=admin;Password=;")
            Logga("Database: " + MyConFe.ConnectionString, Funzioni.LogType.Debug)
            Logga("Esecuzione query: " + sql, Funzioni.LogType.Debug)
            Dim tran As OleDbTransaction
            Dim cmd As New OleDbCommand
            cmd.Connection = MyConFe
            Try
                MyConFe.Open()
                tran = MyConFe.BeginTransaction()
                cmd.Connection = MyConFe
                cmd.Transaction = tran
                cmd.CommandText = sql
                numeroRecord = cmd.ExecuteNonQuery()
                tran.Commit()
                tran.Dispose()
                cmd.Dispose()
                MyConFe.Close()
            Catch ex As Exception
                Logga(ex.Message, Funzioni.LogType.Error)
            End Try
        End Using
        Return numeroRecord
    End Function
    ''' <summary>
    ''' Runs the statement on the connection of the caller's transaction, so it commits or rolls
    ''' back with the caller's other work. Nothing is caught here, so failures reach the caller,
    ''' which decides whether to roll back.
    ''' </summary>
    Function EseguiSQL(ByVal transaction As OleDbTransaction, ByVal sql As String, ByVal strFileMDB As String) As Integer
        Dim numeroRecord As Integer = 0
        Using MyConFe As OleDbConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & strFileMDB & ";User Id=admin;Password=;")
            Logga("Database: " + MyConFe.ConnectionString, Funzioni.LogType.Debug)
            Logga("Esecuzione query: " + sql, Funzioni.LogType.Debug)
            Using cmd As New OleDbCommand()
                cmd.Connection = MyConFe
                MyConFe.Open()
                cmd.Connection = transaction.Connection
                cmd.Transaction = transaction
                cmd.CommandText = sql
                numeroRecord = cmd.ExecuteNonQuery()
            End Using
        End Using
        Return numeroRecord
    End Function
    ''' <summary>
    ''' Same open, begin, execute and commit flow as EseguiSQL. The connection is closed by the
    ''' Using block's disposal instead of an explicit Close.
    ''' </summary>
    Function EseguiSQL2(ByVal sql As String, ByVal strFileMDB As String) As Integer
        Dim numeroRecord As Integer = 0
        Using MyConFe As OleDbConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & strFileMDB & ";User Id=admin;Password=;")
            Logga("Database: " + MyConFe.ConnectionString, Funzioni.LogType.Debug)
            Logga("Esecuzione query: " + sql, Funzioni.LogType.Debug)
            Dim tran As OleDbTransaction
            Dim cmd As New OleDbCommand
            cmd.Connection = MyConFe
            Try
                MyConFe.Open()
                tran = MyConFe.BeginTransaction()
                cmd.Connection = MyConFe
                cmd.Transaction = tran
                cmd.CommandText = sql
                numeroRecord = cmd.ExecuteNonQuery()
                tran.Commit()
                tran.Dispose()
            Catch ex As Exception
                Logga(ex.Message, Funzioni.LogType.Error)
            End Try
        End Using
        Return numeroRecord
    End Function


    ''' <summary>
    ''' Records an upload outcome on the CARVEI row with F_NUMPRA = intNumPra, then logs messaggio
    ''' through LogEserviceCommand. An esito of -1 increments F___ESTN, and any other value resets
    ''' it to 0, so F___ESTN counts consecutive -1 results: -1, -1, -1 gives 3, and a following 0
    ''' gives 0. Because EseguiSQL swallows errors, the message is logged even if the update fails.
    ''' </summary>
    Function ScriviLogESUL(ByVal esito As Int16, ByVal messaggio As String, ByVal intNumPra As Integer) As Integer
        Dim sql As String = ""
        If esito = -1 Then
            sql = "UPDATE CARVEI SET F___ESTN = F___ESTN + 1, F___ESOK = " & cp_ToStr("N", esito, 0) & " WHERE F_NUMPRA = " & intNumPra
        Else
            sql = "UPDATE CARVEI SET F___ESTN = 0, F___ESOK = " & cp_ToStr("N", esito, 0) & " WHERE F_NUMPRA = " & intNumPra
        End If
        EseguiSQL(sql, NFILE_Archivi)
        Dim commandLogger As New LogEserviceCommand(NPATH_Archivi, intNumPra, LogEserviceCommand.CommandType.upload)
        commandLogger.LogCommand(messaggio)
    End Function
    ''' <summary>
    ''' Same counter logic as ScriviLogESUL, but the message is logged as a download command.
    ''' </summary>
    Function ScriviLogESDL(ByVal esito As Int16, ByVal messaggio As String, ByVal intNumPra As Integer) As Integer
        Dim sql As String = ""
        If esito = -1 Then
            sql = "UPDATE CARVEI SET F___ESTN = F___ESTN + 1, F___ESOK = " & cp_ToStr("N", esito, 0) & " WHERE F_NUMPRA = " & intNumPra
        Else
            sql = "UPDATE CARVEI SET F___ESTN = 0, F___ESOK = " & cp_ToStr("N", esito, 0) & " WHERE F_NUMPRA = " & intNumPra
        End If
        EseguiSQL(sql, NFILE_Archivi)
        Dim commandLogger As New LogEserviceCommand(NPATH_Archivi, intNumPra, LogEserviceCommand.CommandType.download)
        commandLogger.LogCommand(messaggio)
    End Function
    ''' <summary>
    ''' Reads into a 255-character buffer, so longer values come back truncated. A missing key
    ''' returns lpDefault. With bRaiseError, a zero length throws, and this also happens for a key
    ''' that exists with an empty value when lpDefault is empty.
    ''' </summary>
    Friend Function IniRead(Filename As String, Section As String, Key As String, Optional lpDefault As String = "", Optional bRaiseError As Boolean = False) As String
        Dim res As String = New String(" "c, 255)
        Dim resLen As Integer = GetPrivateProfileString(Section, Key, lpDefault, res, res.Length, Filename)
        If resLen = 0 AndAlso bRaiseError Then
            Dim sErr As String
            If Not File.Exists(Filename) Then
                sErr = "Impossibile trovare il file " + Filename
            Else
                sErr = "Impossibile eseguire l'operazione: la sezione o la chiave sono errate oppure l'accesso al file non è consentito"
            End If
            Throw New Exception(sErr)
        End If
        ' Only the characters the API reported are kept, which removes the space padding of the
        ' buffer.
        Return res.Substring(0, resLen)
    End Function
    ''' <summary>
    ''' Returns True when the API reports success. On failure it returns False unless bRaiseError is
    ''' set, in which case it throws a message that depends on whether the file exists.
    ''' </summary>
    Friend Function IniWrite(Filename As String, Section As String, Key As String, Value As String, Optional bRaiseError As Boolean = False) As Boolean
        Dim N As Integer = WritePrivateProfileString(Section, Key, Value, Filename)
        If N = 0 And bRaiseError Then
            Dim sErr As String
            If Not File.Exists(Filename) Then
                sErr = "Impossibile trovare il file " + Filename
            Else
                sErr = "Impossibile eseguire l'operazione: accesso al file non consentito"
            End If
            Throw New Exception(sErr)
        Else
            If N = 0 Then
                Return False
            Else
                Return True
            End If
        End If

    End Function
    ''' <summary>
    ''' Symmetric XOR with the repeating key. Plain input is XORed and then written as two hex
    ''' digits per character, prefixed with "^" unless removeFirstCaretOnCrypt is set. Input
    ''' starting with "^" is treated as already encoded: the hex is turned back into characters and
    ''' XORed again, which restores the text. As an illustration, a character 0x41 combined with a
    ''' key character 0x20 becomes 0x61, written "61".
    ''' </summary>
    Private Function Crypt(ByVal strCifratura As String, Optional strKey As String = "GFIHSDFIO78", Optional removeFirstCaretOnCrypt As Boolean = False) As String
        Dim strCriptata As String = ""
        ' cifra o de-cifra una stringa combinandola in XOR con la chiave

        Dim intOriginal As Integer, strValNew As String
        Dim blnIsCifrata As Boolean, intLenCif As Integer
        Dim i As Integer, k As Integer
        Dim strValChr As String, strExit As String

        ' Empty, Nothing and whitespace-only input all return "".
        If strCifratura <> "" And Len(Trim(strCifratura)) <> 0 Then
            ' verifica se la stringa è da de-cifrare
            ' (la prima lettera è '^') oppure
            ' è da cifrare
            blnIsCifrata = False
            ' The direction depends only on this leading caret, which is why ScriviParametro
            ' strips a leading "^" from values before encoding.
            If Left(strCifratura, 1) = "^" Then blnIsCifrata = True
            ' decodifica la stringa in entrata se de-cifratura
            If blnIsCifrata Then
                strCifratura = Mid(strCifratura, 2)
                strExit = ""
                ' in STRVALCHR ci va il codice esadecimale da 2 char di una lettera
                strValChr = ""
                intLenCif = Len(strCifratura)
                ' conversione da 2 caratteri in 1
                For i = 1 To intLenCif Step 2
                    ' prende i caratteri a due a due
                    strValChr = Mid(strCifratura, i, 2)
                    ' converto in carattere e accodo
                    strExit = strExit + Chr(CInt(Val("&H" & strValChr)))
                Next
                strCifratura = strExit
            End If
            ' puntatore alla chiave di cifratura
            k = 1
            strValNew = ""
            intLenCif = Len(strCifratura)
            ' cifra carattere per carattere
            For i = 1 To intLenCif
                ' carattere della chiave
                intOriginal = Asc(Mid(strKey, k, 1))
                ' incrementa il puntatore
                ' per il prossimo carattere della chiave
                k = k + 1
                ' se il puntatore arriva alla fine
                ' della chiave lo fa ricominciare
                If k > Len(strKey) Then k = 1
                ' accoda il carattere combinato con la chiave
                strValNew = strValNew + Chr(Asc(Mid(strCifratura, i, 1)) Xor intOriginal)
            Next
            ' se la stringa deve essere cifrata
            ' la ricodifica in esadecimale
            If Not (blnIsCifrata) Then
                strExit = ""
                strValChr = ""
                For i = 1 To Len(strValNew)
                    strValChr = Hex(Asc(Mid(strValNew, i, 1)))
                    If Len(strValChr) = 1 Then strValChr = "0" + strValChr
                    strExit = strExit + strValChr
                Next
                ' IIf returns Object, hence the ToString before concatenation.
                strValNew = IIf(removeFirstCaretOnCrypt, "", "^").ToString() + strExit
            End If
            ' restituisce la stringa elaborata
            strCriptata = strValNew
        End If
        Crypt = strCriptata
    End Function
    ''' <summary>
    ''' Stores an encoded parameter in NFILE_Parametri. The section is upper-cased and the key
    ''' lower-cased before encoding, matching LeggiParametro, so lookups ignore case. An empty value
    ''' encodes to "", and reading it later returns the default. All errors are swallowed.
    ''' </summary>
    Public Sub ScriviParametro(ByVal sezione As String, ByVal parametro As String, ByVal valore As String)
        Try
            If Not String.IsNullOrEmpty(sezione) And Not String.IsNullOrEmpty(parametro) Then
                If String.IsNullOrEmpty(valore) Then
                    valore = ""
                End If

                ' The True flag leaves out the caret, so the INI file holds bare hex for sections,
                ' keys and values.
                Dim s As String = Crypt(sezione.ToUpper(), KEY_PARAM, True)
                Dim p As String = Crypt(parametro.ToLower(), KEY_PARAM, True)
                ' Without this, Crypt would try to decode a value starting with "^" instead of
                ' encoding it. The caret is therefore lost: a stored "^x" reads back as "x".
                If valore.Length > 0 AndAlso valore.Substring(0, 1) = "^" Then
                    valore = valore.Substring(1)
                End If
                Dim v As String = Crypt(valore, KEY_PARAM, True)
                IniWrite(NFILE_Parametri, s, p, v, False)
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Encodes the section and key exactly as ScriviParametro does, reads the hex value, and puts
    ''' "^" back in front so Crypt decodes it. For example, a value written as "abc" reads back as
    ''' "abc". The Finally replaces any blank or whitespace result with defaultValue, and so do
    ''' errors, which are swallowed.
    ''' </summary>
    Public Function LeggiParametro(ByVal sezione As String, ByVal parametro As String, Optional ByVal defaultValue As String = "") As String
        Dim valoreLetto As String = defaultValue
        Try
            If Not String.IsNullOrEmpty(sezione) And Not String.IsNullOrEmpty(parametro) Then
                Dim s As String = Crypt(sezione.ToUpper(), KEY_PARAM, True)
                Dim p As String = Crypt(parametro.ToLower(), KEY_PARAM, True)
                Dim v As String = IniRead(NFILE_Parametri, s, p, "", False)
                If String.IsNullOrEmpty(v) Then
                    valoreLetto = defaultValue
                Else
                    valoreLetto = Crypt("^" & v, KEY_PARAM, False)
                End If
            End If
        Catch ex As Exception

        Finally
            If String.IsNullOrWhiteSpace(valoreLetto) Then
                valoreLetto = defaultValue
            End If
        End Try
        Return valoreLetto
    End Function
    ''' <summary>
    ''' Resets the four authentication globals, then fills them from the Serviz table. Each row
    ''' overwrites the previous one, so the last row read wins. With no rows, a null field or a
    ''' failed connection, the error is logged and the globals keep whatever was assigned before the
    ''' failure.
    ''' </summary>
    Public Sub GetAutenticazioneWincar()
        matricolaWincar = 0
        wsUserid = ""
        partitaIvaWincar = ""
        wsPassword = ""

        Try
            Using MyConFe As OleDbConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & NFILE_Archivi & ";User Id=admin;Password=;")
                MyConFe.Open()
                Using cmd As OleDbCommand = New OleDbCommand("SELECT F_MATRICOLA, F_PARIVA FROM Serviz", MyConFe)
                    Using reader As OleDbDataReader = cmd.ExecuteReader()
                        If reader.HasRows Then
                            While reader.Read()
                                matricolaWincar = CInt(reader(0))
                                ' Left-pads to ten digits and keeps the last ten: 1234 gives
                                ' "0000001234".
                                wsUserid = Right("0000000000" & matricolaWincar.ToString(), 10)
                                partitaIvaWincar = CStr(reader(1))
                                wsPassword = partitaIvaWincar
                            End While
                        Else
                            ' No rows found.
                            Throw New Exception("No rows found in query: SELECT F_MATRICOLA, F_PARIVA FROM Serviz")
                        End If
                    End Using
                End Using

                MyConFe.Close()

            End Using

        Catch ex As Exception
            Logga(ex.Message, Funzioni.LogType.Error)
        End Try

    End Sub
    ''' <summary>
    ''' Collapses the detailed damage levels to one letter: S for replace; L for shading and the
    ''' three light levels; M and G for the medium and high levels. Any other level gives a single
    ''' space, and the mapping is the same as in ConvertXML2Damage.
    ''' </summary>
    Public Function ConvertDamage2DB(ByVal Damage As DamageLevel) As String
        Select Case Damage
            Case DamageLevel.DamageReplace
                Return "S"
            Case DamageLevel.DamageShading, DamageLevel.DamageLightMin, DamageLevel.DamageLightMed, DamageLevel.DamageLightMax
                Return "L"
            Case DamageLevel.DamageMediumMin, DamageLevel.DamageMediumMed, DamageLevel.DamageMediumMax
                Return "M"
            Case DamageLevel.DamageHighMin, DamageLevel.DamageHighMed, DamageLevel.DamageHighMax
                Return "G"
            Case Else
                Return " "
        End Select
    End Function

    ''' <summary>
    ''' Reverse mapping that always picks the middle level of each band, so DamageLightMin
    ''' round-trips to DamageLightMed. Matching is case-sensitive, and unknown codes, including "l"
    ''' and " ", give DamageReplace.
    ''' </summary>
    Public Function ConvertDamage2XML(ByVal strDamage As String) As DamageLevel
        Select Case strDamage
            Case "L"
                Return DamageLevel.DamageLightMed
            Case "M"
                Return DamageLevel.DamageMediumMed
            Case "G"
                Return DamageLevel.DamageHighMed
            Case "S"
                Return DamageLevel.DamageReplace
        End Select
        Return DamageLevel.DamageReplace
    End Function

    ''' <summary>
    ''' The code is trimmed and upper-cased. A blank code gives None, and any letter other than A or
    ''' S, such as "O" or "X", gives Operation.
    ''' </summary>
    Public Function ConvertRecordType2XML(ByVal recordType As String) As RecordType
        Select Case recordType.Trim().ToUpper()
            Case "A"
                Return DMS.RecordType.AggregatePart
            Case "S"
                Return DMS.RecordType.SinglePart
            Case ""
                Return DMS.RecordType.None
            Case Else
                Return DMS.RecordType.Operation
        End Select
    End Function
    ''' <summary>
    ''' Inverse of ConvertRecordType2XML. None and unknown values give an empty string.
    ''' </summary>
    Public Function ConvertXML2RecordType(ByVal recordType As RecordType) As String
        Select Case recordType
            Case DMS.RecordType.AggregatePart
                Return "A"
            Case DMS.RecordType.None
                Return ""
            Case DMS.RecordType.SinglePart
                Return "S"
            Case DMS.RecordType.Operation
                Return "O"
            Case Else
                Return ""
        End Select
    End Function
    Public Function ConvertXML2Damage(ByVal damage As DamageLevel) As String
        Select Case damage
            Case DMS.DamageLevel.DamageReplace
                Return "S"
            Case DMS.DamageLevel.DamageShading, DMS.DamageLevel.DamageLightMin, DMS.DamageLevel.DamageLightMed, DMS.DamageLevel.DamageLightMax
                Return "L"
            Case DMS.DamageLevel.DamageMediumMin, DMS.DamageLevel.DamageMediumMed, DMS.DamageLevel.DamageMediumMax
                Return "M"
            Case DMS.DamageLevel.DamageHighMin, DMS.DamageLevel.DamageHighMed, DMS.DamageLevel.DamageHighMax
                Return "G"
            Case Else
                Return " "
        End Select
    End Function
    ''' <summary>
    ''' Does a case-insensitive substring search, testing "D" before "S", so "DS" and "dx" give Dx
    ''' and "sx" gives Sx. Both is never produced.
    ''' </summary>
    Public Function ConvertLato2XML(ByVal strLato As String) As Side
        If InStr(1, strLato, "D", CompareMethod.Text) > 0 Then
            Return Side.Dx
        ElseIf InStr(1, strLato, "S", CompareMethod.Text) > 0 Then
            Return Side.Sx
        End If
        Return Side.None
    End Function
    ''' <summary>
    ''' Both and None both become a space, so Both does not survive a round trip through
    ''' ConvertLato2XML.
    ''' </summary>
    Public Function ConvertXML2Lato(ByVal lato As Side) As String
        Select Case lato
            Case DMS.Side.None, DMS.Side.Both
                Return " "
            Case DMS.Side.Sx
                Return "S"
            Case DMS.Side.Dx
                Return "D"
            Case Else
                Return " "
        End Select
    End Function

    Public Function ConvertPaintType2XML(ByVal paintType As DMS.PaintType) As String
        Select Case paintType
            Case DMS.PaintType.PastelSingleLayer
                Return "P"
            Case DMS.PaintType.PastelDoubleLayer
                Return "D"
            Case DMS.PaintType.MetallizedSingleLayer, DMS.PaintType.MetallizedDoubleLayer
                Return "M"
            Case DMS.PaintType.MicalizedSingleLayer, DMS.PaintType.MicalizedDoubleLayer
                Return "I"
            Case Else
        End Select
    End Function
    Public Function ConvertXML2PaintType(ByVal paintType As String) As DMS.PaintType
        Select Case paintType
            Case "P"
                Return DMS.PaintType.PastelSingleLayer
            Case "D"
                Return DMS.PaintType.PastelDoubleLayer
            Case "M"
                Return DMS.PaintType.MetallizedDoubleLayer
            Case "I"
                Return DMS.PaintType.MicalizedDoubleLayer
        End Select
    End Function
    ''' <summary>
    ''' Splits the code by position into characters 1-2, 3-4, 5 and 6-7, plus character 8 when the
    ''' code is longer than 7; otherwise the fifth group is "#". For example, "ABCDEFGH" gives AB,
    ''' CD, E, FG and H. Mid returns "" past the end, so a short code yields empty groups. The
    ''' result is True when at least one Descrizioni row in NFILE_wcDBF matches all five groups.
    ''' </summary>
    Public Function RigoCodiceFiatWY(ByVal codice As String) As Boolean
        Dim result As Boolean = False
        Dim group1 As String = Mid(codice, 1, 2)
        Dim group2 As String = Mid(codice, 3, 2)
        Dim group3 As String = Mid(codice, 5, 1)
        Dim group4 As String = Mid(codice, 6, 2)
        Dim group5 As String = "#"
        If codice.Length > 7 Then
            group5 = Mid(codice, 8, 1)
        End If

        Dim sql As String = " SELECT COUNT(*) AS Numero FROM Descrizioni "
        sql &= " WHERE GROUP1 = " & cp_ToStr("T", group1, 0)
        sql &= " AND GROUP2 = " & cp_ToStr("T", group2, 0)
        sql &= " AND GROUP3 = " & cp_ToStr("T", group3, 0)
        sql &= " AND GROUP4 = " & cp_ToStr("T", group4, 0)
        sql &= " AND GROUP5 = " & cp_ToStr("T", group5, 0)

        Dim dt As DataTable = ApriDataTable(sql, NFILE_wcDBF)
        ' A failed query returns an empty table from ApriDataTable, so this yields False. A
        ' lunghezza of 0 leaves the count untruncated.
        If Not dt.Rows.Count <= 0 AndAlso CInt(GetFieldNull(dt.Rows(0)("Numero"), 0)) > 0 Then
            result = True
        End If
        Return result
    End Function
    ''' <summary>
    ''' Compares the whole code against GROUP1 only, with the same count test and the same False
    ''' result on query failure.
    ''' </summary>
    Public Function RigoCodiceNonFiatWY(ByVal codice As String) As Boolean
        Dim result As Boolean = False
        Dim group1 As String = codice
        Dim sql As String = " SELECT COUNT(*) AS Numero FROM Descrizioni "
        sql &= " WHERE GROUP1 = " & cp_ToStr("T", group1, 0)

        Dim dt As DataTable = ApriDataTable(sql, NFILE_wcDBF)
        If Not dt.Rows.Count <= 0 AndAlso CInt(GetFieldNull(dt.Rows(0)("Numero"), 0)) > 0 Then
            result = True
        End If
        Return result
    End Function
    ''' <summary>
    ''' TryParse leaves 0 on failure, so "12a" and an overflowing "3000000000" both give 0.
    ''' </summary>
    Public Function MyValInt(ByVal value As String) As Integer
        Dim res As Integer
        Int32.TryParse(value, res)
        Return res
    End Function
    ''' <summary>
    ''' Same pattern as MyValInt for 64-bit values: unparsable text gives 0.
    ''' </summary>
    Public Function MyValLong(ByVal value As String) As Long
        Dim res As Long
        Int64.TryParse(value, res)
        Return res
    End Function
    ''' <summary>
    ''' Parses with the current culture and allows group separators, so under a culture that uses
    ''' "." for grouping, "1.5" parses as 15. Failure gives 0.
    ''' </summary>
    Public Function MyValDouble(ByVal value As String) As Double
        Dim res As Double
        Double.TryParse(value, res)
        Return res
    End Function
    ''' <summary>
    ''' Same current-culture parsing as MyValDouble. Unparsable text gives 0.
    ''' </summary>
    Public Function MyValDec(ByVal value As String) As Decimal
        Dim res As Decimal
        Decimal.TryParse(value, res)
        Return res
    End Function

    Private Sub LogEserviceUpload()

    End Sub

End Module
