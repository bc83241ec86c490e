' Produces a Shift-JIS CSV by applying an XSLT stylesheet to an XML file. Callers set
' TemplateXSLT, ExportXML and CsvPath before calling CsvExport. CsvExport loads the stylesheet
' from P_XLT under the application folder and the XML from an assembly-named folder under the temp
' path.
Imports System.Xml
Imports System.IO
Imports System.Xml.Xsl
Imports System.Xml.XPath
Imports System.Text
Public Class ClassCsvXslt
	Private Const ENCODING_SHIFT_JIS As String = "shift-jis"


	Public Property TemplateXSLT As String
	Public Property ExportXML As String
	Public Property CsvPath As String

	Public Sub New()
	End Sub

	Public Sub New(templateXSLT As String, exportXML As String, csvPath As String)
		Me.TemplateXSLT = templateXSLT
		Me.ExportXML = exportXML
		Me.CsvPath = csvPath
	End Sub

	Public Sub CsvExport()
		Dim craftLinePath As String = Path.GetTempPath() & My.Application.Info.AssemblyName
		Dim tw As XmlTextWriter
		Dim xdoc As XmlDocument
		Dim templateXslName As String
		Dim exportXmlName As String
		Try
			If Directory.Exists(craftLinePath) = False Then
				Directory.CreateDirectory(craftLinePath)
			End If
			templateXslName = TemplateXSLT
			exportXmlName = Me.ExportXML

			Dim xslt As XslCompiledTransform = New XslCompiledTransform()
			xslt.Load(My.Application.Info.DirectoryPath & "\\P_XLT\\" & templateXslName)
			xdoc = New XmlDocument()
			' With no resolver, loading the document does not fetch external resources.
			xdoc.XmlResolver = Nothing
			xdoc.Load(craftLinePath & "\" & exportXmlName)
			tw = New XmlTextWriter(Me.CsvPath, Encoding.GetEncoding(ENCODING_SHIFT_JIS))
			Try
				xslt.Transform(xdoc.CreateNavigator(), Nothing, tw)
			Finally
				' Closing in Finally releases the CSV file even when the transform throws.
				tw.Close()
			End Try
		Catch ex As Exception
			Throw
		End Try
	End Sub

End Class
