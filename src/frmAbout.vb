Imports System.Windows.Forms

Public Class frmAbout

    Private Sub frmAbout_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Click

        Me.Close()

    End Sub

    Private Sub frmAbout_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        lblCopyright.Text = "© Harbour Standards Council, Example Isles"

    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click

        Me.Close()

    End Sub

    ''' <summary>
    ''' Shared by four labels; appending another label's Click event here makes that label close the
    ''' form too.
    ''' </summary>
    Private Sub lblpic_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblInternet.Click, lblPublished.Click, lblCopyright.Click, lblTitle.Click

        Me.Close()

    End Sub

End Class
