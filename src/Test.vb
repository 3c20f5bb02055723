''' <summary>
''' A Windows form whose buttons each trigger one operation by hand. The operations cover sending
''' and receiving clients, dossiers and users, configuration, deleting a dossier and a bulk client
''' export, through Driver, FunzioniWS and Init_driver. Some handlers first initialise Driver with
''' an application path, an Imposta.dat path and a web service endpoint, either through
''' Driver.Execute or Driver.Inizializza, and then call the operation. Results appear in message
''' boxes or a list dialog.
''' </summary>
Friend Class Test

    Private Sub Button1_Click_1(sender As Object, e As EventArgs) Handles Button1.Click
        FunzioniWS.ClientiInvia(0)
    End Sub


    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Dim apppath = My.Application.Info.DirectoryPath

        Dim impostaDatFullPath = apppath & "\Archivi\Imposta.dat"

        Dim SOAPWebService = "http://localhost:2326/WincarWS.asmx"
        Dim list As List(Of String) =
                New List(Of String) From {String.Format("apppath|{0}@{1}@{2}", apppath, impostaDatFullPath, SOAPWebService)}

        Driver.Execute(list.AsReadOnly())

        Driver.InviaPratica(714)
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        FunzioniWS.ClientiRicevi(0)
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        FunzioniWS.PraticheRicevi(0)
    End Sub

    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        Driver.Inizializza("\\fileserver.example\Wincar", "\\fileserver.example\wincar\archivi\imposta.dat",
                           "https://ws.example/ws_proxy/dmswincarws_v1/wincarws.asmx")
        Driver.Configurazione()
    End Sub

    Private Sub Test_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        Driver.Inizializza(My.Application.Info.DirectoryPath, "",
                           "https://ws.example/ws_proxy/dmswincarws_v1/wincarws.asmx")
        Init_driver.CheckPratica2(101)
    End Sub

    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        Driver.Inizializza("\\testserver.example\condivisa\utente\cliente\wincar", "",
                           "https://ws.example/ws_proxy/dmswincarws_v1/wincarws.asmx")
        ' The dossier number is taken from the text typed in TextBox1.
        Driver.InviaPratica(Funzioni.MyValLong(TextBox1.Text))
    End Sub

    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click
        Driver.RiceviPratica(Funzioni.MyValLong(TextBox2.Text))
    End Sub

    Private Sub Button9_Click(sender As Object, e As EventArgs) Handles Button9.Click
        Try
            If MessageBox.Show("Procedere con l'esportazione massiva dell'anagrafica clienti verso eService?",
                               "wcDMSWincar", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                Exit Sub
            End If
            ' The second question appears only when at least one client lacks privacy consent.
            Dim num = Driver.ClientiSenzaPrivacy()
            Dim blnConsensoPrivacy As Boolean = True
            If num > 0 Then
                'Domanda se esportare anche l'anagrafica clienti senza consenso privacy
                If MessageBox.Show(
                    "Attenzione nell'archivio sono presenti " & num.ToString &
                    " clienti che non hanno il consenso alla privacy, vuoi inviare anche questi?", "wcDMSWincar",
                    MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                    ' blnConsensoPrivacy starts as True, and answering Yes clears it so that
                    ' clients without consent are included in the alignment.
                    blnConsensoPrivacy = False
                End If
            End If
            Me.Cursor = Cursors.WaitCursor
            ' The form stays disabled with a wait cursor during the blocking call, and the Finally
            ' block restores both even when the call throws.
            Me.Enabled = False
            Dim strResponse = Driver.AllineamentoClienti(blnConsensoPrivacy)
            Me.Enabled = True
            Me.Cursor = Cursors.Default
            ' Visualizza una finestra contenente i risultati della chiamata al metodo
            Dim dlgResults As New Form With {.Width = 300, .Height = 300}
            Dim lstResults As New ListBox
            ' The response is split at CR, and the text after the first CR is split at LF into
            ' list rows: "OK\rA\nB" gives rows A and B. A response without CR makes strItems(1)
            ' throw, which the Catch logs.
            Dim strItems = strResponse.Split(vbCr)
            Dim strItemsArray = strItems(1).Split(vbLf)
            lstResults.Items.AddRange(strItemsArray)
            lstResults.Dock = DockStyle.Fill
            dlgResults.Controls.Add(lstResults)
            ' The form's TopMost is cleared so the results dialog can appear above it, and it is
            ' set again after the dialog closes.
            Me.TopMost = False
            dlgResults.TopMost = True
            dlgResults.ShowDialog()
            Me.TopMost = True
        Catch ex As Exception
            ' Errors here are logged at Info level and are not shown to the user.
            Funzioni.Logga(ex.Message, Funzioni.LogType.Info)
        Finally
            Me.Enabled = True
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub Button10_Click(sender As Object, e As EventArgs) Handles Button10.Click
        Driver.EliminaPratica(7)
    End Sub

    Private Sub Button11_Click(sender As Object, e As EventArgs) Handles Button11.Click
        Driver.InviaRicevi()
        MessageBox.Show("Finito")
    End Sub

    Private Sub Button12_Click(sender As Object, e As EventArgs) Handles Button12.Click
        Driver.UtenteRicevi()
    End Sub

    Private Sub txtCallWebServices_Click(sender As Object, e As EventArgs) Handles txtCallWebServices.Click
        Try
            ' The proxy is built from the module-level credentials wsUserid and wsPassword and
            ' queried with matricolaWincar. The message box shows either the result or the error
            ' text with its stack trace.
            Dim client As DMS.Service1 = FunzioniWS.GetProxy(wsUserid, wsPassword)
            Dim strResponse = client.GetDMS_User(matricolaWincar)
            MessageBox.Show($"Risultato chiamata a GetDMS_User(): {strResponse} con matricola wincar: {matricolaWincar}")
        Catch ex As Exception
            MessageBox.Show($"Messaggio errore: {ex.Message} - Stack: {ex.StackTrace}")
        End Try
    End Sub
End Class
