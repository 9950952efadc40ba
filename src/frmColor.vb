''' <summary>
''' Lets the user pick foreground and background colours for the main window's colour label. Load
''' seeds frmMain's shared colour fields and the sample from that label, each button edits the
''' sample through the colour dialog, and OK copies the sample back into those fields.
''' </summary>
Public Class frmColor

    Private Sub frmColor_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        '今の色から始める(Cancelではこの色のまま)
        frmMain.pobjColorFore = frmMain.lblColor.ForeColor
        frmMain.pobjColorBack = frmMain.lblColor.BackColor

        lblSample.ForeColor = frmMain.pobjColorFore
        lblSample.BackColor = frmMain.pobjColorBack

    End Sub

    Private Sub cmdFore_Click(sender As System.Object, e As System.EventArgs) Handles cmdFore.Click

        ' The dialog opens on the sample's current colour, so cancelling it leaves the sample as
        ' it was.
        dlgColor.Color = lblSample.ForeColor
        If dlgColor.ShowDialog(Me) = DialogResult.OK Then
            lblSample.ForeColor = dlgColor.Color
        End If

    End Sub

    Private Sub cmdBack_Click(sender As System.Object, e As System.EventArgs) Handles cmdBack.Click

        dlgColor.Color = lblSample.BackColor
        If dlgColor.ShowDialog(Me) = DialogResult.OK Then
            lblSample.BackColor = dlgColor.Color
        End If

    End Sub

    Private Sub cmdOK_Click(sender As System.Object, e As System.EventArgs) Handles cmdOK.Click

        frmMain.pobjColorFore = lblSample.ForeColor
        frmMain.pobjColorBack = lblSample.BackColor
        Me.Close()

    End Sub

End Class
