''' <summary>
''' Collects a static route's destination, mask and metric, and publishes them through public fields
''' once the form closes; Cancel closes without writing them, so they keep their initial empty
''' strings and zero.
''' </summary>
Public Class frmAddStaticRoute

    Public Destination As String = ""
    Public Mask As String = ""
    Public Metric As Integer = 0

    Private Sub bttnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bttnCancel.Click
        Me.Close()
    End Sub

    Private Sub bttnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bttnOK.Click
        ' Each failed check returns with the form still open so the entry can be corrected; the
        ' fields are written only after both addresses pass.
        If Not Me.IpDestination.isValidIPAddress Then
            MessageBox.Show("Invalid destination specified", "Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        If Not Me.ipMask.isValidIPAddress Then
            MessageBox.Show("Invalid mask specified", "Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        Destination = IpDestination.ipAddress
        Mask = ipMask.ipAddress
        Metric = CInt(numMetric.Value)
        Me.Close()
    End Sub
End Class
