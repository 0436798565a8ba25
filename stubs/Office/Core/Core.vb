' Stand-in for Office's core library (Microsoft.Office.Core): the ribbon interfaces, Excel's file
' dialog and the constants that Serienmail Excel calls. The file dialog shows a WinForms dialog.
Namespace Microsoft.Office.Core

    Public Interface IRibbonExtensibility
        Function GetCustomUI(RibbonID As String) As String
    End Interface

    Public Interface IRibbonControl
        ReadOnly Property Id As String
        ReadOnly Property Tag As String
    End Interface

    Public Interface IRibbonUI
        Sub InvalidateControl(ControlID As String)
    End Interface

    Public Enum MsoFileDialogType
        msoFileDialogOpen = 1
        msoFileDialogSaveAs = 2
        msoFileDialogFilePicker = 3
        msoFileDialogFolderPicker = 4
    End Enum

    Public Enum XlConstants
        xlAutomatic = -4105
        xlNone = -4142
    End Enum

    ''' <summary>
    ''' Excel's file dialog: Show opens an open-file or folder dialog (in the current folder, as Excel
    ''' does) and keeps the chosen paths in SelectedItems; it returns -1 for OK and 0 for cancel.
    ''' </summary>
    Public Class FileDialog
        Public Property Title As String
        Public Property AllowMultiSelect As Boolean
        Public Property ButtonName As String
        Public ReadOnly Property DialogType As MsoFileDialogType
        Public ReadOnly Property SelectedItems As New List(Of String)

        Public Sub New(dialogType As MsoFileDialogType)
            Me.DialogType = dialogType
        End Sub

        Public Function Show() As Integer
            SelectedItems.Clear()
            If DialogType = MsoFileDialogType.msoFileDialogFolderPicker Then
                Using dlg As New System.Windows.Forms.FolderBrowserDialog With {.Description = Title}
                    If dlg.ShowDialog() = System.Windows.Forms.DialogResult.OK Then SelectedItems.Add(dlg.SelectedPath)
                End Using
            Else
                Using dlg As New System.Windows.Forms.OpenFileDialog With {.Title = Title, .Multiselect = AllowMultiSelect, .InitialDirectory = CurDir()}
                    If dlg.ShowDialog() = System.Windows.Forms.DialogResult.OK Then SelectedItems.AddRange(dlg.FileNames)
                End Using
            End If
            Return If(SelectedItems.Count > 0, -1, 0)
        End Function
    End Class

End Namespace
