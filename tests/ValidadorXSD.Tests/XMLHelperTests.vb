Imports System.IO
Imports System.Text
Imports BibliotecaValidador
Imports Xunit

''' <summary>
''' Checks XMLHelper against the canoa.xsd schema copied to the build output. Each test hands a
''' small XML batch to EsValido and reads back the Errores list, TipoFichero or SubTipoFichero the
''' helper keeps afterwards. Error texts must match exactly, including line numbers, record indexes
''' and accents. GetQueryArray is run on the same stream right after EsValido.
''' </summary>
Public Class XMLHelperTests

    ''' <summary>
    ''' xUnit builds a new instance for every test, so no errors carry over between tests, and the
    ''' absolute path does not depend on the current directory.
    ''' </summary>
    Private ReadOnly helper As New XMLHelper With {.xsd = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Recursos", "canoa.xsd")}

    ''' <summary>
    ''' The return value of EsValido is ignored; only the list the helper filled is compared.
    ''' </summary>
    Private Function Errores(contenido As String) As List(Of String)
        Using entrada As New MemoryStream(Encoding.UTF8.GetBytes(contenido))
            helper.EsValido(entrada)
        End Using
        Return helper.Errores
    End Function

    <Fact>
    Public Sub Un_error_del_esquema_nombra_la_linea_y_el_registro()
        Dim lista = Errores("<fichero tipoFichero=""Centros"" registros=""2"" fechaLote=""2026-12-01"">" & vbLf &
                            "<Centro strIdCentro=""C1"" />" & vbLf & "<Centro strIdCentro=""C2"" strOtro=""x"" />" & vbLf & "</fichero>")
        Assert.Single(lista)
        Assert.StartsWith("Error en Línea 3  -> Centro - C2: ", lista(0))
    End Sub

    <Fact>
    Public Sub StrDescripcion_no_admite_CR()
        Dim lista = Errores("<fichero tipoFichero=""Centros"" registros=""3"" fechaLote=""2026-12-01"">" &
                            "<Centro strIdCentro=""C1"" strDescripcion=""a&#xD;&#xA;b"" />" &
                            "<Centro strIdCentro=""C2"" strDescripcion=""a&#xD;b"" />" &
                            "<Centro strIdCentro=""C3"" strDescripcion=""a&#xA;b"" /></fichero>")
        ' CR LF in record 1 and a lone CR in record 2 give different messages, while a lone LF in
        ' record 3 passes.
        Assert.Equal({"El atributo strDescripcion contiene el carácter prohibido &#xD &#xA. En el registro 1",
                      "El atributo strDescripcion contiene el carácter prohibido & #13. En el registro 2"}, lista)
    End Sub

    <Fact>
    Public Sub Los_elementos_deben_ser_del_tipo_del_fichero()
        ' Both errors come back in this order, even though registros is 1 and the batch holds one
        ' element.
        Assert.Equal({"Incoherencia entre tipo de fichero y sus elementos", "El número de registros no coinciden"},
                     Errores("<fichero tipoFichero=""Centros"" registros=""1"" fechaLote=""2026-12-01""><Actividad strIdActividad=""A1"" /></fichero>"))
    End Sub

    <Fact>
    Public Sub Un_XML_mal_formado_no_es_valido()
        Assert.Equal({"El fichero no cumple con la estructura básica de XML"}, Errores("<fichero tipoFichero=""Centros"""))
    End Sub

    <Fact>
    Public Sub La_cabecera_da_el_tipo_y_el_subtipo()
        Assert.Empty(Errores("<fichero tipoFichero=""Criterios de Actividad Inventario"" registros=""1"" fechaLote=""2026-12-01""><CriterioA strBien=""B1"" /></fichero>"))
        Assert.Equal(XMLHelper.TipoArchivo.CRITERIOS_INVENTARIO, helper.TipoFichero)
        Assert.Equal("ACTIVIDAD", helper.SubTipoFichero.ToString())
    End Sub

    ' inicio and fin bound each batch of 500 records.
    Private Const Hoja As String =
        "<xsl:stylesheet version=""1.0"" xmlns:xsl=""http://www.w3.org/1999/XSL/Transform"" xmlns:c=""canoa"">" &
        "<xsl:output method=""text"" /><xsl:param name=""inicio"" /><xsl:param name=""fin"" />" &
        "<xsl:template match=""/""><xsl:for-each select=""c:fichero/c:Centro[position() &gt; $inicio and position() &lt;= $fin]"">" &
        "<xsl:value-of select=""@strIdCentro"" />;</xsl:for-each></xsl:template></xsl:stylesheet>"

    Private Function Lotes(registros As Integer) As List(Of String)
        Dim consulta As New XMLHelper With {.xsd = helper.xsd, .xslt = Fichero(Hoja)}
        Using entrada = File.OpenRead(Fichero(Centros(registros, registros)))
            Assert.True(consulta.EsValido(entrada))
            Return consulta.GetQueryArray(entrada).Cast(Of StringWriter).Select(Function(lote) lote.ToString()).ToList()
        End Using
    End Function

    <Fact>
    Public Sub GetQueryArray_aplica_la_hoja_por_lotes_de_500()
        Assert.Equal({"C1;C2;C3;"}, Lotes(3))

        Dim grandes = Lotes(1001)
        ' Counting semicolons: "C1;C2;C3;" splits into 4 parts, minus 1 gives 3, so 1001 records
        ' give 500, 500 and 1.
        Assert.Equal({500, 500, 1}, grandes.Select(Function(lote) lote.Split(";"c).Length - 1))
        Assert.StartsWith("C501;", grandes(1))
        Assert.Equal("C1001;", grandes(2))
    End Sub
End Class
