' Lets the user pick an XML file, passes its stream to an XMLHelper for checking, and shows the
' helper's date, file type, record count and error list in labels. Choosing a file or starting a
' validation first clears the result labels and disables the copy button, so results from an
' earlier file are not mixed with new ones. The copy button is enabled only after a validation
' that leaves errors; it then writes the error label's text to a temporary file and opens it.
Imports System.IO
Imports System.Security.Cryptography
Imports BibliotecaValidador
Imports System.Xml
Imports System.Xml.Schema
Imports System.Text


Public Class main

    Private Sub btnExaminar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExaminar.Click

        Try
            ' Labels are cleared only when a file is actually chosen; cancelling the dialog leaves
            ' the previous path and results in place.
            If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                txtRuta.Text = OpenFileDialog1.FileName
                lbFecha.Text = String.Empty
                lbTipoFichero.Text = String.Empty
                lbRegistros.Text = String.Empty
                lbErrores.Text = String.Empty
                btnCopiar.Enabled = False
            End If

        Catch ex As Exception
            MsgBox(ex.Message)

        End Try

    End Sub

    Private Sub btnValidar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnValidar.Click
        Dim Ruta As String
        Dim fileXML As Stream = Nothing
        Dim xmlHelper As New XMLHelper
        Try

            ' Trimming means a path made only of spaces counts as empty and is rejected before any
            ' file is opened.
            Ruta = Trim(txtRuta.Text)
            If Ruta = String.Empty Then
                MsgBox("Debe seleccionar la ruta del fichero XML.")
                Exit Sub
            Else
                lbFecha.Text = String.Empty
                lbTipoFichero.Text = String.Empty
                lbRegistros.Text = String.Empty
                lbErrores.Text = String.Empty
                btnCopiar.Enabled = False
                ' Colours are reset because a previous run may have left these labels red.
                lbRegistros.ForeColor = Color.Black
                lbTipoFichero.ForeColor = Color.Black
                fileXML = File.OpenRead(Ruta)
                ' The limit is 20480 × 1024 = 20,971,520 bytes; a larger file is reported here and
                ' never reaches the helper.
                If fileXML.Length < 20480L * 1024L Then
                    ' With a debugger attached, the schema path is taken two folders above the
                    ' working directory; otherwise Recursos is expected directly under it.
                    If System.Diagnostics.Debugger.IsAttached Then
                        xmlHelper.xsd = "..\..\Recursos\canoa.xsd"
                    Else
                        xmlHelper.xsd = "Recursos\canoa.xsd"
                    End If

                    If Not xmlHelper.EsValido(fileXML) Then
                        ' Two messages are matched by exact text to turn the record-count and
                        ' file-type labels red; every error, matched or not, is also appended to
                        ' the error label on its own line.
                        For Each err As String In xmlHelper.Errores
                            If err = "El número de registros no coinciden" Then
                                lbRegistros.ForeColor = Color.Red
                                lbRegistros.Text = "ERROR: Registros en Cabecera:" & xmlHelper.Registros_cabecera.ToString() & ", Distintos al número real: "
                            ElseIf err = "Tipo de fichero no válido." Then
                                lbTipoFichero.ForeColor = Color.Red
                                lbTipoFichero.Text = "ERROR: " & xmlHelper.TipoFichero_cabecera & " No es un nombre válido. "
                            End If
                            lbErrores.Text &= err & vbCrLf

                        Next
                    End If


                    ' The success message depends on the error count rather than on EsValido's
                    ' result, and copying is offered only when there are errors to copy.
                    If xmlHelper.Errores.Count = 0 Then
                        lbErrores.ForeColor = Color.Red
                        lbErrores.Text = "FORMATO DEL XML CORRECTO."
                        btnCopiar.Enabled = False
                    Else
                        lbErrores.ForeColor = Color.Black
                        btnCopiar.Enabled = True
                    End If

                    lbFecha.Text = xmlHelper.datFechaLote
                    ' Appended rather than assigned, so after a count mismatch the label reads,
                    ' for example, "ERROR: Registros en Cabecera:10, Distintos al número real: 9".
                    lbRegistros.Text &= xmlHelper.Registros.ToString()
                    ' The header file type is shown only if the invalid-type message did not
                    ' already fill the label.
                    If lbTipoFichero.Text = String.Empty Then
                        lbTipoFichero.Text = xmlHelper.TipoFichero_cabecera
                    End If
                Else
                    lbErrores.ForeColor = Color.Red
                    lbErrores.Text = "ERROR: El tamaño del fichero excede de los 20 Megas. "
                End If

            End If


        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            ' The file is closed after each validation, so it is not kept open or locked.
            If fileXML IsNot Nothing Then fileXML.Close()
        End Try

    End Sub

    Private Sub main_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
            ' Copying stays disabled until a validation produces errors.
            btnCopiar.Enabled = False

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub btnCopiar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCopiar.Click
        ' This RichTextBox is created in code and never shown; it only serves to save the text as
        ' a plain-text file.
        Dim rt As New RichTextBox
        Try
            rt.AppendText(lbErrores.Text)
            rt.SaveFile(IO.Path.GetTempPath() & "erroresXML.txt", RichTextBoxStreamType.PlainText)
            ' The same fixed file in the temp folder is overwritten on each copy, then opened with
            ' whatever program the system associates with .txt.
            Process.Start(IO.Path.GetTempPath() & "erroresXML.txt")

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub AcercaDeToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AcercaDeToolStripMenuItem.Click
        AcercaDe.ShowDialog()
    End Sub

    Private Sub Label6_Click(sender As Object, e As EventArgs) Handles Label6.Click

    End Sub
End Class
