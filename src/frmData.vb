''' <summary>
''' Asks the print date of the cover; OK stores it, as a short date, in clsDatiConfig.DataStampa.
''' </summary>
Public Class frmData
    Inherits Form

    Friend dtpData As New DateTimePicker
    Friend WithEvents cmdOK As New Button

    Public Sub New()
        Text = "Data di stampa"
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterScreen
        ClientSize = New Drawing.Size(230, 48)
        dtpData.Format = DateTimePickerFormat.Short
        dtpData.SetBounds(12, 12, 120, 23)
        cmdOK.Text = "OK"
        cmdOK.SetBounds(144, 12, 75, 23)
        Controls.Add(dtpData)
        Controls.Add(cmdOK)
        AcceptButton = cmdOK
    End Sub

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdOK.Click
        DataStampa = FormatDateTime(dtpData.Value, DateFormat.ShortDate)
        Close()
    End Sub
End Class
