''' <summary>
''' Holds process-wide settings that other code reads and writes. They cover the DMS service address
''' and codes, the synchronisation interval and retry count, proxy credentials, the Wincar serial
''' number and VAT number, web service credentials, and the flags for sending clients.
''' </summary>
Module Modulo_Dichiarazioni
    'Costante che definisce ogni quanto eseguire la sincronizzazione in minuti
    Public Const MinutiSincronizzazioneDefault As Integer = 0

    Public DMSServices As String
    Public MinutiSincronizzazione As Decimal

    Public CheckPraticaEservice As Boolean
    Public OperazioneSincronia As String
    Public TentativiSincronia As Decimal
    Private _DMSSiteCode As String
    ''' <summary>
    ''' A null or empty value is replaced by "000" on read and stored, so assigning Nothing or ""
    ''' turns into "000" from the next read onward.
    ''' </summary>
    Public Property DMSSiteCode As String
        Get
            If String.IsNullOrEmpty(_DMSSiteCode) Then
                _DMSSiteCode = "000"
            End If
            Return _DMSSiteCode
        End Get
        Set(val As String)
            _DMSSiteCode = val
        End Set
    End Property

    Public DMSAccCode As String

    Public ProxyAttivo As Boolean
    Public ProxyUser As String
    Public ProxyPwd As String
    Public ProxyDomain As String
    Public ProxyIp As String
    Public ProxyPort As Integer

    Public matricolaWincar As Integer
    Public partitaIvaWincar As String

    Public wsUserid As String
    Public wsPassword As String
    Public blnInviaClientiCSV As Boolean
    Public blnInviaClientiServizio As Boolean

End Module
