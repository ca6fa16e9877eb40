' Runs an XSLT stylesheet over XML data and returns the result either as text or as a parsed
' XmlDocument. The path-based overload checks that the XML file exists, loads it through XmlMgnt
' and passes its theXmlDoc to the document overload, always asking for text. The document overload
' loads the stylesheet, transforms into a StringBuilder and either returns that text or reparses
' it. Any exception is reported through addError, and the function then returns Nothing.
Imports System.Xml
Imports System.Xml.Xsl

Public Module XsltDataMgnt

    '****************************************************************************************************
    ' -----------------------   XSL constants
    '  https://msdn.microsoft.com/en-us/library/ms256055(v=vs.110).aspx

    Private Const InfoLabel As String = "Xslt"
    Public Const cXslt As String = "xslt"
    Public Const cXsltExt As String = ".xslt"
    Public Const cXsl As String = "xsl"
    Public Const cXslExt As String = ".xsl"

    '****************************************************************************************************
    ' ---------------------  Get Data from Xml/Xslt file
    Public Function GetFromXSLTfile(ByVal theXMLfile As String,
                                ByVal theXSLfile As String,
                                Optional ByVal theFormat As formatXSLT = formatXSLT.XML) As String
        Dim readerMgnt As XmlMgnt = Nothing
        Try
            Dim oResult As Object = Nothing

            'Check if XML data file exists
            If Not IO.File.Exists(theXMLfile) Then Exit Try

            readerMgnt = New XmlMgnt(theXMLfile)

            ' Check if it has been open
            If Not (readerMgnt Is Nothing) Then

                ' TXT makes the inner call return a String, so the ToString below yields the
                ' transformed text, whatever theFormat this overload was given.
                oResult = GetFromXSLTfile(readerMgnt.theXmlDoc, theXSLfile, formatXSLT.TXT)
                ' Nothing here means a missing stylesheet, a null document or a failed transform,
                ' and this overload then returns Nothing too.
                If oResult Is Nothing Then Exit Try

                GetFromXSLTfile = oResult.ToString
            End If
        Catch ex As Exception
            addError(InfoLabel & "- getting data operation failed from Xml file: " & theXMLfile & "|" & ex.Message)
        Finally
            If Not (readerMgnt Is Nothing) Then
                readerMgnt = Nothing
            End If
        End Try
    End Function

    Public Function GetFromXSLTfile(ByVal theReader As XmlDocument,
                             ByVal theXSLfile As String,
                             Optional ByVal theFormat As formatXSLT = formatXSLT.XML) As Object

        Try
            Dim oWriter As XmlWriter
            Dim oWriterSetting As XmlWriterSettings
            Dim oBuilder As System.Text.StringBuilder
            Dim oTransform As XslCompiledTransform
            Dim oXslDoc As XmlDocument
            Dim oReader As XmlNodeReader
            Dim theOutput As XmlDocument

            If theReader Is Nothing Then Exit Try

            'Check if Xsl file exists
            If Not IO.File.Exists(theXSLfile) Then Exit Try

            oXslDoc = New XmlDocument
            ' With no resolver, loading the stylesheet does not fetch external entities or DTDs it
            ' references.
            oXslDoc.XmlResolver = Nothing
            oXslDoc.Load(theXSLfile)

            oReader = New XmlNodeReader(theReader)
            oTransform = New XslCompiledTransform()

            ' load the style sheet
            oTransform.Load(oXslDoc, Nothing, Nothing)

            ' writer to stream the output 
            oBuilder = New System.Text.StringBuilder()
            oWriterSetting = New XmlWriterSettings()
            oWriterSetting.ConformanceLevel = ConformanceLevel.Auto
            ' The stylesheet's own OutputSettings drive the writer, so its xsl:output method,
            ' indentation and encoding shape the text collected in oBuilder.
            oWriter = XmlWriter.Create(oBuilder, oTransform.OutputSettings)


            ' The XmlUrlResolver lets the stylesheet's document() calls and similar URI lookups
            ' load external files during the transform.
            oTransform.Transform(oReader, Nothing, oWriter, New XmlUrlResolver())

            Select Case theFormat
                ' Reparsing needs well-formed output with a single root; text output or several
                ' top-level elements throw, which is caught below and returns Nothing.
                Case formatXSLT.XML
                    theOutput = New XmlDocument
                    theOutput.InnerXml = oBuilder.ToString
                    GetFromXSLTfile = theOutput

                Case Else
                    GetFromXSLTfile = oBuilder.ToString
            End Select

        Catch ex As Exception
            addError(InfoLabel & "- getting data operation failed: " & theXSLfile & "|" & ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Chooses the return type of the document overload: XML gives an XmlDocument, and TXT or any
    ''' other value gives a String.
    ''' </summary>
    Public Enum formatXSLT
        XML = 1
        TXT = 2
    End Enum

End Module
