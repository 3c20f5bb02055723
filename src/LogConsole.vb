' Log window that hides itself after a ten-second countdown shown in lblSec and on the button. The
' first button click stops the countdown; the next click hides the window. Every hide path resets
' the label to 10 and empties the log.
Imports BRINENOR.DMS.WincarClient.Infrastructures

Public Class LogConsole
  
    Private Sub Console_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim w = Screen.GetWorkingArea(Me)
        ' Sizes the window to two thirds of its screen's working area, so a working area 1920 wide
        ' gives a width of 1280.
        Width = CInt(w.Width / 3 * 2)
        Height = CInt(w.Height / 3 * 2)
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' The button text acts as state: any text other than "chiudi" means the countdown is still
        ' running.
        If (Button1.Text.ToLower() <> "chiudi") Then
            Button1.Text = "Chiudi"
            Button1.Visible = True
            Timer1.Stop()
            Timer1.Enabled = False
        Else
            Hide()
            lblSec.Text = "10"
            Button1.Visible = False
            Button1.Text = ""
            txtLog.Text = ""
        End If
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        Button1.Focus()
        If Val(lblSec.Text) = 0 Then
            Hide()
            Timer1.Stop()
            lblSec.Text = "10"
            Button1.Visible = False
            Button1.Text = ""
            txtLog.Text = ""
        End If

        ' This still runs after the reset above, so a hidden window's label ends at 9 rather than
        ' 10.
        lblSec.Text = CStr(MyValDouble(lblSec.Text) - 1)

        Button1.Text = "Ferma timer (chiusura tra " + lblSec.Text + " sec.)"
        Refresh()
    End Sub

    Private Sub Console_Closing(sender As Object, e As ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Hide()
        Button1.Visible = False
        Button1.Text = ""
        Timer1.Stop()
        Timer1.Enabled = False
        txtLog.Text = ""
        lblSec.Text = "10"
        Logga("Fine programma", LogType.Info)
        DialogResult = DialogResult.OK
    End Sub
End Class
