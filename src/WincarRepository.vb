''' <summary>
''' Represents the wincar repository.
''' </summary>
Public Class WincarRepository
    ''' <summary>
    ''' The archives connections string.
    ''' </summary>
    Public ReadOnly ArchivesConnectionString As String

    ''' <summary>
    ''' The tables connections string.
    ''' </summary>
    Public ReadOnly TablesConnectionString As String

    ''' <summary>
    ''' Initializes a new instance of the <see cref="T:BRINENOR.DMS.WincarClient.WincarRepository" /> class.
    ''' </summary>
    ''' <param name="jet_OLEDB_DataSource">The jet oledb data source.</param>
    ''' <param name="tables_jet_OLEDB_DataSource">The tables jet oledb data source.</param>
    Sub New(jet_OLEDB_DataSource As String, tables_jet_OLEDB_DataSource As String)
        ' Only the archives path is checked; the tables path is used as given.
        If String.IsNullOrWhiteSpace(jet_OLEDB_DataSource) Then
            Throw New ArgumentNullException($"{NameOf(jet_OLEDB_DataSource)} cannot be null.")
        End If

        ' Both strings open the file through the Jet 4.0 OLE DB provider as user admin with an
        ' empty password.
        ArchivesConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & jet_OLEDB_DataSource & ";User Id=admin;Password=;"
        TablesConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & tables_jet_OLEDB_DataSource & ";User Id=admin;Password=;"
    End Sub

    ''' <summary>
    ''' Turns a value into a Jet SQL literal chosen by the type code T: "T" text, "L" logical, "D"
    ''' date, "N"/"V" number, "S" two-decimal number, "ANIA", or passthrough for any other code;
    ''' failures fall back to per-type defaults in the Catch.
    ''' </summary>
    Public Function cp_ToStr(T As String, Var As Object, Optional lunghezza As Integer = 0) As String

        Dim retVar As Object = Nothing
        Try


            Select Case T

                Case "T"

                    If Var Is Nothing Then
                        ' A Nothing text value becomes the empty literal ''.
                        retVar = "''"
                    Else
                        Dim appo As String = Var

                        ' Truncation happens before quotes are doubled, so the result can be
                        ' longer than lunghezza: with lunghezza 4, O'Brien becomes O'Br and then
                        ' 'O''Br'.
                        If lunghezza > 0 Then appo = Left(appo, lunghezza)
                        retVar = "'" & Replace(appo, "'", "''") & "'"
                    End If

                Case "L"

                    If Var Is Nothing Then
                        retVar = False
                    Else
                        ' S, 1, -1 and TRUE (S and TRUE in any case) give -1, which is Jet's True;
                        ' every other value gives "0".
                        If Var.ToString().Trim().ToUpper() = "S" Or Var.ToString().Trim() = "1" Or Var.ToString().Trim() = "-1" Or Var.ToString().Trim().ToUpper() = "TRUE" Then
                            retVar = -1
                            Return retVar
                        Else
                            Return "0"
                        End If
                    End If


                Case "D"
                    If Var Is Nothing Then
                        retVar = "NULL"
                    Else
                        If (IsDate(Var)) = False Then
                            retVar = "NULL"
                        Else
                            Dim appoData As Date = Var
                            ' Values that are not dates, or fall outside 1900-01-01 to 2200-01-01,
                            ' become the unquoted keyword NULL.
                            If appoData < New Date(1900, 1, 1) Or appoData > New Date(2200, 1, 1) Then
                                retVar = "NULL"
                            Else
                                ' The time is written only when the hour or the minute is nonzero,
                                ' and seconds are always dropped; the backslashes keep / and :
                                ' literal whatever the culture.
                                If appoData.Hour > 0 Or appoData.Minute > 0 Then
                                    retVar = "#" & Format(appoData, "MM\/dd\/yyyy") & " " & Format(appoData, "HH\:mm") & "#"
                                    retVar = Replace(retVar, ".", ":")
                                Else
                                    retVar = "#" & Format(appoData, "MM\/dd\/yyyy") & "#"
                                End If
                            End If
                        End If


                    End If


                Case "N"

                    'Al momento li passo così come sono se inteneri questo come si deve devo 
                    'comunuqe tenere conto del "." e della "," come separatore 
                    'del numero nell'esportazione e metterlo fisso .

                    If Var Is Nothing Then
                        retVar = 0
                    Else

                        If IsDBNull(Var) Or Trim(Var) = "" Then Var = "0"
                        retVar = Trim(Var)
                        ' With both comma and dot, commas are taken as thousands separators
                        ' (1,234.5 becomes 1234.5); with a comma alone, it is the decimal mark
                        ' (12,5 becomes 12.5).
                        If InStr(retVar, ",") > 0 Then
                            If InStr(retVar, ".") > 0 Then
                                retVar = Replace(retVar, ",", "") ' separatore del miglio)
                            Else
                                retVar = Replace(retVar, ",", ".") '  separatore di virgola)
                            End If
                        End If

                        ' Format(0, ".") is taken as the culture's decimal separator; if that is
                        ' not a dot, it is replaced by one.
                        If Format(0, ".") <> "." Then
                            retVar = Trim(Replace(retVar, Format(0, "."), "."))
                        End If

                    End If

                ' Follows the same steps as "N".
                Case "V"
                    If Var Is Nothing Then
                        retVar = 0
                    Else

                        If IsDBNull(Var) Or Trim(Var) = "" Then Var = "0"
                        retVar = Trim(Var)
                        If InStr(retVar, ",") > 0 Then
                            If InStr(retVar, ".") > 0 Then
                                retVar = Replace(retVar, ",", "") ' separatore del miglio)
                            Else
                                retVar = Replace(retVar, ",", ".") '  separatore di virgola)
                            End If
                        End If

                        If Format(0, ".") <> "." Then
                            retVar = Trim(Replace(retVar, Format(0, "."), "."))
                        End If

                    End If
                Case "S"

                    If Var Is Nothing Then
                        retVar = 0
                    Else

                        If IsDBNull(Var) Or Trim(Var) = "" Then Var = "0"
                        ' The pattern rounds a numeric Var to two decimals; the comma replacement
                        ' then gives 1234.50 even where the culture would write 1234,50.
                        retVar = String.Format("{0:###########0.00}", Var)
                        retVar = CStr(retVar).Replace(",", ".")
                    End If
                Case "ANIA"

                    ' There is no Nothing check here; Trim turns Nothing into "", so it becomes
                    ' "0".
                    If Trim(Var) = "" Then Var = "0"
                    ' Dots are swapped for the culture separator before "#0.00" formatting, then
                    ' swapped back to dots.
                    retVar = Trim(Replace(Var, ".", Format(0, ".")))

                    retVar = Format(retVar, "#0.00")


                    If Format(0, ".") <> "." Then
                        retVar = Trim(Replace(retVar, Format(0, "."), "."))
                    Else
                        retVar = Trim(retVar)
                    End If

                ' Unknown codes return Var unchanged, only converted to String.
                Case Else
                    retVar = Var

            End Select
        Catch ex As Exception
            ' The Catch resets only the T, L, D, N, S and V codes; for "ANIA" and other codes,
            ' retVar keeps whatever it held when the exception was thrown.
            Select Case T

                Case "T"
                    retVar = "''"

                Case "L"
                    retVar = 0

                Case "D"
                    retVar = "NULL"

                Case "N", "S", "V"
                    retVar = 0
            End Select
        End Try

        ' retVar is an Object that is converted to String on return, so -1 becomes "-1" and the
        ' Nothing case of "L" becomes "False".
        Return retVar
    End Function

End Class
