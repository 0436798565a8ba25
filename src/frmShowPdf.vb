Imports System.Globalization
Imports System.Threading
Imports Syncfusion.Windows.Forms
Imports System.Windows.Forms
Imports Syncfusion.Windows.Forms.PdfViewer
Public Class frmShowPdf
    ''' <summary>
    ''' The viewer is created in code rather than in the designer, so it only exists once the
    ''' constructor has run.
    ''' </summary>
    Private _pvcPdfFile As PdfViewerControl
    Private _ApplicationName As String
    Private _PdfFilename As String
    Private _Password As String

    Public Property PdfFilename() As String
        Get
            Return _PdfFilename
        End Get
        Set(ByVal value As String)
            _PdfFilename = value
        End Set
    End Property

    Public Property Password() As String
        Get
            Return _Password
        End Get
        Set(ByVal value As String)
            _Password = value
        End Set
    End Property
    '=========================================*
    'Purpose    : Creates a new instance of frmShowPdf.
    'Inputs       : None
    'Outputs    : None
    '=========================================*

    Sub New()
        ' The language is read before the thread culture is changed, so the check uses the system
        ' UI language.
        Dim lang As String = Thread.CurrentThread.CurrentUICulture.TwoLetterISOLanguageName
        ' This call is required by the designer.
        InitializeComponent()
        ' The compare ignores case, so only German or Spanish switch the thread to that neutral
        ' culture and point the LocalizationManager at this assembly's resources; any other
        ' language leaves both untouched.
        If String.Compare(lang, "de", True) = 0 Then
            Thread.CurrentThread.CurrentUICulture = New CultureInfo("de")
            'Set LocalizationManager for German Culture.
            LocalizationManager.SetResources(GetType(frmShowPdf).Assembly, "Serienmail_Excel")
        Else

            If String.Compare(lang, "es", True) = 0 Then
                Thread.CurrentThread.CurrentUICulture = New CultureInfo("es")
                'Set LocalizationManager for Spanish Culture.
                LocalizationManager.SetResources(GetType(frmShowPdf).Assembly, "Serienmail_Excel")
            End If
        End If
        ' The viewer is only created after the culture and resources are set; filling the dock
        ' makes it cover the whole client area.
        _pvcPdfFile = New PdfViewerControl
        _pvcPdfFile.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Controls.Add(_pvcPdfFile)
    End Sub


    Private Sub frmShowPdf_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            ' Set inside the Try before loading, so the caption is available for the error message
            ' below.
            _ApplicationName = "Serienmail_Excel"

            ' Callers must set PdfFilename and Password before showing the form, because Load
            ' reads them here; a null or empty password picks the overload without one, so an
            ' empty string is never passed as a password.
            If String.IsNullOrEmpty(Password) Then
                ' Loads PDF file.
                _pvcPdfFile.Load(PdfFilename)
            Else
                ' Loads PDF file.
                _pvcPdfFile.Load(PdfFilename, Password)
            End If
        Catch ex As Exception
            ' Any exception from loading, such as a missing file, is reported as an information
            ' message instead of ending the form.
            MessageBox.Show(ex.Message, _ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

End Class
