' Settings dialog that loads shared configuration into its controls when it opens and writes the
' edited values back only when Button1 is clicked, then hides itself with an OK result. The sync
' interval, retry count and proxy fields live in shared state (module globals and
' Modulo_Dichiarazioni), so other code sees edits only after that commit. Two buttons push
' customer data out: one runs a bulk export through Driver.AllineamentoClienti and lists the
' returned text in a modal window, the other calls FunzioniWS.ClientiInvia. The proxy checkbox is
' the exception: it updates ProxyAttivo immediately.
Partial Friend Class Config

    Private Sub Config_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        txtServer.Text = DMSServices
        txtAccCode.Text = DMSAccCode
        ' A stored 0 counts as unset, so the default is written back into the shared variable
        ' before the control is filled.
        If MinutiSincronizzazione = 0 Then MinutiSincronizzazione = MinutiSincronizzazioneDefault
        minutiSync.Value = MinutiSincronizzazione
        ' The combo always opens on "Ricezione", matching the fixed operation that Button1 stores.
        ComboBox1.Text = "Ricezione"
        tentativiSync.Value = TentativiSincronia

        chkProxy.Checked = ProxyAttivo
        ProxyUser.Text = Modulo_Dichiarazioni.ProxyUser
        ProxyPwd.Text = Modulo_Dichiarazioni.ProxyPwd
        ProxyDomain.Text = Modulo_Dichiarazioni.ProxyDomain
        ProxyIp.Text = Modulo_Dichiarazioni.ProxyIp
        ProxyPort.Text = Modulo_Dichiarazioni.ProxyPort.ToString

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        ' Commits the edited values and also resets CheckPraticaEservice and forces the operation
        ' to "Ricezione". ProxyAttivo is not written here because the checkbox handler already set
        ' it.
        MinutiSincronizzazione = minutiSync.Value
        CheckPraticaEservice = False
        OperazioneSincronia = "Ricezione"
        TentativiSincronia = tentativiSync.Value

        Modulo_Dichiarazioni.ProxyUser = ProxyUser.Text
        Modulo_Dichiarazioni.ProxyPwd = ProxyPwd.Text
        Modulo_Dichiarazioni.ProxyDomain = ProxyDomain.Text
        Modulo_Dichiarazioni.ProxyIp = ProxyIp.Text
        Modulo_Dichiarazioni.ProxyPort = MyValInt(ProxyPort.Text)

        DialogResult = Windows.Forms.DialogResult.OK

        ' Hiding instead of closing keeps this form instance and its control values available
        ' after the dialog returns.
        Me.Hide()

    End Sub

    Private Sub btnInvCliCSV_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInvCliCSV.Click

        Try


            If MessageBox.Show("Procedere con l'esportazione massiva dell'anagrafica clienti verso eService?", "wcDMSWincar", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.No Then Exit Sub


            ' If, say, 3 clients lack consent and the user answers Yes, AllineamentoClienti
            ' receives False and those clients are sent as well. With 0 the question is skipped
            ' and it receives True.
            Dim numSenzaPrivacy As Integer = Driver.ClientiSenzaPrivacy()
            Dim blnConsensoPrivacy As Boolean = True

            If numSenzaPrivacy > 0 Then
                If MessageBox.Show("Attenzione nell'archivio sono presenti " & numSenzaPrivacy.ToString & " clienti che non hanno il consenso alla privacy, vuoi inviare anche questi?", "wcDMSWincar", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
                    blnConsensoPrivacy = False
                End If
            End If

            Me.Cursor = Cursors.WaitCursor
            Me.Enabled = False

            Dim scambi As String = Driver.AllineamentoClienti(blnConsensoPrivacy)

            Me.Enabled = True
            Me.Cursor = Cursors.Default

            Dim F As New Form()
            F.Width = Me.Width
            F.Height = Me.Height

            F.Left = Me.Left
            F.Top = Me.Top

            Dim Lb As New ListBox
            ' Only the text between the first and second CR is split on LF into rows. For example,
            ' "head\rA\nB\rC" gives the rows "A" and "B". Text with no CR makes index 1 throw, and
            ' the Catch below handles it.
            Dim ilines() As String = scambi.Split(Chr(13))(1).Split(Chr(10))
            Lb.Items.AddRange(ilines)
            Lb.Dock = DockStyle.Fill
            F.Controls.Add(Lb)
            ' The form drops TopMost so the result window can appear above it. It is restored
            ' afterwards.
            Me.TopMost = False
            F.TopMost = True
            F.ShowDialog()
            F.Close()
            F.Dispose()
            Me.TopMost = True

        Catch ex As Exception
            ' Errors are only logged at Info level, and the user sees no message.
            Logga(ex.Message, LogType.Info)
        Finally

            ' Runs even after an exception, so the form is never left disabled, waiting or below
            ' other windows.
            Me.Enabled = True
            Me.Cursor = Cursors.Default
            Me.TopMost = True

        End Try


    End Sub

    Private Sub btnInvCli_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInvCli.Click


        If MessageBox.Show("Procedere con la sincronizzazione dei clienti da wincar verso eService?", "wcDMSWincar", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.No Then Exit Sub

        ' Disabling the form blocks further clicks while the call runs on the UI thread.
        Me.Cursor = Cursors.WaitCursor
        Me.Enabled = False

        FunzioniWS.ClientiInvia(0)

        Me.Enabled = True
        Me.Cursor = Cursors.Default

        MessageBox.Show("Procedura terminata")

    End Sub

    Private Sub chkProxy_CheckedChanged(sender As Object, e As EventArgs) Handles chkProxy.CheckedChanged

        ' Updates the shared flag right away, so it takes effect even if Button1 is never clicked.
        ProxyAttivo = chkProxy.Checked

        If chkProxy.Checked Then
            ProxyUser.Enabled = True
            ProxyPwd.Enabled = True
            ProxyDomain.Enabled = True
            ProxyIp.Enabled = True
            ProxyPort.Enabled = True
        Else
            ProxyUser.Enabled = False
            ProxyPwd.Enabled = False
            ProxyDomain.Enabled = False
            ProxyIp.Enabled = False
            ProxyPort.Enabled = False
        End If

    End Sub
End Class
