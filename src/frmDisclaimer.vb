' Loads TermsOfUse.rtf from the gPath folder into a rich text box on opening; OK closes the form.
Imports System.Windows.Forms
Imports System.io

Public Class frmDisclaimer

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click

        Me.Close()

    End Sub

    Private Sub frmDisclaimer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        Try
            rtfDisclaimer.LoadFile(gPath & "\TermsOfUse.rtf")
        Catch ex As Exception
            rtfDisclaimer.Text = "Text file 'Terms of Use' not found."
        End Try

    End Sub

End Class
