''' <summary>
''' The chosen colours live only in the two preview labels, and cancelling does not undo clicks.
''' </summary>
Public Class frmHighlightColour

    Private Sub picBoxPDFColour_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picBoxPDFColour1.Click, picBoxPDFColour6.Click, picBoxPDFColour4.Click, picBoxPDFColour3.Click, picBoxPDFColour2.Click, picBoxPDFColour5.Click, picBoxPDFColour7.Click, picBoxPDFColour8.Click

    ' Purpose : Handles a pictureboxes being clicked. Sets the backcolour of the highlight sample
    '           to the backcolour of the selected picturebox.
    '
    ' Inputs  : sender = the control that caused the event

        Dim Colour As PictureBox

        ' Only the eight PDF swatches are wired here, so the cast always succeeds.
        Colour = CType(sender, PictureBox)
        lblPDFHighlightColour.BackColor = Colour.BackColor

    End Sub

    Private Sub picBoxGridColour_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picBoxGridColour1.Click, picBoxGridColour2.Click, picBoxGridColour3.Click, picBoxGridColour4.Click, picBoxGridColour5.Click, picBoxGridColour6.Click, picBoxGridColour7.Click, picBoxGridColour8.Click

    ' Purpose : Handles a pictureboxes being clicked. Sets the forecolour of the highlight sample
    '           to the backcolour of the selected picturebox.
    '
    ' Inputs  : sender = the control that caused the event

        Dim Colour As PictureBox

        Colour = CType(sender, PictureBox)
        ' The grid choice is kept in the text colour, not the background, so the preview label
        ' stays white and the sample text shows the colour.
        lblGridHighlightColour.ForeColor = Colour.BackColor

    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click

    ' Purpose : Handles cmdOK being clicked. Sets the DialogResult property to OK and closes the
    '           form

        DialogResult = Windows.Forms.DialogResult.OK
        Close()

    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click

    ' Purpose : Handles cmdCancel being clicked. Sets the DialogResult property to cancel and closes
    '           the form.

        DialogResult = Windows.Forms.DialogResult.Cancel
        Close()

    End Sub

End Class
