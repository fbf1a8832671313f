Imports System.IO
Imports System.Windows.Forms
Imports Xunit

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' The main window as the program starts it, run from the build output folder so that
' Recursos\canoa.xsd resolves.
Public Class MainTests
    Implements IDisposable

    Private ReadOnly ventana As main

    Public Sub New()
        Environment.CurrentDirectory = AppDomain.CurrentDomain.BaseDirectory
        ventana = New main()
        ventana.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ventana.Close()
    End Sub

    ' Runs accion while a timer answers every other window that opens (its accept button, or
    ' closing it), so that a dialog or MsgBox cannot hang the test; returns their texts.
    Private Function Contestando(accion As Action) As List(Of String)
        Dim vistos As New List(Of String)
        Using reloj As New Timer With {.Interval = 200}
            AddHandler reloj.Tick,
                Sub()
                    For Each otra As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f IsNot ventana).ToList()
                        vistos.Add(otra.Text)
                        If otra.AcceptButton IsNot Nothing Then otra.AcceptButton.PerformClick() Else otra.Close()
                    Next
                End Sub
            reloj.Start()
            accion()
        End Using
        Return vistos
    End Function

    Private Sub Validar(contenido As String)
        ventana.txtRuta.Text = Fichero(contenido)
        ventana.btnValidar.PerformClick()
    End Sub

    <Fact>
    Public Sub Arranca_con_Copiar_deshabilitado()
        Assert.False(ventana.btnCopiar.Enabled)
        Assert.Equal(FormBorderStyle.FixedSingle, ventana.FormBorderStyle)
    End Sub

    <Fact>
    Public Sub AcercaDe_se_abre_y_Aceptar_lo_cierra()
        Dim vistos = Contestando(Sub() ventana.AcercaDeToolStripMenuItem.PerformClick())
        Assert.Equal({"Acerca de"}, vistos)
        Assert.False(Application.OpenForms.Cast(Of Form).Any(Function(f) TypeOf f Is AcercaDe))
    End Sub

    <Fact>
    Public Sub Validar_un_fichero_correcto()
        Validar(Centros(2, 2))
        Assert.Equal("Centros", ventana.lbTipoFichero.Text)
        Assert.Equal("2", ventana.lbRegistros.Text)
        Assert.Equal(CStr(#12/1/2026#), ventana.lbFecha.Text)
        Assert.Equal("FORMATO DEL XML CORRECTO.", ventana.lbErrores.Text)
        Assert.False(ventana.btnCopiar.Enabled)
        ' Validar releases the file: it opens now for writing alone.
        File.Open(ventana.txtRuta.Text, FileMode.Open, FileAccess.ReadWrite, FileShare.None).Close()
    End Sub

    <Fact>
    Public Sub Validar_marca_la_cabecera_erronea()
        Validar(Centros(3, 2))
        Assert.Equal("ERROR: Registros en Cabecera:3, Distintos al número real: 2", ventana.lbRegistros.Text)
        Assert.Equal(Drawing.Color.Red, ventana.lbRegistros.ForeColor)
        Assert.Equal("El número de registros no coinciden" & vbCrLf, ventana.lbErrores.Text)
        Assert.True(ventana.btnCopiar.Enabled)

        Validar("<fichero tipoFichero=""Otros"" registros=""0"" fechaLote=""2026-12-01"" />")
        Assert.Equal("ERROR: Otros No es un nombre válido. ", ventana.lbTipoFichero.Text)
        Assert.Equal(Drawing.Color.Red, ventana.lbTipoFichero.ForeColor)

        ' With no fichero header the type is unknown: the errors are listed and no MsgBox opens.
        Dim vistos = Contestando(Sub() Validar("<otro a=""1""/>"))
        Assert.Empty(vistos)
        Assert.Equal("", ventana.lbTipoFichero.Text)
        Assert.StartsWith("Error en Línea 1", ventana.lbErrores.Text)
    End Sub

    <Fact>
    Public Sub Validar_rechaza_un_fichero_de_20_megas()
        Dim ruta = Fichero("")
        Using disperso As New FileStream(ruta, FileMode.Open)
            disperso.SetLength(20480L * 1024L)
        End Using
        ventana.txtRuta.Text = ruta
        ventana.btnValidar.PerformClick()
        Assert.Equal("ERROR: El tamaño del fichero excede de los 20 Megas. ", ventana.lbErrores.Text)
    End Sub

    <Fact>
    Public Sub Copiar_guarda_los_errores()
        Dim copia = Path.Combine(Path.GetTempPath(), "erroresXML.txt")
        File.Delete(copia)
        Validar(Centros(3, 2))
        Contestando(Sub() ventana.btnCopiar.PerformClick())
        ' Mono writes the letters outside ASCII as '?'.
        Assert.Equal({"El n?mero de registros no coinciden"}, File.ReadAllLines(copia))
    End Sub
End Class
