''' <summary>
''' Derives the full paths of the archive databases, the parameters file, the date-table file and
''' the resources folder. These come from NPATH_Archivi and NPATH_Bandat, which must already be set,
''' and then the required files are checked. PercorsiFile returns True only when wcTabelle.mdb,
''' wcArchivi.mdb and the given Imposta.dat all exist. Otherwise it logs a warning naming the first
''' missing one and returns False. Exceptions are logged as errors and also give False.
''' </summary>
Module Percorsi
    Public NFILE_PercorsiIni As String
    Public NPATH_Archivi As String
    Public NPATH_Bandat As String
    Public NPATH_Risorse As String
    Public NFILE_Archivi As String
    Public NFILE_Fatture As String
    Public NFILE_Tabelle As String
    Public NFILE_wcDBF As String             'per tabella date invio
    Public NFILE_ImpostaDat As String
    Public NFILE_Parametri As String

    Public Function PercorsiFile(appPath As String, impostaDatFullPath As String) As Boolean
        Try
            ' Names are joined with a literal backslash, so the folder must have no trailing
            ' separator: "C:\W\Archivi" gives "C:\W\Archivi\wcTabelle.mdb".
            NFILE_Tabelle = NPATH_Archivi & "\wcTabelle.mdb"
            NFILE_Archivi = NPATH_Archivi & "\wcArchivi.mdb"
            NFILE_Fatture = NPATH_Archivi & "\wcFatture.mdb"
            NFILE_Parametri = NPATH_Archivi & "\parametri.cfg"

            NFILE_wcDBF = NPATH_Bandat & "\wcBDF2.dat"

            ' se il percorso risorse non e' nel percorsi.ini si usa la cartella Risorse in cui sta l'exe
            NPATH_Risorse = Funzioni.IniRead(NFILE_PercorsiIni, "PERCORSI", "Risorse", "", False)
            ' An empty value read from the PERCORSI section falls back to the Risorse folder
            ' beside the executable.
            If NPATH_Risorse = "" Then NPATH_Risorse = appPath & "\Risorse"

            NFILE_ImpostaDat = impostaDatFullPath

            ' Only these three files are checked, and wcFatture.mdb, parametri.cfg and wcBDF2.dat
            ' are assigned without being checked.
            If Not System.IO.File.Exists(NFILE_Tabelle) Then
                Funzioni.Logga("File " & NFILE_Tabelle & " non trovato", Funzioni.LogType.Warn)
                PercorsiFile = False
                Exit Function
            End If

            If Not System.IO.File.Exists(NFILE_Archivi) Then
                Funzioni.Logga("File " & NFILE_Archivi & " non trovato", Funzioni.LogType.Warn)
                PercorsiFile = False
                Exit Function
            End If

            If Not System.IO.File.Exists(NFILE_ImpostaDat) Then
                Funzioni.Logga("File " & NFILE_ImpostaDat & " non trovato", Funzioni.LogType.Warn)
                PercorsiFile = False
                Exit Function
            End If

            Return True
        Catch ex As Exception
            Funzioni.Logga(ex.Message, Funzioni.LogType.Error)
            Return False
        End Try
    End Function
End Module
