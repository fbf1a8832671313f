''' <summary>
''' A form whose only code closes it when btnAceptar is clicked.
''' </summary>
Public Class AcercaDe

    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        Me.Close()
    End Sub
End Class
