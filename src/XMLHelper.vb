' Validates an XML batch file against an XSD and then turns it into text chunks through an XSLT
' stylesheet. EsValido streams the file once with schema validation and reads the fichero header
' to learn the declared type and record count. It then counts the records of the matching element
' and collects every problem in Errores, including schema messages routed through
' ValidationHandler. GetQueryArray re-reads the same stream from the start and runs the stylesheet
' once per window of 500 records, using the count EsValido left in Registros, so EsValido must run
' first on the same instance. Both methods keep their reader in the shared field reader, which
' ValidationHandler inspects to locate the failing record.
Imports System.Xml
Imports System.Xml.Schema

Namespace Global.BibliotecaValidador
Public Class XMLHelper

    ''' <summary>
    ''' The numeric values are explicit and not consecutive (groups 0–3, 10–14, 20–27, 30–32, 40–44,
    ''' with PEQ_NOMINA = 27 listed out of order), so any code that stores or compares the number
    ''' depends on these exact values.
    ''' </summary>
    Public Enum TipoArchivo
        ELEMENTOS = 0
        CENTROS = 1
        ACTIVIDADES = 2
        ELEMENTO_INGRESO = 3
        VALORES_CENTRO = 10
        VALORES_ACTIVIDAD = 11
        RELACION_CENTRO_ACTIVIDAD = 12
        CRITERIO_ANAN = 13
        CRITERIO_CNAC = 14
        CONCEPTOS_RETRIBUTIVOS = 20
        PERCEPTORES = 21
        CRITERIOS_NOMINA = 22
        NOMINAS = 23
        PEQ_NOMINA = 27
        BIENES = 24
        AMORTIZACIONES = 25
        CRITERIOS_INVENTARIO = 26
        FACTURAS = 30
        CONTRATOS = 31
        VARIABLES_INDICADOR = 32
        DOCUMENTOS_EXTERNOS = 40
        ALMACEN_OUTPUT = 41
        DOCUMENTOS_PEQ = 42
        DOCUMENTOS_INGRESO = 43
        BAJA_DOCUMENTOS = 44

    End Enum
    ''' <summary>
    ''' Set by EsValido only for the inventory and payroll criteria headers; for any other header
    ''' the field keeps its previous value, which on a new instance is CENTRO.
    ''' </summary>
    Public Enum SubTipoArchivo
        CENTRO = 0
        ACTIVIDAD = 1
        CENTROACTIVIDAD = 2
    End Enum

    ''' <summary>
    ''' Count of record elements seen by EsValido; it is compared with the header count and decides
    ''' how many stylesheet runs GetQueryArray makes.
    ''' </summary>
    Private _registros As Integer = 0
    ''' <summary>
    ''' Declared count taken from the registros attribute of the fichero element.
    ''' </summary>
    Private _registros_Cabecera As Integer = 0
    ''' <summary>
    ''' Gathers messages from the header checks, the record checks and ValidationHandler; EsValido
    ''' reports success only while this list is empty.
    ''' </summary>
    Private _errores As New List(Of String)
    ''' <summary>
    ''' Passed as the schema location to Schemas.Add with a Nothing namespace, so the schema's own
    ''' target namespace is used.
    ''' </summary>
    Public xsd As String
    ''' <summary>
    ''' Stylesheet location handed to XslCompiledTransform.Load in GetQueryArray.
    ''' </summary>
    Public xslt As String
    Private _tipoFichero As TipoArchivo
    Private _tipoFichero_cabecera As String
    Private _subTipoArchivo As SubTipoArchivo
    ''' <summary>
    ''' Width of each window: every stylesheet run receives inicio and fin parameters that are this
    ''' far apart.
    ''' </summary>
    Private Const numRegistrosAProcesar As Integer = 500
    ''' <summary>
    ''' Filled, together with the end date, only when the header type is Variables Indicadores.
    ''' </summary>
    Private _datFechaInicio As Date
    Private _datFechaFin As Date
    Private _datFechaLote As Date
    ''' <summary>
    ''' Set True at the start of EsValido and False only when the header's tipoFichero is not
    ''' recognised; a file with no fichero element leaves it True.
    ''' </summary>
    Private _tipoFichero_valido As Boolean


    Public ReadOnly Property Registros() As Integer
        Get
            Return _registros
        End Get
    End Property

    Public Property Registros_cabecera() As Integer
        Get
            Return _registros_Cabecera
        End Get
        Set(ByVal value As Integer)
            _registros_Cabecera = value
        End Set
    End Property

    Public ReadOnly Property TipoFichero() As TipoArchivo
        Get
            Return _tipoFichero
        End Get
    End Property

    Public Property TipoFichero_cabecera() As String
        Get
            Return _tipoFichero_cabecera
        End Get
        Set(ByVal value As String)
            _tipoFichero_cabecera = value
        End Set
    End Property

    Public Property TipoFichero_valido() As Boolean
        Get
            Return _tipoFichero_valido
        End Get
        Set(ByVal value As Boolean)
            _tipoFichero_valido = value
        End Set
    End Property

    Public ReadOnly Property Errores() As List(Of String)
        Get
            Return _errores
        End Get
    End Property

    Public ReadOnly Property SubTipoFichero As SubTipoArchivo
        Get
            Return _subTipoArchivo
        End Get
    End Property

    Public Property datFechaInicio As Date
        Get
            Return _datFechaInicio
        End Get
        Set(value As Date)
            _datFechaInicio = value
        End Set
    End Property

    Public Property datFechaFin As Date
        Get
            Return _datFechaFin
        End Get
        Set(value As Date)
            _datFechaFin = value
        End Set
    End Property

    Public Property datFechaLote As Date
        Get
            Return _datFechaLote
        End Get
        Set(value As Date)
            _datFechaLote = value
        End Set
    End Property

    ''' <summary>
    ''' Returns one StringWriter per stylesheet run, each holding that run's output for its window
    ''' of records.
    ''' </summary>
    Public Function GetQueryArray(ByVal stream As IO.Stream) As ArrayList
        Dim args As Xml.Xsl.XsltArgumentList 'array con los parámetros que se le pasan al xslt
        Dim settings As Xml.XmlReaderSettings
        Dim nsmgr As XmlNamespaceManager
        Dim xmlcontextp As XmlParserContext
        Dim doc As XPath.XPathDocument
        Dim tw As IO.StringWriter
        Dim xslcTransformer As Xml.Xsl.XslCompiledTransform
        Try
            Dim arrFicheros As New ArrayList
            ' Rewinds because EsValido has already read the stream to its end; the stream must
            ' therefore be seekable.
            stream.Seek(0, IO.SeekOrigin.Begin)
            'configuración del lector
            settings = New Xml.XmlReaderSettings()
            settings.NameTable = New NameTable()
            nsmgr = New XmlNamespaceManager(settings.NameTable)
            ' Unprefixed element names in the input resolve to the namespace canoa through this
            ' parser context, which is what the schema is checked against.
            nsmgr.AddNamespace("", "canoa")
            xmlcontextp = New XmlParserContext(settings.NameTable, nsmgr, String.Empty, Xml.XmlSpace.Default)
            settings.ValidationType = ValidationType.Schema
            settings.Schemas.Add(Nothing, Me.xsd)
            ' No ValidationEventHandler is attached here, so a schema error makes the reader throw
            ' instead of being collected, and the exception leaves the method through the Catch.
            settings.ValidationFlags = settings.ValidationFlags Or System.Xml.Schema.XmlSchemaValidationFlags.ReportValidationWarnings Or System.Xml.Schema.XmlSchemaValidationFlags.ProcessIdentityConstraints
            'creación del reader
            reader = XmlReader.Create(stream, settings, xmlcontextp)

            'Carga del fichero XML
            doc = New XPath.XPathDocument(reader)
            'Carga del fichero XSLT
            xslcTransformer = New Xml.Xsl.XslCompiledTransform(True)
            ' True enables debugging support in the compiled stylesheet.
            xslcTransformer.Load(Me.xslt)

            ' The upper bound is inclusive. Registros = 1200 gives runs (0,500), (500,1000),
            ' (1000,1500); Registros = 1000 also gives three runs, the last with inicio 1000;
            ' Registros = 0 still gives one run (0,500).
            For itera As Integer = 0 To Registros Step numRegistrosAProcesar
                'Generación de la query Sql para la carga de cada uno de los elementos 
                tw = New IO.StringWriter()
                args = New System.Xml.Xsl.XsltArgumentList
                ' Both parameters are in the empty namespace, so the stylesheet sees them as plain
                ' inicio and fin.
                args.AddParam("inicio", "", itera)
                args.AddParam("fin", "", itera + numRegistrosAProcesar)

                xslcTransformer.Transform(doc, args, tw)
                ' A fresh StringWriter per run keeps each chunk's output separate in the list.
                arrFicheros.Add(tw)

                args = Nothing
                tw = Nothing

            Next

            Return arrFicheros

        Catch ex As Exception
            Throw ex
        Finally
            ' Clears the shared reader field whether the transform finished or threw.
            Me.reader = Nothing
            args = Nothing
            settings = Nothing
            nsmgr = Nothing
            xmlcontextp = Nothing
            doc = Nothing
            tw = Nothing
            xslcTransformer = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns True only when Errores is empty after the pass. Schema problems reported by
    ''' ValidationHandler during Read also make the result False.
    ''' </summary>
    Public Function EsValido(ByVal stream As IO.Stream) As Boolean
        Dim valor As String
        Try
            'Se valida contra el XSD
            'Y se cuentan los registros

            stream.Seek(0, IO.SeekOrigin.Begin)
            'configuración del lector
            Dim settings As New Xml.XmlReaderSettings()
            settings.NameTable = New NameTable()
            Dim nsmgr As New XmlNamespaceManager(settings.NameTable)
            nsmgr.AddNamespace("", "canoa")
            Dim xmlcontextp As New XmlParserContext(settings.NameTable, nsmgr, String.Empty, Xml.XmlSpace.Default)
            ' Skipping whitespace and comments means Read stops only on nodes the loop below has
            ' to classify.
            settings.IgnoreWhitespace = True
            settings.IgnoreComments = True
            settings.ValidationType = ValidationType.Schema
            settings.Schemas.Add(Nothing, Me.xsd)
            settings.ValidationFlags = settings.ValidationFlags Or System.Xml.Schema.XmlSchemaValidationFlags.ReportValidationWarnings Or System.Xml.Schema.XmlSchemaValidationFlags.ProcessIdentityConstraints
            ' With this handler attached, schema errors and warnings no longer throw; each becomes
            ' a message in Errores and reading goes on.
            AddHandler settings.ValidationEventHandler, AddressOf ValidationHandler

            ' Name of the record element expected for the declared type. It stays empty until the
            ' fichero header is read, so no element can match the record branch before that.
            Dim tipoFicheroCuenta As String = ""

            'creación del reader
            reader = XmlReader.Create(stream, settings, xmlcontextp)
            ' Assumed valid until a header with an unknown tipoFichero is met.
            Me.TipoFichero_valido = True
            Do While reader.Read()
                ' The header element: its attributes fix the file type, the expected count and the
                ' batch date.
                If (reader.NodeType = XmlNodeType.Element And reader.Name = "fichero") Then

                    ' Attribute strings go through Visual Basic's implicit conversion; a value
                    ' that cannot become an Integer or a Date throws and ends in the Catch, which
                    ' reports the generic structure error.
                    Me.Registros_cabecera = reader.GetAttribute("registros")
                    Me.datFechaLote = reader.GetAttribute("fechaLote")
                    Me.TipoFichero_cabecera = reader.GetAttribute("tipoFichero")

                    ' Matching is exact and case-sensitive. For example "Criterios de Centro
                    ' Inventario" sets CRITERIOS_INVENTARIO with sub-type CENTRO and makes
                    ' CriterioC the element to count; an unlisted text leaves tipoFicheroCuenta
                    ' empty.
                    Select Case Me.TipoFichero_cabecera
                        Case "Centros"
                            _tipoFichero = TipoArchivo.CENTROS
                            tipoFicheroCuenta = "Centro"
                        Case "Actividades"
                            _tipoFichero = TipoArchivo.ACTIVIDADES
                            tipoFicheroCuenta = "Actividad"
                        Case "Elementos de Coste"
                            _tipoFichero = TipoArchivo.ELEMENTOS
                            tipoFicheroCuenta = "ElementoCoste"
                        Case "Elementos de Ingreso"
                            _tipoFichero = TipoArchivo.ELEMENTO_INGRESO
                            tipoFicheroCuenta = "ElementoIngreso"
                        Case "Valores de Centros"
                            _tipoFichero = TipoArchivo.VALORES_CENTRO
                            tipoFicheroCuenta = "ValorCentro"
                        Case "Valores de Actividades"
                            _tipoFichero = TipoArchivo.VALORES_ACTIVIDAD
                            tipoFicheroCuenta = "ValorActividad"
                        Case "Criterios ANAN"
                            _tipoFichero = TipoArchivo.CRITERIO_ANAN
                            tipoFicheroCuenta = "CriterioANAN"
                        Case "Criterios CNAC"
                            _tipoFichero = TipoArchivo.CRITERIO_CNAC
                            tipoFicheroCuenta = "CriterioCNAC"
                        Case "Relaciones Centro Actividad"
                            _tipoFichero = TipoArchivo.RELACION_CENTRO_ACTIVIDAD
                            tipoFicheroCuenta = "RelacionCA"
                        Case "Conceptos Retributivos"
                            _tipoFichero = TipoArchivo.CONCEPTOS_RETRIBUTIVOS
                            tipoFicheroCuenta = "ConceptoRetributivo"
                        Case "Perceptores"
                            _tipoFichero = TipoArchivo.PERCEPTORES
                            tipoFicheroCuenta = "Perceptor"
                        Case "Bienes"
                            _tipoFichero = TipoArchivo.BIENES
                            tipoFicheroCuenta = "Bien"
                        Case "Amortizaciones"
                            _tipoFichero = TipoArchivo.AMORTIZACIONES
                            tipoFicheroCuenta = "Amortizacion"
                        Case "Nominas"
                            _tipoFichero = TipoArchivo.NOMINAS
                            tipoFicheroCuenta = "Nomina"
                        Case "Criterios de Centro Inventario"
                            _tipoFichero = TipoArchivo.CRITERIOS_INVENTARIO
                            _subTipoArchivo = SubTipoArchivo.CENTRO
                            tipoFicheroCuenta = "CriterioC"
                        Case "Criterios de Actividad Inventario"
                            _tipoFichero = TipoArchivo.CRITERIOS_INVENTARIO
                            tipoFicheroCuenta = "CriterioA"
                            _subTipoArchivo = SubTipoArchivo.ACTIVIDAD
                        Case "Criterios de Actividad Nomina"
                            _tipoFichero = TipoArchivo.CRITERIOS_NOMINA
                            _subTipoArchivo = SubTipoArchivo.ACTIVIDAD
                            tipoFicheroCuenta = "CriterioAN"
                        Case "Criterios de Centro Nomina"
                            _tipoFichero = TipoArchivo.CRITERIOS_NOMINA
                            _subTipoArchivo = SubTipoArchivo.CENTRO
                            tipoFicheroCuenta = "CriterioCN"
                        Case "Criterios de Centro Actividad Nomina"
                            _tipoFichero = TipoArchivo.CRITERIOS_NOMINA
                            _subTipoArchivo = SubTipoArchivo.CENTROACTIVIDAD
                            tipoFicheroCuenta = "CriterioCAN"
                        Case "Peq Nomina"
                            _tipoFichero = TipoArchivo.PEQ_NOMINA
                            tipoFicheroCuenta = "PeqNomina"
                        Case "Contratos"
                            _tipoFichero = TipoArchivo.CONTRATOS
                            tipoFicheroCuenta = "Contrato"
                        Case "Facturas"
                            _tipoFichero = TipoArchivo.FACTURAS
                            tipoFicheroCuenta = "Factura"
                        Case "Variables Indicadores"
                            _tipoFichero = TipoArchivo.VARIABLES_INDICADOR
                            ' Only this type reads a date range from the header.
                            datFechaInicio = reader.GetAttribute("datFechaInicio")
                            datFechaFin = reader.GetAttribute("datFechaFin")
                            tipoFicheroCuenta = "VarIndicador"
                        Case "Documentos de Ingresos"
                            _tipoFichero = TipoArchivo.DOCUMENTOS_INGRESO
                            tipoFicheroCuenta = "DocIngreso"
                        Case "Documentos de Almacen OUTPUT"
                            _tipoFichero = TipoArchivo.ALMACEN_OUTPUT
                            tipoFicheroCuenta = "AlmacenOutPut"
                        Case "Documentos PEQ"
                            _tipoFichero = TipoArchivo.DOCUMENTOS_PEQ
                            tipoFicheroCuenta = "PEQ"
                        Case "Baja de Documentos"
                            _tipoFichero = TipoArchivo.BAJA_DOCUMENTOS
                            tipoFicheroCuenta = "Baja"
                        Case "Documentos de Costes"
                            _tipoFichero = TipoArchivo.DOCUMENTOS_EXTERNOS
                            tipoFicheroCuenta = "Documento"
                    End Select

                    ' Reading stops at an unknown type, but the count comparison after the loop
                    ' still runs, so a non-zero header count also adds the mismatch message.
                    If String.IsNullOrEmpty(tipoFicheroCuenta) Then
                        Me.TipoFichero_valido = False
                        _errores.Add("Tipo de fichero no válido.")
                        Exit Do
                    End If

                    ' Returns the reader to the element node before the next Read.
                    reader.MoveToElement()
                ElseIf (reader.NodeType = XmlNodeType.Element And tipoFicheroCuenta = reader.Name) Then
                    ' The count goes up before the check, so the message below numbers records
                    ' from 1.
                    _registros += 1
                    If Not String.IsNullOrEmpty(reader.GetAttribute("strDescripcion")) Then
                        valor = Me.caracteresProhibidos(reader.GetAttribute("strDescripcion"))

                        ' A non-empty result is the label of the forbidden sequence, which is
                        ' inserted into the message.
                        If Not String.IsNullOrEmpty(valor) Then
                            Me.Errores.Add("El atributo strDescripcion contiene el carácter prohibido " & valor & ". En el registro " & Me.Registros.ToString)
                        End If
                    End If

                ElseIf (reader.NodeType = XmlNodeType.Element And _registros > 0) Then
                    ' Once a record has been counted, every other element, such as children of
                    ' records, is skipped without checks.
                    Continue Do
                ElseIf (reader.NodeType = XmlNodeType.Element And reader.Name <> tipoFicheroCuenta) Then
                    ' Reached only before the first record, for an element that is neither fichero
                    ' nor the expected record name, e.g. an Actividad element in a file whose
                    ' header says Centros.
                    Me.Errores.Add("Incoherencia entre tipo de fichero y sus elementos")
                    Exit Do

                End If

            Loop

            ' Runs even after an early Exit Do. A header with registros="3" and two Centro
            ' elements adds "El número de registros no coinciden".
            If Me.Registros_cabecera <> Me.Registros Then
                Me.Errores.Add("El número de registros no coinciden")

            End If

        Catch ex As Exception
            ' Any exception from reading, conversion or the loop is reduced to this single
            ' message, and its own details are not kept.
            Me.Errores.Add("El fichero no cumple con la estructura básica de XML")
        End Try
        Return (_errores.Count <= 0)
    End Function

    ''' <summary>
    ''' Shared by EsValido, GetQueryArray and ValidationHandler, which reads the current position of
    ''' this reader when a validation event fires.
    ''' </summary>
    Dim reader As Xml.XmlReader

    ''' <summary>
    ''' Invoked by the validating reader during Read in EsValido. Builds a message with the line
    ''' number and, for known record elements, the attributes that identify the record, then adds it
    ''' to Errores.
    ''' </summary>
    Private Sub ValidationHandler(ByVal sender As Object, ByVal vargs As ValidationEventArgs)

        Dim atributoActivo As String = ""
        Dim ficheroMensaje As String = ""

        ficheroMensaje = String.Format("Línea {0} ", vargs.Exception.LineNumber)
        ' When the failure is in an attribute, the reader moves to the owning element so the key
        ' attributes can be read, and the attribute name is kept so the reader can be put back.
        If reader.NodeType = Xml.XmlNodeType.Attribute Then
            atributoActivo = reader.Name

            reader.MoveToElement()
        End If

        If reader.NodeType = Xml.XmlNodeType.Element Then

            ' Each record element name maps to the attribute or attributes that identify it;
            ' unlisted names get only the line number.
            Select Case reader.Name

                Case "ElementoCoste", "ElementoIngreso"
                    ficheroMensaje &= " -> " & reader.Name & " - " & reader.GetAttribute("strIdElemento")

                Case "Centro"
                    ficheroMensaje &= " -> " & reader.Name & " - " & reader.GetAttribute("strIdCentro")

                Case "Actividad"
                    ficheroMensaje &= " -> " & reader.Name & " - " & reader.GetAttribute("strIdActividad")

                Case "RelacionCA"
                    ficheroMensaje &= " -> " & reader.Name & " - " & reader.GetAttribute("strCentro") & " " & reader.GetAttribute("strActividad")

                Case "ValorCentro"
                    ficheroMensaje &= " -> " & reader.Name & " - " & reader.GetAttribute("strCentro")

                Case "ValorActividad"
                    ficheroMensaje &= " -> " & reader.Name & " - " & reader.GetAttribute("strActividad")

                Case "CriterioANAN"
                    ficheroMensaje &= " -> " & reader.Name & " - " & reader.GetAttribute("strActividadOrigen") & " " & reader.GetAttribute("strActividadDestino")

                Case "CriterioCNAC"
                    ficheroMensaje &= " -> " & reader.Name & " - " & reader.GetAttribute("strCentro") & " " & reader.GetAttribute("strElemento")

                Case "Perceptor"
                    ficheroMensaje &= " -> " & reader.Name & " - " & reader.GetAttribute("strPerceptor")

                Case "ConceptoRetributivo"
                    ficheroMensaje &= " -> " & reader.Name & " - " & reader.GetAttribute("strConcepto")

                Case "Nomina"
                    ficheroMensaje &= " -> " & reader.Name & " - " & reader.GetAttribute("strNomina")

                Case "CriterioCN"
                    ficheroMensaje &= " -> " & reader.Name & " - " & reader.GetAttribute("strCentro") & " " & reader.GetAttribute("strPerceptor")

                Case "CriterioAN"
                    ficheroMensaje &= " -> " & reader.Name & " - " & reader.GetAttribute("strActividad") & " " & reader.GetAttribute("strPerceptor")

                Case "CriterioCAN"
                    ficheroMensaje &= " -> " & reader.Name & " - " & reader.GetAttribute("strCentro") & " " & reader.GetAttribute("strActividad")

                Case "PeqNomina"
                    ficheroMensaje &= " -> " & reader.Name & " - " & reader.GetAttribute("strPeq")

                ' Bien and both inventory criteria elements are identified by the same strBien
                ' attribute.
                Case "Bien", "CriterioC", "CriterioA"
                    ficheroMensaje &= " -> " & reader.Name & " - " & reader.GetAttribute("strBien")

                Case "Amortizacion"
                    ' Amortizacion records are identified by their decAmortizacion value.
                    ficheroMensaje &= " -> " & reader.Name & " - " & reader.GetAttribute("decAmortizacion")

                Case "Factura"
                    ficheroMensaje &= " -> " & reader.Name & " - " & reader.GetAttribute("strFactura")

                Case "Contrato"
                    ficheroMensaje &= " -> " & reader.Name & " - " & reader.GetAttribute("strContrato")


                Case "AlmacenOutPut", "Documento", "DocIngreso", "PEQ", "Baja"
                    ficheroMensaje &= " -> " & reader.Name & " - " & reader.GetAttribute("strCodDocumento")

                Case "VarIndicador"
                    ficheroMensaje &= " -> " & reader.Name & " - " & reader.GetAttribute("strCodigo")

            End Select
        End If

        If ficheroMensaje = "" Then
            ficheroMensaje = String.Format("Línea {0}", vargs.Exception.LineNumber)

        End If
        ' Puts the reader back on the attribute it stood on, so reading resumes from the same
        ' place.
        reader.MoveToAttribute(atributoActivo)
        ' The arguments are ordered severity, location, message, e.g. "Error en Línea 12  ->
        ' Centro - C01: …", with a double space because the prefix ends with a space and the
        ' appended part starts with one.
        Me.Errores.Add(String.Format("{0} en {2}: {1}", vargs.Severity, vargs.Message, ficheroMensaje))
    End Sub

    ''' <summary>
    ''' Returns a label for the first forbidden line-break sequence found, or an empty string when
    ''' there is none. Null input would fail on IndexOf, which is why the caller filters null and
    ''' empty values first. Because XML attribute normalization turns literal line breaks into
    ''' spaces, a CR found here normally comes from a character reference in the file.
    ''' </summary>
    Private Function caracteresProhibidos(ByVal cadena As String) As String
        Try
            ' The CR LF pair is checked before a lone CR so it gets its own label.
            ' A lone LF is not flagged.
            If cadena.IndexOf(ControlChars.CrLf) >= 0 Then
                Return ("&#xD &#xA")

            ElseIf cadena.IndexOf(ControlChars.Cr) >= 0 Then
                Return ("& #13")
            End If
            Return String.Empty
        Catch ex As Exception
            Throw ex
        End Try
    End Function
End Class
End Namespace
