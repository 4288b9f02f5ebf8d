' Switches the form title and label to English when Sys.Lang is "E", each time the flow panel
' paints.
Option Compare Text
Public Class frmShowLostApprovePerson

    Private Sub FlowLayoutPanel1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles FlowLayoutPanel1.Paint
        If Sys.Lang = "E" Then
            Me.Text = "Approver status is deleted."
            Label1.Text = "Approver status is deleted (click below for view detail.)"

        End If
    End Sub
End Class
