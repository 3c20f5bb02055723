' Looks up VAT codes in the CodiciIVA table, creates them when needed, and resolves a customer's
' per-category VAT codes and percentages. GetConcreteVatValue finds a code by percentage and, when
' none matches, inserts a new one numbered after the current maximum. GetDefaulValues reads the
' customer's codes from Client, fills any gaps from the caller's VatCodes settings, and calls
' GetPerc once for each positive code. Each GetPerc call opens its own connection. Every method
' connects through the inherited ArchivesConnectionString.
Imports System.Data.OleDb
Imports System.Text

Public Class VatCodeRepository  'non necessita di interfaccia : ci lavoro in un'integrazione idonea ad operare solo sul sistema locale quindi non chiamerà il web service
    'ho imparato che gli accessi in scrittura a database Wincar nella versione 2.0 vengono eseguiti solo sul db locale del cliente, dopodichè uno strumento ad-hoc si occuperà di inoltrare su web service i dati insert/update effettuati. Con questa modalità la gestione sia facile e non siano necessari controlli onerosi in fase di test con webservice a disposizione degli sviluppatori.
    Inherits WincarRepository
    Public Sub New(tables_jet_OLEDB_DataSource As String)
        MyBase.New(tables_jet_OLEDB_DataSource, Nothing)
    End Sub
    'se l'iva richiesta non è presente la si deve creare
    Public Function GetConcreteVatValue(vatValue As Double) As VatCode
        ' Stays Nothing when vatValue is zero or negative, because both the lookup and the insert
        ' are skipped.
        Dim result As VatCode = Nothing

        If vatValue > 0 Then
            Using conn = New OleDbConnection(Me.ArchivesConnectionString)
                conn.Open()

                Dim q As New StringBuilder()
                q.AppendLine(String.Format("SELECT * FROM CodiciIVA WHERE {0} = @vatPerc ", VatCode.GetDatabaseFieldName(NameOf(VatCode.VatPerc))))

                Using command = New OleDbCommand(q.ToString(), conn)
                    command.Parameters.AddWithValue("vatPerc", vatValue)

                    Using reader = command.ExecuteReader()

                        ' If several rows share the percentage, each iteration overwrites result,
                        ' so the last row read wins.
                        While reader.Read()
                            ' NULL columns become 0 through the explicit defaults; the VatCode
                            ' column is fetched by the literal name "VatCode" and read as a
                            ' Double.
                            Dim vCode = New VatCode With
                                {
                                        .Id = reader.GetValue(Of Integer)(VatCode.GetDatabaseFieldName(NameOf(VatCode.Id)), 0),
                                        .VatPerc = reader.GetValue(Of Double)(VatCode.GetDatabaseFieldName(NameOf(VatCode.VatPerc)), 0),
                                        .VatCode = reader.GetValue(Of Double)(VatCode.GetDatabaseFieldName("VatCode"), 0)
                                }
                            result = vCode
                        End While
                    End Using
                End Using

                If result Is Nothing Then
                    'inserisco se non esiste
                    q = New StringBuilder()
                    q.AppendLine(String.Format("SELECT MAX({0}) AS MAX_CODIVA FROM CodiciIVA", VatCode.GetDatabaseFieldName(NameOf(VatCode.Id))))
                    Dim codeMax As Integer

                    Using command = New OleDbCommand(q.ToString(), conn)
                        ' On an empty table MAX returns NULL, Convert.ToString turns DBNull into
                        ' an empty string, TryParse fails and leaves codeMax at 0, so the first
                        ' code created is 1; with an existing maximum of 7 the new Id is 8.
                        Integer.TryParse(Convert.ToString(command.ExecuteScalar()), codeMax)
                        codeMax = codeMax + 1
                    End Using

                    q = New StringBuilder()
                    ' The same vatValue goes into both the code column and the percentage column
                    ' of the new row.
                    q.AppendLine(String.Format("INSERT INTO CodiciIVA ({0} , {1}, {2}, {3})", VatCode.GetDatabaseFieldName(NameOf(VatCode.Id)), VatCode.GetDatabaseFieldName("VatCode"), VatCode.GetDatabaseFieldName(NameOf(VatCode.VatPerc)), VatCode.GetDatabaseFieldName(NameOf(VatCode.Description))))
                    q.AppendLine("VALUES(")
                    q.AppendLine("@codeMax")
                    q.AppendLine(", @vatValue")
                    q.AppendLine(", @vatValue")
                    ' For a vatValue of 22 this produces the description "IVA 22 %".
                    Dim description As String = String.Format("IVA {0} %", vatValue)

                    q.AppendLine(", @description")
                    q.AppendLine(")")

                    Using command = New OleDbCommand(q.ToString(), conn)
                        ' OleDb binds parameters by position, not by name, so the four values
                        ' added here fill the four placeholders in order; the third placeholder,
                        ' written @vatValue, receives the vatPerc parameter, which holds the same
                        ' number.
                        command.Parameters.AddWithValue("codeMax", codeMax)
                        command.Parameters.AddWithValue("vatValue", vatValue)
                        command.Parameters.AddWithValue("vatPerc", vatValue) 'risulta identico al valore visualizzato, in seguito potrà subire variazioni se presa la decisione
                        command.Parameters.AddWithValue("description", description)

                        command.ExecuteNonQuery()
                        ' The returned object mirrors the inserted row without reading it back
                        ' from the database.
                        result = New VatCode With {
                           .Id = codeMax,
                           .VatCode = vatValue,
                           .VatPerc = vatValue,
                           .Description = description
                        }
                    End Using

                End If
            End Using
        End If

        Return result
    End Function


    ''' <summary>
    ''' With no Client row for customerCode, all four codes stay 0 and every category falls back to
    ''' the vatCodes settings.
    ''' </summary>
    Public Function GetDefaulValues(vatCodes As VatCode.VatCodes, customerCode As Integer) As VatValues

        Dim pc As Integer, lc As Integer, mc As Integer, vc As Integer
        Using conn = New OleDbConnection(Me.ArchivesConnectionString)
            conn.Open()

            Using command = New OleDbCommand("SELECT * FROM Client WHERE F_CODCLI = @customerCode", conn)
                command.Parameters.AddWithValue("customerCode", customerCode)

                Using reader = command.ExecuteReader()
                    While reader.Read()
                        Dim vatPart As Integer = reader.GetValue(Of Integer)("F_CIVAESE", 0)
                        'se il primo è ad esSe valorizzato F_CIVAESE i successivi sono a 0
                        If vatPart > 0 Then
                            ' A positive F_CIVAESE overrides the four per-category columns; for
                            ' example, F_CIVAESE 5 makes pc, lc, mc and vc all 5.
                            pc = vatPart
                            lc = vatPart
                            mc = vatPart
                            vc = vatPart
                        Else
                            ' Otherwise each code comes from its own column, and NULL reads as 0;
                            ' if several rows match, the last one read decides.
                            pc = reader.GetValue(Of Integer)("F_CIVARIC", 0)
                            lc = reader.GetValue(Of Integer)("F_CIVAMAN", 0)
                            mc = reader.GetValue(Of Integer)("F_CIVAMAT", 0)
                            vc = reader.GetValue(Of Integer)("F_CIVAVAR", 0)
                        End If
                    End While
                End Using
            End Using
        End Using

        'le impostazioni dell'utente
        If pc <= 0 Then pc = vatCodes.PartsVatCode
        ' A code of 0 or less is replaced by the matching setting; for example, F_CIVAMAN 0 with
        ' LabourVatCode 3 gives lc 3.
        If lc <= 0 Then lc = vatCodes.LabourVatCode
        If mc <= 0 Then mc = vatCodes.MaterialVatCode
        If vc <= 0 Then vc = vatCodes.VariousVatCode

        'il valore di IVA
        Dim pp As Double
        Dim lp As Double
        Dim mp As Double
        Dim vp As Double

        ' GetPerc runs only for positive codes, so a code that is still 0 or negative after the
        ' fallback keeps a percentage of 0.
        If pc > 0 Then pp = Me.GetPerc(pc)
        If lc > 0 Then lp = Me.GetPerc(lc)
        If mc > 0 Then mp = Me.GetPerc(mc)
        If vc > 0 Then vp = Me.GetPerc(vc)

        ' Each pair holds a code and its percentage, in the order pc, lc, mc, vc.
        Return New VatValues(New KeyValuePair(Of Integer, Double)(pc, pp),
                          New KeyValuePair(Of Integer, Double)(lc, lp),
                          New KeyValuePair(Of Integer, Double)(mc, mp),
                          New KeyValuePair(Of Integer, Double)(vc, vp))

    End Function

    ''' <summary>
    ''' Returns F_IVA_PERCEN of the first row with the given F_IVA_CODICE, or 0 when no row matches
    ''' or the value is NULL; Exit While stops after that first row.
    ''' </summary>
    Private Function GetPerc(vatCode As Integer) As Double
        Dim result As Double
        Using conn = New OleDbConnection(Me.ArchivesConnectionString)
            conn.Open()

            Using command = New OleDbCommand("select F_IVA_PERCEN from CodiciIVA where F_IVA_CODICE = @vatCode ", conn)
                command.Parameters.AddWithValue("vatCode", vatCode)

                Using reader = command.ExecuteReader()
                    While reader.Read()
                        result = reader.GetValue(Of Double)("F_IVA_PERCEN", 0)
                        Exit While
                    End While
                End Using
            End Using
        End Using

        Return result
    End Function
End Class
