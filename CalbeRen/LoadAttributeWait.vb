''' <summary>
''' The notice shown over the attribute list while it loads.
''' </summary>
Public Class LoadAttributeWait
    Inherits System.Windows.Forms.UserControl

    Public Sub New()
        Dim lblWait As New Label
        lblWait.Text = "Loading attributes, please wait..."
        lblWait.TextAlign = ContentAlignment.MiddleCenter
        lblWait.Dock = DockStyle.Fill
        Me.Controls.Add(lblWait)
        Me.Size = New System.Drawing.Size(194, 63)
    End Sub
End Class
