Imports System.IO
Imports System.Text

' Small batch files for the tests, written to the temp folder.
Public Module Datos

    Public Function Fichero(contenido As String) As String
        Dim ruta = Path.GetTempFileName()
        File.WriteAllText(ruta, contenido)
        Return ruta
    End Function

    ' A Centros file whose header says registros and that holds reales records C1, C2...
    Public Function Centros(registros As Integer, reales As Integer) As String
        Dim texto As New StringBuilder($"<fichero tipoFichero=""Centros"" registros=""{registros}"" fechaLote=""2026-12-01"">")
        For i = 1 To reales
            texto.Append($"<Centro strIdCentro=""C{i}"" />")
        Next
        Return texto.Append("</fichero>").ToString()
    End Function
End Module
