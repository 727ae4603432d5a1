' Exports the search results held in SearchResults to a CSV or XML file named by the user. Before
' export, the caller must fill SearchResults. Each item is copied into a six-column table inside a
' DataSet. That table is then written either through DataTableHelper.ProduceCSV or as XML from the
' DataSet. The file can be opened afterwards through ShowUrl.
Option Strict On
Option Explicit On 

Imports System.Windows.Forms
Imports System.Data.OleDb
Imports System.Data
Imports System.Data.Odbc
Imports System.IO

Public Class frmExport

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'Add any initialization after the InitializeComponent() call
	End Sub

	''' <summary>
	''' Each element must be a modMain.SearchResult, or the cast in the export loop throws and the
	''' error goes to HandleException.
	''' </summary>
	Public SearchResults As ArrayList

	Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
		Me.Close()
	End Sub

	Private Sub btnExport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExport.Click
		Try
			'Some sanity checks
			If (txtFileName.Text.Trim().Length = 0) Then
				MsgBox("File name must be entered", MsgBoxStyle.Exclamation, "File Name Missing")
				Return
			End If

			' Trimming and upper-casing make the match case-insensitive, so " csv" becomes "CSV".
			Dim strFormat As String = cboExportFormat.Text.Trim().ToUpper

			Dim exportFormat As ExportTypeEnum
			If (strFormat = "CSV") Then
				exportFormat = ExportTypeEnum.CSV
			ElseIf (strFormat = "XML") Then
				exportFormat = ExportTypeEnum.XML
			Else
				MsgBox("Invalid export format selected.", MsgBoxStyle.Exclamation, "Invalid Export Format")
				Return
			End If

			'Pick correct extension. We'll use the users extension if he gave one.
			Dim fExtensionGiven As Boolean = False
			Dim fn As String = txtFileName.Text.Trim

			' Any existing extension is kept even if it differs from the format, so "out.txt"
			' exported as XML stays "out.txt", while "results" exported as CSV becomes
			' "results.csv".
			If (Path.GetExtension(fn).Length > 0) Then fExtensionGiven = True

			If (exportFormat = ExportTypeEnum.CSV) Then
				If (fExtensionGiven = False) Then
					fn = fn & ".csv"
				End If
			End If

			If (exportFormat = ExportTypeEnum.XML) Then
				If (fExtensionGiven = False) Then
					fn = fn & ".xml"
				End If
			End If

			' Shows the user the name of the file actually written.
			txtFileName.Text = fn

			'Build a "temporary" dataset, which we'll then use to generate XML or CSV as desired.
			Dim ds As New DataSet("SearchResults")
			Dim dt As DataTable

			dt = ds.Tables.Add("SearchResult")
			dt.Columns.Add("Server")
			dt.Columns.Add("DTSPackage")
			dt.Columns.Add("ObjectType")
			dt.Columns.Add("ObjectName")
			dt.Columns.Add("PropertyName")
			dt.Columns.Add("PropertyValue")

			Dim sr As modMain.SearchResult
			Dim rowValues() As Object
			For Each sr In SearchResults
				' The value order must match the column order added above.
				rowValues = New Object() {sr.server, sr.DTSPackage, sr.ObjectType, sr.ObjectName, sr.PropertyName, sr.PropertyValue}
				dt.Rows.Add(rowValues)
			Next

			Dim sw As System.IO.StreamWriter

			Select Case exportFormat
				Case ExportTypeEnum.CSV
					sw = New StreamWriter(fn)
					DataTableHelper.ProduceCSV(dt, sw, True)
					sw.Close()
				Case ExportTypeEnum.XML
					' The DataSet name becomes the root element and the table name each row
					' element.
					ds.WriteXml(fn)
			End Select

			MsgBox(dt.Rows.Count & " search results exported to " & fn, MsgBoxStyle.Information, "Export Successful")

			If (chkOpenFile.Checked) Then
				ShowUrl(fn)
			End If

		Catch ex As Exception
			HandleException(ex)
		End Try
	End Sub

	Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
		Select Case SaveFileDialog1.ShowDialog()
			' Only OK or Yes copy the chosen name, so cancelling leaves the box unchanged.
			Case DialogResult.OK, DialogResult.Yes
				txtFileName.Text = SaveFileDialog1.FileName
		End Select
	End Sub

	Private Enum ExportTypeEnum
		XML = 0
		CSV = 1
	End Enum
End Class
