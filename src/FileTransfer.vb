' Runs a single file transfer between a local text file and the main form's ComControl, chosen by
' the main form's radDownLoad option. Loading the dialog starts a timer whose first tick does the
' whole transfer. The tick's loops share the Cancel flag with the Cancel button; calling DoEvents
' lets a click set that flag while a transfer runs.
Imports System.IO
Public Class FileTransfer

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Cancel = True
        Me.Close()

    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Dim s As Object
        Dim read As StreamReader

        Dim M As Main
        M = Main

        ' Switching the timer off first makes the tick run once, even though DoEvents in the loops
        ' keeps processing events.
        Timer1.Enabled = False
      On Error GoTo FileTx
        Cancel = False
        TransferFile = True
        If M.radDownLoad.Checked Then
            read = New StreamReader(M.txtFilename.Text)
            ProgressBar.Maximum = Len(My.Computer.FileSystem.ReadAllText(M.txtFilename.Text)) + 1
            ProgressBar.Value = 0
            ProgressBar.Visible = True
            lblUploadStatus.Visible = False
            s = ""
            While Not (s Is Nothing Or Cancel)
                s = read.ReadLine()
                ' InStr returns 1 only when the line starts with REM, so only those lines are
                ' skipped.
                If InStr(s, "REM") <> 1 And Not s Is Nothing Then
                    SendToWELTEZA(s)
                End If
                If Cancel Then
                    read.Close()
                    TransferFile = False
                    Exit Sub
                End If
                ProgressBar.Value += Len(s)
                My.Application.DoEvents()
            End While
            read.Close()
        Else
            'Upload file
            TransferFile = True
            SendToWELTEZA("prm " & M.cmbSelectPrm.SelectedIndex)
            M.ComControl.Write("List" & vbCrLf)
            Prompt = False
            WELTEZAResponse = ""
            ProgressBar.Visible = False
            lblUploadStatus.Visible = True
            lblUploadStatus.Text = " "
            While Not Prompt
                WELTEZAResponse = WELTEZAResponse & M.ComControl.ReadExisting
                lblUploadStatus.Text = "Uploading file ... " & Len(WELTEZAResponse) & "  bytes loaded."
                ' Collection ends once the accumulated text contains a CRLF followed by ">".
                If InStr(WELTEZAResponse, vbCrLf & ">") > 0 Then
                    Prompt = True
                End If
                My.Application.DoEvents()
                If Cancel Then
                    TransferFile = False
                    Exit Sub
                End If
            End While
            ' Mid keeps the text from the 6th character and drops 20 characters in total; a
            ' 100-character response saves characters 6 to 85.
            My.Computer.FileSystem.WriteAllText(M.txtFilename.Text, Mid(WELTEZAResponse, 6, Len(WELTEZAResponse) - 20), False)

        End If
        TransferFile = False
        Me.Close()
        Exit Sub
' On any error the dialog stays open, with Cancel set and any open reader closed.
FileTx:
        MsgBox("Error " & Err.Description & " occured during file download.", MsgBoxStyle.Information, Nothing)
        If Not read Is Nothing Then read.Close()
        TransferFile = False
        Cancel = True
        M = Nothing
End Sub

Private Sub FileTransfer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    Timer1.Enabled = True
End Sub
End Class
