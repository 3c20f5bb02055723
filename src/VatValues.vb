''' <summary>
''' Holds the VAT rate pairs for four charge categories (parts, labour, consumable materials and
''' various) and builds them from stored settings. Each pair carries a VAT code as key and its
''' percentage as value. GetVatCodes reads the four codes from the PARAMETRI settings.
''' GetDefaultValues looks up each code's percentage in the CodiciIVA table. GetConcreteVatValue
''' goes the other way: it maps a percentage to a code and adds a CodiciIVA row when no code has
''' that percentage.
''' </summary>
Public Class VatValues
    ''' <summary>
    ''' Set only by the constructor and exposed read-only, so an instance never changes after
    ''' creation.
    ''' </summary>
    Private _PartsVat As KeyValuePair(Of Integer, Double)
    Private _LabourVat As KeyValuePair(Of Integer, Double)
    Private _MaterialVat As KeyValuePair(Of Integer, Double)
    Private _VariousVat As KeyValuePair(Of Integer, Double)

#Region " Constructors "
    Public Sub New(ByVal partsVat As KeyValuePair(Of Integer, Double), ByVal labourVat As KeyValuePair(Of Integer, Double), ByVal materialVat As KeyValuePair(Of Integer, Double), ByVal variousVat As KeyValuePair(Of Integer, Double))
        _PartsVat = partsVat
        _LabourVat = labourVat
        _MaterialVat = materialVat
        _VariousVat = variousVat
    End Sub
#End Region

#Region " Properties "
    Public ReadOnly Property PartsVat As KeyValuePair(Of Integer, Double)
        Get
            Return _PartsVat
        End Get
    End Property

    Public ReadOnly Property LabourVat As KeyValuePair(Of Integer, Double)
        Get
            Return _LabourVat
        End Get
    End Property

    Public ReadOnly Property MaterialVat As KeyValuePair(Of Integer, Double)
        Get
            Return _MaterialVat
        End Get
    End Property

    Public ReadOnly Property VariousVat As KeyValuePair(Of Integer, Double)
        Get
            Return _VariousVat
        End Get
    End Property

#End Region

#Region " Public Methods "

    ''' <summary>
    ''' A code with no matching CodiciIVA row keeps percentage 0 in its pair. The pair's key is
    ''' still the configured code.
    ''' </summary>
    Public Shared Function GetDefaultValues() As VatValues

        Dim ris As VatValues = Nothing

        Dim codiciIVA As VatCode.VatCodes = GetVatCodes()

        Dim dr As DataTable = Funzioni.ApriDataTable("SELECT * FROM CodiciIVA", Percorsi.NFILE_Tabelle)

        Dim pVat As Double
        Dim lVat As Double
        Dim mVat As Double
        Dim vVat As Double

        ' Each row is tested against all four codes, so one row can fill several categories when
        ' they share a code.
        For Each row As DataRow In dr.Rows
            If Funzioni.MyValDouble(Funzioni.GetFieldNull(row("F_IVA_CODICE"), 0)) = codiciIVA.PartsVatCode Then pVat = Funzioni.MyValDouble(Funzioni.GetFieldNull(row("F_IVA_PERCEN"), 0))
            If Funzioni.MyValDouble(Funzioni.GetFieldNull(row("F_IVA_CODICE"), 0)) = codiciIVA.LabourVatCode Then lVat = Funzioni.MyValDouble(Funzioni.GetFieldNull(row("F_IVA_PERCEN"), 0))
            If Funzioni.MyValDouble(Funzioni.GetFieldNull(row("F_IVA_CODICE"), 0)) = codiciIVA.MaterialVatCode Then mVat = Funzioni.MyValDouble(Funzioni.GetFieldNull(row("F_IVA_PERCEN"), 0))
            If Funzioni.MyValDouble(Funzioni.GetFieldNull(row("F_IVA_CODICE"), 0)) = codiciIVA.VariousVatCode Then vVat = Funzioni.MyValDouble(Funzioni.GetFieldNull(row("F_IVA_PERCEN"), 0))
            ' The scan stops early only once all four percentages are positive. A code rated at 0%
            ' or missing from the table makes the loop read every row. Until the loop stops, a
            ' later row with the same code overwrites the earlier percentage.
            If pVat > 0 AndAlso lVat > 0 AndAlso mVat > 0 AndAlso vVat > 0 Then Exit For
        Next

        ris = New VatValues(New KeyValuePair(Of Integer, Double)(codiciIVA.PartsVatCode, pVat),
                             New KeyValuePair(Of Integer, Double)(codiciIVA.LabourVatCode, lVat),
                             New KeyValuePair(Of Integer, Double)(codiciIVA.MaterialVatCode, mVat),
                             New KeyValuePair(Of Integer, Double)(codiciIVA.VariousVatCode, vVat))

        Return ris
  End Function

    Public Shared Function GetVatCodes() As VatCode.VatCodes
        Dim codeParts As Integer = Funzioni.MyValInt(Funzioni.LeggiParametro("PARAMETRI", "CodiceIVARicambi", ""))
        Dim codeLabour As Integer = Funzioni.MyValInt(Funzioni.LeggiParametro("PARAMETRI", "CodiceIVAManodopera", ""))
        Dim codeMaterial As Integer = Funzioni.MyValInt(Funzioni.LeggiParametro("PARAMETRI", "CodiceIVAMaterialiConsumo", ""))
        Dim codeVarious As Integer = Funzioni.MyValInt(Funzioni.LeggiParametro("PARAMETRI", "CodiceIVAVarie", ""))
        Return New VatCode.VatCodes With {
            .LabourVatCode = codeLabour,
            .MaterialVatCode = codeMaterial,
            .PartsVatCode = codeParts,
            .VariousVatCode = codeVarious}
    End Function

    ''' <summary>
    ''' Returns the default pair (key 0, value 0) when vatValue is zero or negative, or when the
    ''' insert reports no rows affected.
    ''' </summary>
    Public Shared Function GetConcreteVatValue(vatValue As Double) As KeyValuePair(Of Integer, Double)
        Dim ret As KeyValuePair(Of Integer, Double)

        If vatValue > 0 Then
            Dim dtVat As DataTable = Funzioni.ApriDataTable("SELECT * FROM CodiciIVA WHERE F_IVA_PERCEN = " & Funzioni.cp_ToStr("N", vatValue, 0), Percorsi.NFILE_Tabelle)
            ' No code carries this exact percentage, so a new CodiciIVA row is created for it.
            If dtVat Is Nothing OrElse dtVat.Rows.Count = 0 Then
                'Ricerco l'ultimo codice IVA inserito considerando come valore possibile la cifra intera in ordine verso l'alto considerata valore IVA
                Dim newCode As Integer = 0
                dtVat = Funzioni.ApriDataTable("SELECT MAX(F_IVA_CODIVA) AS MAX_CODIVA FROM CodiciIVA", Percorsi.NFILE_Tabelle)
                If dtVat IsNot Nothing AndAlso dtVat.Rows.Count > 0 Then
                    ' The new row id is one past the current maximum F_IVA_CODIVA. For example, a
                    ' maximum of 7 gives 8. An empty table yields a null maximum, which the
                    ' GetFieldNull default turns into 0 + 1.
                    newCode = Funzioni.MyValInt(Funzioni.GetFieldNull(dtVat.Rows(0)("MAX_CODIVA"), 0)) + 1
                    Dim newDescrip As String = String.Format("IVA {0} %", vatValue)
                    Dim sql As String = "INSERT INTO CodiciIVA (F_IVA_CODIVA, F_IVA_CODICE, F_IVA_PERCEN, F_IVA_DESCRI) VALUES ( "
                    sql = sql & newCode
                    sql = sql & " , " & Funzioni.cp_ToStr("N", vatValue, 0)
                    ' The percentage is written as both the code and the rate, which is why the
                    ' success branch returns CInt(vatValue) as the key. For example, 10 gives code
                    ' 10 and rate 10.
                    sql = sql & " , " & Funzioni.cp_ToStr("N", vatValue, 0)
                    sql = sql & " , " & Funzioni.cp_ToStr("T", newDescrip, 0)
                    sql = sql & " ) "
                    ' A result of 0 is treated as a failed insert. Only a warning is logged and
                    ' ret stays at its default.
                    If Funzioni.EseguiSQL(sql, Percorsi.NFILE_Tabelle) = 0 Then
                        Funzioni.Logga("Nuovo record tabella CodiciIVA non inserito: " & newDescrip, Funzioni.LogType.Warn)
                    Else
                        ret = New KeyValuePair(Of Integer, Double)(CInt(vatValue), vatValue)
                    End If
                End If
            Else
                ' When several codes share this percentage, the code from the first returned row
                ' is used.
                ret = New KeyValuePair(Of Integer, Double)(Funzioni.MyValInt(Funzioni.GetFieldNull(dtVat.Rows(0)("F_IVA_CODICE"), 0)), vatValue)
            End If
        End If

        Return ret
    End Function

#End Region

End Class
