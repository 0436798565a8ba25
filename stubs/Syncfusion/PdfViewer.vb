' Stand-in for Syncfusion's PDF library: the PDF work is handed on to PDFsharp 6.2.4.
' PDFsharp does not render pages, so the viewer and the print output are plain stand-ins: they
' show or print the file name and page numbers, one printed page per PDF page.
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Windows.Forms
Imports Syncfusion.Pdf.Parsing

Namespace Syncfusion.Windows.Forms.PdfViewer

    Public Class PdfDocumentView
        Inherits System.ComponentModel.Component

        Private _loadedDocument As PdfLoadedDocument
        Private _printDocument As PdfPagesPrintDocument

        Public Sub Load(file As String)
            Load(file, Nothing)
        End Sub

        ''' <exception cref="Syncfusion.Pdf.PdfDocumentException">Missing or wrong password.</exception>
        Public Sub Load(file As String, password As String)
            _loadedDocument = New PdfLoadedDocument(file, password)
            _printDocument = New PdfPagesPrintDocument(System.IO.Path.GetFileName(file), _loadedDocument.PageCount)
        End Sub

        Public ReadOnly Property LoadedDocument As PdfLoadedDocument
            Get
                Return _loadedDocument
            End Get
        End Property

        Public ReadOnly Property PrintDocument As PrintDocument
            Get
                Return _printDocument
            End Get
        End Property

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then
                _printDocument?.Dispose()
                _loadedDocument?.Close(True)
            End If
            MyBase.Dispose(disposing)
        End Sub
    End Class

    ''' <summary>Prints one page per PDF page, each with the file name and "page / count".</summary>
    Friend Class PdfPagesPrintDocument
        Inherits PrintDocument

        Private ReadOnly _fileName As String
        Private ReadOnly _pageCount As Integer
        Private _page As Integer

        Friend Sub New(fileName As String, pageCount As Integer)
            _fileName = fileName
            _pageCount = pageCount
            DocumentName = fileName
        End Sub

        Protected Overrides Sub OnBeginPrint(e As PrintEventArgs)
            _page = 0
            MyBase.OnBeginPrint(e)
        End Sub

        Protected Overrides Sub OnPrintPage(e As PrintPageEventArgs)
            MyBase.OnPrintPage(e)
            _page += 1
            e.Graphics.DrawString(_fileName & Environment.NewLine & _page & " / " & _pageCount,
                                  SystemFonts.DefaultFont, Brushes.Black, e.MarginBounds.Location)
            e.HasMorePages = _page < _pageCount
        End Sub
    End Class

    Public Class PdfViewerControl
        Inherits Control

        Private _loadedDocument As PdfLoadedDocument

        Public Sub New()
            ResizeRedraw = True
            BackColor = SystemColors.Window
        End Sub

        Public Sub Load(file As String)
            Load(file, Nothing)
        End Sub

        ''' <exception cref="Syncfusion.Pdf.PdfDocumentException">Missing or wrong password.</exception>
        Public Sub Load(file As String, password As String)
            Dim loaded As New PdfLoadedDocument(file, password)
            _loadedDocument?.Close(True)
            _loadedDocument = loaded
            Text = System.IO.Path.GetFileName(file) & Environment.NewLine & loaded.PageCount & " PDF page(s)"
            Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            TextRenderer.DrawText(e.Graphics, Text, Font, ClientRectangle, ForeColor,
                                  TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter Or TextFormatFlags.WordBreak)
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then _loadedDocument?.Close(True)
            MyBase.Dispose(disposing)
        End Sub
    End Class

End Namespace
