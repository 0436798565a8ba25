Imports System.Text.RegularExpressions

Public Class frmCombineRows

#Region "---------------------------- Constants -------------------------------------------"
    ''' <summary>
    ''' Caption used for every message box this dialog shows, both for load errors and for input
    ''' checks.
    ''' </summary>
    Private Const _cApplication As String = "Serienmail"
    Private Const _cAt As String = "@"
    Private Const _cBlank As String = " "
    Private Const _cUnderscore As String = "_"

#End Region

#Region "---------------------------- Fields  -------------------------------------------"

    '---> Liste mit Objekte der Klasse ColumnsForCombiningRowsModel; hier ist die Caption auch gefüllt:
    Private _ColumnsForCombiningRows As List(Of ColumnsForCombiningRowsModel)
    ''' <summary>
    ''' Rebuilt on every valid OK click by CreateNewWorkbook, from the entry currently selected in
    ''' the combo.
    ''' </summary>
    Private _ColumnIndexDefiningGroup As ColumnIndexModel                 'Objekt, das die Caption und die Source-Column der Spalte, die die Gruppierung definiert, enthält
    Private _ColumnIndexOnlyFirstValues As List(Of ColumnIndexModel)      'Liste mit Objekten, die die Caption und die Source-Columns enthält, in der nur der 1. Wert der Gruppe übertragen werden soll
    Private _ColumnIndexCombineValues As List(Of ColumnIndexModel)        'Liste mit Objekten, die die Caption und die Source-Columns enthält, in der alle Werte der Gruppe kommasepariert übertragen werden sollen
    Private _ColumnIndexAttachments As List(Of ColumnIndexModel)          'Liste mit Objekten, die die Caption und die Source-Columns enthält, die die Namen der Dateianlagen enthalten
    ''' <summary>
    ''' Number of header cells that matched the attachment pattern in GetColumnNames. Those columns
    ''' never get an entry in the combo or the grid; the count is only used to build the hint text
    ''' in GetMessageForSelection.
    ''' </summary>
    Private _CountCaptionsAttachment As Integer
    ''' <summary>
    ''' Number of output rows, set by GetGroupingInformation. It sizes the first dimension of the
    ''' array built in GetValuesToWrite and is also passed to WriteValues, so both must see the
    ''' value from the same OK click.
    ''' </summary>
    Private _CountGroups As Integer
    ''' <summary>
    ''' Shared running destination column. CreateNewWorkbook resets it to 1 for the grouping column,
    ''' and then GetColumnIndexOnlyFirstValues, GetColumnIndexCombineValues and
    ''' GetColumnIndexAttachments each advance it. Their ColumnIndexDestination values are
    ''' consecutive only if they are called in exactly that order after the reset.
    ''' </summary>
    Private _counterColumnIndexDestination As Integer
    ''' <summary>
    ''' Largest number of adjacent data rows sharing one grouping value. GetCaptions multiplies it
    ''' by the number of attachment columns to decide how many numbered attachment captions to emit,
    ''' so GetGroupingInformation must run before GetCaptions.
    ''' </summary>
    Private _CountMaxRowsPerGroup As Integer
    ''' <summary>
    ''' Prefix for the generated attachment captions; GetCaptions appends a running number to it,
    ''' giving prefix &amp; "1", prefix &amp; "2" and so on.
    ''' </summary>
    Private _ColumnNameAttachment As String = My.Resources.frmCombineRowsStrings.ColumnNameAttachment
    ''' <summary>
    ''' Header texts for the visible grid columns, applied in FillDatagridView after binding.
    ''' </summary>
    Private _ColumnNameColumn As String = My.Resources.frmCombineRowsStrings.ColumnNameColumn
    Private _ColumnNameOnlyFirstValueOfGroup As String = My.Resources.frmCombineRowsStrings.ColumnNameOnlyFirstValueOfGroup
    Private _ColumnNameAllValuesOfGroup As String = My.Resources.frmCombineRowsStrings.ColumnNameAllValuesOfGroup
    Private _dictColumns As Dictionary(Of String, Integer)
    ''' <summary>
    ''' Captions of the output sheet in output column order. Its Count is the output width used both
    ''' for the value array and for WriteValues.
    ''' </summary>
    Private _CaptionsNewWorksheet As List(Of String)
    Private _IsLicensedVersion As Boolean
    ''' <summary>
    ''' Grid row index of the column currently locked as grouping column. Both index fields start at
    ''' 0, matching the first combo entry, so the first call of PrepareSelectedColumnInDatagridView
    ''' locks row 0 without unlocking anything.
    ''' </summary>
    Private _IndexOfPreviousSelectedColumn As Integer
    ''' <summary>
    ''' Index last chosen in the combo. It doubles as a grid row index because combo and grid show
    ''' the entries of _ColumnsForCombiningRows in the same order.
    ''' </summary>
    Private _IndexOfCurrentSelectedColumn As Integer

#End Region

#Region "---------------------------- Properties  -------------------------------------------"

    'Wird übergeben und teilt mit, ob es sich um die Lizenz-Version handelt
    Property IsLicensedVersion As Boolean
        Get
            Return _IsLicensedVersion
        End Get
        Set(value As Boolean)
            ' Must be set before the form is shown, because Load reads it through
            ' CheckForTableData to narrow the range and to choose the hint text.
            _IsLicensedVersion = value
        End Set
    End Property

#End Region

#Region "---------------------------- Eventhandlers -------------------------------------------"

    'Wird aufgerufen, wenn das Formular geladen wird
    Private Sub frmCombineRows_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Order matters: CheckForTableData fills _ColumnsForCombiningRows, which combo and grid
        ' are bound to. When fewer than 3 rows or 2 columns are found, the list stays Nothing, the
        ' grid is left empty and EnableButtons is never reached.
        Try
            'Tabellenbereich ermitteln
            CheckForTableData()

            ' Bound before the grid has rows, so a selection change raised by the binding finds no
            ' grid rows in PrepareSelectedColumnInDatagridView and does nothing; the explicit call
            ' after FillDatagridView then locks the row of the current index.
            FillCombobox()

            'Es gibt Sätze, mit denen gearbeitet werden kann -> Eingaben können weiterverarbeitet werden
            If _ColumnsForCombiningRows IsNot Nothing Then
                FillDatagridView()
                PrepareSelectedColumnInDatagridView()

                'Schaltfächen aktivieren:
                EnableButtons()
            End If

        Catch ex As Exception
            ' Any failure while loading is reported in a message box, and the dialog stays open.
            MessageBox.Show(ex.Message, _cApplication, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    'Wird aufgerufen, wenn auf die OK-Schaltfläche geklickt wird
    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        'Prüfen, ob die erforderlichen Eingaben erfolgt sind:
        If CheckEingaben() Then

            'Eingabe der benötigten Daten richtig -> neues Worksheet generieren
            CreateNewWorkbook()

            'Beschriftung der Schaltfächen ändern (=> aus "Abbrechen" wird "Schließen"):
            ChangeButtonCancel()
        End If
    End Sub

    'Wird aufgerufen, wenn auf die Cancel-Schaltfläche geklickt wird
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        'Das Formular schließen:
        Me.Close()
    End Sub

    ' Wird aufgerufen, wenn durch Klicken in der Combo ein anderer Wert ausgewählt wird
    Private Sub cboColumnCaption_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboColumnCaption.SelectedIndexChanged
        ' Both guards skip the event while the combo is empty or has no selection, for example
        ' while it is being bound to the list.
        With cboColumnCaption

            'Wenn die Combo gefüllt ist, wurde ein neuer Eintrag ausgewählt
            If .Items.Count > 0 Then
                If .SelectedIndex >= 0 Then

                    ' Stored so PrepareSelectedColumnInDatagridView can unlock the previously
                    ' locked grid row and lock the one for this index.
                    _IndexOfCurrentSelectedColumn = .SelectedIndex

                    'Anpassung der Datagridview
                    PrepareSelectedColumnInDatagridView()
                End If
            End If
        End With
    End Sub

#End Region

#Region "---------------------------- Methoden -------------------------------------------"

    ''' <summary>
    '''     Voreinstellungen
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetDefaults()
    End Sub

    ''' <summary>
    '''     Aktuelles Daten-Worksheet überprüfen, ob gefüllte Daten vorliegen
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CheckForTableData()
        ' Hint text built step by step: the selection or size message first, then the license note
        ' when the unlicensed version is used.
        Dim msgtemp As String = Nothing             'für Meldungen
        Dim xlWorkbook As clsExcel                  'Excel-Datei

        Dim ExcelRangeFirstRow As Microsoft.Office.Interop.Excel.Range = Nothing

        Dim ActiveCellAddress As String
        Dim currentRegionRangeAddress As String
        Dim CountRowsColumns As (CountRows As Integer, CountColumns As Integer)

        Dim MessageMinRowCountMinColumnCount As String = My.Resources.frmCombineRowsStrings.MessageMinRowCountMinColumnCount
        Dim MessageCheckLicense As String = My.Resources.frmCombineRowsStrings.MessageCheckLicense
        Dim MessageVersion As String = My.Resources.frmCombineRowsStrings.MessageVersion

        xlWorkbook = New clsExcel
        Try
            With xlWorkbook
                .DefineActiveWorkbook()
                .DefineActiveWorksheet()

                ' The table is the current region around the active cell, so the cursor has to be
                ' inside the data when the dialog is opened.
                ActiveCellAddress = .GetAddressOfActiveCell(False)
                .DefineCurrentRangeByCurrentRegion(ActiveCellAddress)

                'Anpassung, falls es sich um die Probeversion handelt:
                If Not _IsLicensedVersion Then
                    ' Only for the unlicensed version is the region narrowed, with the argument
                    ' 10, before its address and size are read. Both the size check below and the
                    ' address shown in tboCellArea therefore refer to the narrowed region.
                    .RedefineCurrentRegion(10)
                End If

                currentRegionRangeAddress = .GetAddressOfCurrentRange
                ' At least 3 rows (caption row plus two data rows) and 2 columns (grouping column
                ' plus one more) are required; otherwise _ColumnsForCombiningRows stays Nothing.
                CountRowsColumns = .GetCountRowsColumnsOfCurrentRange()

            End With

            'Weiter mit Definition der gruppierten Spalten, wenn tatsächlich Daten vorhanden sind:
            If CountRowsColumns.CountRows >= 3 And CountRowsColumns.CountColumns >= 2 Then
                'es müssen mindestens 3 Zeilen und 2 Spalten für die Gruppierung vorhanden sein

                'Bereich der erste Zeile  ermitteln:
                ExcelRangeFirstRow = xlWorkbook.GetValuesOfFirstRowOfCurrentRange()

                'Informationen über die Spalten aus der 1. Zeile ermitteln
                _ColumnsForCombiningRows = GetColumnNames(ExcelRangeFirstRow)

                'Hinweistext:
                msgtemp = GetMessageForSelection()
            Else
                'Meldung, dass nicht genügend Daten vorhanden sind:
                msgtemp = String.Format(MessageMinRowCountMinColumnCount, 3, 2)
            End If

            ' The address kept in this read-only text box is what CreateNewWorkbook reads the
            ' values from later. The merge therefore always uses the range found at load time, not
            ' the selection at the moment OK is clicked.
            tboCellArea.Text = currentRegionRangeAddress

            'Wenn nicht mit der Lizenzversion gearbeitet wird, wird eine Info angezeigt:
            If Not _IsLicensedVersion Then
                ' Separates the license note from earlier text; with nothing before it, no leading
                ' line break is added.
                If Not String.IsNullOrEmpty(msgtemp) Then msgtemp &= Environment.NewLine

                ' pMustLicenseBeChecked chooses which of the two license texts is appended.
                If pMustLicenseBeChecked Then
                    'Es soll geprüft werden, ob eine Lizenz vorliegt:
                    msgtemp &= MessageCheckLicense
                Else
                    'Es soll keine Lizenz überprüft werden:
                    msgtemp &= MessageVersion
                End If
            End If

            tboHinweise.Text = msgtemp

        Catch ex As Exception
            ' On failure the exception message replaces all hint text, and the cell area may stay
            ' empty.
            tboHinweise.Text = ex.Message

        End Try

    End Sub

    ''' <summary>
    '''      Ermittelt die Spaltennamen aus der ersten Zeile des Bereichs.
    '''      Spalten mit Dateianlagen werden nicht übernommen, sondern nur gezählt.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetColumnNames(FirstRowRange As Microsoft.Office.Interop.Excel.Range) As List(Of ColumnsForCombiningRowsModel)
        ' Running number for generated names of empty header cells. It counts only those cells, so
        ' the third empty header becomes FieldName & "3" wherever it stands.
        Dim IndexColumnNumerator As Integer
        ' 1-based position of the cell in the header row, counting attachment cells too, so Ids
        ' can have gaps. For headers "Name", an attachment caption and "City", the entries get Ids
        ' 1 and 3.
        Dim indexColumn As Integer
        Dim RegularExpressionAttachment As Regex

        Dim FieldName As String = My.Resources.frmCombineRowsStrings.FieldName
        Dim RegExAttachment As String = My.Resources.frmCombineRowsStrings.RegExAttachment

        Dim result As New List(Of ColumnsForCombiningRowsModel)

        ' Reset on every call so the count in the hint reflects only this header row.
        _CountCaptionsAttachment = 0

        ' Same pattern resource as GetColumnIndexAttachments. Both must agree, or a column left
        ' out of the grid here would not be picked up as an attachment column when the sheet is
        ' built.
        RegularExpressionAttachment = New Regex(RegExAttachment)

        For Each xlCell As Microsoft.Office.Interop.Excel.Range In FirstRowRange.Cells
            'In der ersten Zeile sind die Captions abgebildet

            'Index der Spaltenüberschriften
            indexColumn += 1
            ' Stays 0, so every returned entry has IsAttachmentColumn = False. Attachment columns
            ' are left out of the list rather than flagged.
            Dim isAttachment As Integer = 0
            ' Cells whose value converts to an empty string get a generated name instead of being
            ' tested against the pattern.
            If Not String.IsNullOrEmpty(CStr(xlCell.Value)) Then
                If RegularExpressionAttachment.IsMatch(CStr(xlCell.Value)) = True Then
                    'Es handelt sich um ein Dateianlage -> Caption nicht übernehmen
                    _CountCaptionsAttachment += 1
                Else
                    'Caption übernehmen:
                    result.Add(
                        New ColumnsForCombiningRowsModel With {
                                    .Id = indexColumn,
                                    .ColumnName = xlCell.Value.ToString,
                                    .IsAttachmentColumn = CBool(isAttachment)
                                    }
                                )
                End If
            Else
                'Name der Spalte (=> FieldName & LaufNr.) generieren:
                IndexColumnNumerator += 1

                result.Add(
                    New ColumnsForCombiningRowsModel With {
                                .Id = indexColumn,
                                .ColumnName = FieldName & IndexColumnNumerator.ToString,
                                .IsAttachmentColumn = CBool(isAttachment)
                                }
                            )
            End If
        Next

        ' Entries follow the header cells from left to right, which is the order both combo and
        ' grid display.
        Return result

    End Function

    ''' <summary>
    '''     Hinweistest für Spaltenauswahl ermitteln und als Ergebnis zurückgeben
    ''' </summary>
    ''' <returns></returns>
    Private Function GetMessageForSelection() As String
        Dim MessageNoAttachmentColumns As String = My.Resources.frmCombineRowsStrings.MessageNoAttachmentColumns
        Dim MessageForSelection As String = My.Resources.frmCombineRowsStrings.MessageForSelection

        Dim result As String = Nothing

        'Meldung zusammensetzen:
        If _CountCaptionsAttachment > 0 Then

            ' With 2 attachment captions, the attachment message formatted with 2 comes first,
            ' then an empty line, then the selection hint. Without attachment captions only the
            ' selection hint is returned.
            result = String.Format(MessageNoAttachmentColumns, _CountCaptionsAttachment) & Environment.NewLine & Environment.NewLine
        End If

        result &= MessageForSelection

        Return result
    End Function

    ''' <summary>
    '''     Spalteninformationen der Datagridview zur Auswahl hinzufügen
    ''' </summary>
    Private Sub FillDatagridView()
        ' Keys into dgvColumns.Columns. With columns generated from the data source, these are the
        ' property names of ColumnsForCombiningRowsModel, so renaming a property breaks these
        ' lookups.
        Dim FieldNameIsAttachmentColumn As String = "IsAttachmentColumn"
        Dim FieldNameOnlyFirstValueOfGroup As String = "OnlyFirstValueOfGroup"
        Dim FieldNameAllValuesOfGroup As String = "AllValuesOfGroup"

        'ACHTUNG:
        'Die Definition der Liste, die an die Datagridview übergeben wird, muss mit new erfolgen, um zu vermeiden,
        '   dass Änderungen in der GridView die originäre Liste nicht bearbeitet. (d. h. hier: 
        '   _ColumnsForCombiningRows nicht per Referenz an die DataGridView übergeben, sondern nur
        '   ihren Inhalt kopieren!

        Dim datasource As New List(Of ColumnsForCombiningRowsModel)(_ColumnsForCombiningRows)
        With dgvColumns
            'Hier werden die Eigenschaften, z. B. Breiten, Captions, ...., abhängig vom Inhalt gefüllt, 
            'daher gleich der Datasource zuweisen
            .DataSource = datasource

            'neue Eigenschaften festlegen:
            .Columns(FieldNameIsAttachmentColumn).Visible = False                   'es soll nicht gezeigt werden, ob es sich um eine Anlage-Spalte handelt

            ' Only ColumnName and the two option flags stay visible; the rest of the code
            ' addresses them by position as cells 1, 2 and 3.
            .Columns("Id").Visible = False                      'es soll auch nicht die fortlaufende Id gezeigt werden

            'sichtbare Spaltennamen:
            .Columns("ColumnName").HeaderText = _ColumnNameColumn
            .Columns("ColumnName").Width = 220
            ' Captions cannot be edited, because GetColumnIndexOnlyFirstValues and
            ' GetColumnIndexCombineValues take the column name from the text of cell 1.
            .Columns("ColumnName").ReadOnly = True

            .Columns(FieldNameOnlyFirstValueOfGroup).HeaderText = _ColumnNameOnlyFirstValueOfGroup
            .Columns(FieldNameOnlyFirstValueOfGroup).Width = 110
            .Columns(FieldNameOnlyFirstValueOfGroup).ReadOnly = False

            .Columns(FieldNameAllValuesOfGroup).HeaderText = _ColumnNameAllValuesOfGroup
            .Columns(FieldNameAllValuesOfGroup).Width = 80
            .Columns(FieldNameAllValuesOfGroup).ReadOnly = False

            ' WindowText is a system color name. PrepareSelectedColumnInDatagridView then
            ' overrides the caption color per row with black or gray.
            .DefaultCellStyle.ForeColor = Color.FromName("WindowText")            'Farbe der Zelle festlegen
        End With
    End Sub

    ''' <summary>
    '''     Auswahl in der Datagridview entsprechend "justieren", d. h., wenn die gewählte Spalte in der Combo
    '''     geändert wurde
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub PrepareSelectedColumnInDatagridView()

        With dgvColumns

            ' Guard for calls made before the grid is bound, such as the combo event raised inside
            ' FillCombobox.
            If .Rows.Count > 0 Then

                ' The previous row is unlocked only when the selection actually moved. On the
                ' first call both indices are 0, so only locking happens.
                If _IndexOfCurrentSelectedColumn <> _IndexOfPreviousSelectedColumn Then

                    'Spalte in der Datagridview aufhellen:
                    .Rows(_IndexOfPreviousSelectedColumn).Cells(1).Style.ForeColor = Color.Black
                    ' Cells 2 and 3 hold the two option flags. Making them editable again lets the
                    ' former grouping column be merged like any other column.
                    .Rows(_IndexOfPreviousSelectedColumn).Cells(2).ReadOnly = False
                    .Rows(_IndexOfPreviousSelectedColumn).Cells(3).ReadOnly = False
                End If

                'Neu auszufärbende Spalte in der Datagridview abdunkeln:
                .Rows(_IndexOfCurrentSelectedColumn).Cells(1).Style.ForeColor = Color.Gray
                ' The grouping column is always written once as the first output column, so its
                ' option cells are locked and cleared. Clearing also stops
                ' CheckColumnNameIdenticalValues from rejecting a flag that was set before this
                ' column was chosen.
                .Rows(_IndexOfCurrentSelectedColumn).Cells(2).ReadOnly = True
                .Rows(_IndexOfCurrentSelectedColumn).Cells(3).ReadOnly = True

                'Auswahlflags der gewählten Gruppierungsspalte deaktivieren
                .Rows(_IndexOfCurrentSelectedColumn).Cells(2).Value = False
                .Rows(_IndexOfCurrentSelectedColumn).Cells(3).Value = False

                'neue Spaltennummer als vorherige Spaltennummer definieren:
                _IndexOfPreviousSelectedColumn = _IndexOfCurrentSelectedColumn
            End If
        End With
    End Sub

    ''' <summary>
    '''     Aktivieren der Schaltfächen
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub EnableButtons()
        ' Reached only from Load, and only when table data were found.
        btnOK.Enabled = True
    End Sub

    ''' <summary>
    '''     Inhalt der Combobox mit den Spaltenüberschrifte Füllen
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub FillCombobox()
        With cboColumnCaption
            'DisplayMember und ValueMember müssen vor der DataSource gesetzt werden, sonst
            '   treten komische Ergebnisse mit vielen Datensätzen auf (Felder sind dann falsch
            '   gefüllt).
            .DisplayMember = "ColumnName"          'anzuzeigendes Feld
            .ValueMember = "Id"                    'das Id-Feld wird als Eigentschaft "values" ausgelesen (hier nicht erforderlich)
            ' The combo gets the list instance itself, so SelectedItem is a
            ' ColumnsForCombiningRowsModel. CheckColumnNameIdenticalValues,
            ' GetColumnNameIdenticalValues and GetColumnIndexDefiningGroup cast it to that type.
            .DataSource = _ColumnsForCombiningRows   'Liste mit allen Identitfizierer eines möglichen Eintrags der combobox
        End With
    End Sub

    ''' <summary>
    '''     Prüfen, ob alle erforderlichen Eingaben erfolgt sind
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function CheckEingaben() As Boolean
        ' Defaults to False and becomes True only when every check below passes.
        Dim results As Boolean

        Dim MessageMissingGroupingColumn As String = My.Resources.frmCombineRowsStrings.MessageMissingGroupingColumn
        Dim MessageNoColumnWithAllValuesOfGroupSelected As String = My.Resources.frmCombineRowsStrings.MessageNoColumnWithAllValuesOfGroupSelected
        Dim MessageColumnsWithBothOptionsSelected As String = My.Resources.frmCombineRowsStrings.MessageColumnsWithBothOptionsSelected
        Dim MessageErrorColumnWithIdenticalValues As String = My.Resources.frmCombineRowsStrings.MessageErrorColumnWithIdenticalValues

        ' Message of the first failed check. Checks run in this order: grouping column selected,
        ' no column with both flags, grouping column without flags.
        Dim result As String = Nothing

        If cboColumnCaption.SelectedIndex >= 0 Then
            '-> Spalte, die die Basis für die Gruppierung ist, ist ausgewählt

            If GetCountColumnsWithBothOptionsSelected() = 0 Then
                'Keine Spalte mit beiden Optionen ausgewählt
                Dim tempResultValid As (String, Boolean)
                ' Item1 carries the caption for the error message; Item2 tells whether the
                ' grouping column is free of option flags.
                tempResultValid = CheckColumnNameIdenticalValues()
                If tempResultValid.Item2 = True Then
                    'Spalten sind richtig ausgewählt:
                    results = True
                Else
                    result = String.Format(MessageErrorColumnWithIdenticalValues, tempResultValid.Item1)
                End If
            Else
                'Es wurde eine oder mehrere Spalten ausgewählt, bei denen beide Optionen aktiviert sind
                result = MessageColumnsWithBothOptionsSelected
            End If
        Else
            'Keine Spalte zur Gruppierung ausgewählt:
            result = MessageMissingGroupingColumn
        End If

        'Meldung, falls nicht alle Eigenschaften erfüllt sind (d. h. nicht alle Abbruch-Kriterien erfüllt sind)
        If Not String.IsNullOrEmpty(result) Then
            results = False
            ' Shown only on failure; valid input produces no message.
            MessageBox.Show(result, _cApplication, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

        Return results

    End Function

    ''' <summary>
    ''' Returns the caption of the selected grouping entry and True only when neither option flag is
    ''' set on it. It relies on a selection being present, which CheckEingaben ensures before
    ''' calling.
    ''' </summary>
    Private Function CheckColumnNameIdenticalValues() As (String, Boolean)
        Dim result As Boolean

        Dim selectedColumn As ColumnsForCombiningRowsModel = CType(cboColumnCaption.SelectedItem, ColumnsForCombiningRowsModel)

        If Not selectedColumn.AllValuesOfGroup AndAlso Not selectedColumn.OnlyFirstValueOfGroup Then
            result = True
        End If

        Return (selectedColumn.ColumnName, result)

    End Function

    ''' <summary>
    ''' Returns the caption of the entry selected in the combo. Like CheckColumnNameIdenticalValues,
    ''' it needs a selection to be present.
    ''' </summary>
    Private Function GetColumnNameIdenticalValues() As String
        Dim selectedColumn As ColumnsForCombiningRowsModel = CType(cboColumnCaption.SelectedItem, ColumnsForCombiningRowsModel)

        Return selectedColumn.ColumnName
    End Function

    ''' <summary>
    '''     Prüfen, ob eine Spalte sowohl für die Übernahme des 1. Wertes als auch
    '''     zur Übernahme aller Werte gewählt wurde
    '''     Hinweis: Diese Kombination soll nicht erlaubt sein!
    ''' </summary>
    ''' <returns></returns>
    Private Function GetCountColumnsWithBothOptionsSelected() As Integer
        ' Counts the entries with both flags set. It returns 0 when no columns were read, which
        ' CheckEingaben treats as passing this check.
        Dim result As Integer

        If _ColumnsForCombiningRows IsNot Nothing Then

            result = _ColumnsForCombiningRows.Where(Function(col) col.AllValuesOfGroup = True And col.OnlyFirstValueOfGroup = True).Count()

        End If

        Return result
    End Function

    ''' <summary>
    '''     Prüfen, ob eine Spalte zur Übernahme aller Werte der Gruppe (kommasepariert) gewählt wurde
    ''' </summary>
    ''' <returns></returns>
    Private Function GetCountColumnsWithAllValuesOfGroup() As Integer
        ' Same count restricted to the all-values flag; returns 0 when no columns were read.
        Dim result As Integer

        If _ColumnsForCombiningRows IsNot Nothing Then

            result = _ColumnsForCombiningRows.Where(Function(col) col.AllValuesOfGroup = True).Count()

        End If

        Return result
    End Function

    ''' <summary>
    '''     Namen der Schaltfläche "Abbrechen" in "Schließen" ändern
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ChangeButtonCancel()
        ' The close text comes from the resources of frmCheckEmailStrings. After a successful
        ' merge the dialog stays open, and only the cancel button's text and focus change.
        Dim buttonTextClose As String = My.Resources.frmCheckEmailStrings.ButtonTextClose

        btnCancel.Text = buttonTextClose

        'Focus setzen:
        btnCancel.Focus()

    End Sub

    '''-----------------------------------------------------------------------------------------------------
    ''' <summary>
    '''     Erstellen eines neuen Workbook
    ''' </summary>
    '''-----------------------------------------------------------------------------------------------------
    Private Sub CreateNewWorkbook()

        ' Stays Nothing on the error path, so the error text then starts with a line break.
        Dim msgTemp As String = Nothing
        Dim NameNewWorksheet As String
        Dim values As Object
        Dim countColumns As Integer
        Dim countGroups As Integer
        Dim ColumnIndexGrouping As Integer
        Dim valuesToWrite As Object
        Dim xlWorksheet As clsExcel

        Dim MessageError As String = My.Resources.frmCombineRowsStrings.MessageError
        Dim MessageNewWorksheet As String = My.Resources.frmCombineRowsStrings.MessageNewWorksheet
        Dim SuffixNew As String = My.Resources.frmCombineRowsStrings.SuffixNew

        Try
            xlWorksheet = New clsExcel
            With xlWorksheet
                'Angaben für die neue Datei ermitteln:
                .DefineActiveWorkbook()
                .DefineActiveWorksheet()

                'Vektor der Range-Werte des zugrunde liegenden ActiveWorksheets abrufen (anhand auf ganzer Seite von der ActiveCell ausgehend)
                '   ausgehend
                values = xlWorksheet.GetValuesOfRange(tboCellArea.Text)

                'Ziel-Spalten definieren:
                'Das Wörterbuch checkcolumn aufbauen:
                _ColumnIndexDefiningGroup = GetColumnIndexDefiningGroup()

                ' Reset before the three column lists are built, because each of them advances
                ' this counter; destination 1 belongs to the grouping column.
                _counterColumnIndexDestination = 1          'Index des Original-Workbooks: Spaltenindex der Captions bzw. Spaltenindex der 1. Spalte

                ' This call order fixes the output layout: first-value columns, then combined
                ' columns, then attachment columns. GetCaptions and GetValuesToWrite use the same
                ' order.
                _ColumnIndexOnlyFirstValues = GetColumnIndexOnlyFirstValues()
                _ColumnIndexCombineValues = GetColumnIndexCombineValues()
                ' Attachment columns are found from the header row of values, not from the grid,
                ' because the grid never lists them.
                _ColumnIndexAttachments = GetColumnIndexAttachments(values)

                'Maximale Anzahl Zeilen je Gruppe ermitteln:
                GetGroupingInformation(values, _ColumnIndexDefiningGroup.ColumnIndexSource)

                'Spaltenüberschriften:
                _CaptionsNewWorksheet = GetCaptions()

                ' The caption count is the output width. For example, 1 grouping, 1 first-value
                ' and 1 combined column plus 1 attachment column with at most 2 rows per group
                ' gives 1 + 1 + 1 + 2 = 5.
                countColumns = _CaptionsNewWorksheet.Count()
                ColumnIndexGrouping = _ColumnIndexDefiningGroup.ColumnIndexSource     'Index der Spalte, die die Gruppierung bestimmt

                ' The passed ColumnIndexGrouping must be the same index GetGroupingInformation
                ' used, or the number of groups would not match the array rows.
                valuesToWrite = GetValuesToWrite(values, _CountGroups, countColumns, ColumnIndexGrouping)

                'Namen des neuen Worksheets:
                NameNewWorksheet = .GetActiveWorksheetName & SuffixNew

                ' Excel allows at most 31 characters in a sheet name. A longer name is dropped and
                ' CreateNewWorksheet receives Nothing, so the final name is read back through
                ' GetNewWorksheetName for the message.
                If NameNewWorksheet.Length > 31 Then
                    NameNewWorksheet = Nothing
                End If

                'Neues Worksheet erzeugen:
                If .CreateNewWorksheet(NameNewWorksheet) = True Then
                    'Neues Worksheet wurde erstellt -> Worksheet füllen

                    'captions: captions schreiben
                    .WriteCaptions(_CaptionsNewWorksheet.ToArray())                                            'captions schreiben 
                    .FormatCaptionsBold()                                  'fett formatieren

                    ' Writes the array built above; _CountGroups and countColumns must match its
                    ' dimensions.
                    .WriteValues(valuesToWrite, _CountGroups, countColumns)

                    'Spaltenbreiten anpassen:
                    .AutofitColumns()

                    'Fokus inkl. Aktivierung aud das zuletzt generierte (und aktuell aktive) Worksheet legen:
                    .ActivateNewWorksheet()


                    'Namen des neuen datasheets:
                    Dim NameCreatedWorksheet As String = .GetNewWorksheetName
                    msgTemp = String.Format(MessageNewWorksheet, NameCreatedWorksheet)

                Else
                    'Fehler beim Erstellen des neuen worksheets:
                    msgTemp = msgTemp & Environment.NewLine & MessageError & " " & .ErrorMessage
                End If

            End With

            ' Either the success text or the error text replaces the hints shown after loading.
            tboHinweise.Text = msgTemp

        Catch ex As Exception
            tboHinweise.Text = ex.Message
        End Try
    End Sub

    ''' <summary>
    '''     Ermitteln der Column-Informationen der Spalte, die die Gruppierung vornimmt.
    ''' </summary>
    ''' <returns></returns>
    Private Function GetColumnIndexDefiningGroup() As ColumnIndexModel
        Dim columnIndexEntry As New ColumnIndexModel
        Dim columnModelSource As ColumnsForCombiningRowsModel

        columnModelSource = CType(cboColumnCaption.SelectedItem, ColumnsForCombiningRowsModel)
        columnIndexEntry.ColumnName = columnModelSource.ColumnName
        ' The source index is the entry's position in the header row. Destination 1
        ' makes the grouping value the first output column.
        columnIndexEntry.ColumnIndexSource = columnModelSource.Id
        columnIndexEntry.ColumnIndexDestination = 1

        Return columnIndexEntry
    End Function

    ''' <summary>
    ''' Walks the grid rows in display order and collects each row whose cell 2 flag is set, giving
    ''' it the next destination after the grouping column. It must run before
    ''' GetColumnIndexCombineValues, because both advance _counterColumnIndexDestination.
    ''' </summary>
    Private Function GetColumnIndexOnlyFirstValues() As List(Of ColumnIndexModel)
        Dim result As New List(Of ColumnIndexModel)

        Dim columnIndexEntry As ColumnIndexModel
        Dim columnindexSource As Integer        'Spaltenindex der Source
        Dim columnType As Type

        For Each row As DataGridViewRow In dgvColumns.Rows

            'Nur Spalten übergeben, die angewählt wurden:
            If CBool(row.Cells(2).Value) Then
                'Data ist angehakt bzw. aktiviert

                _counterColumnIndexDestination += 1

                'Column-Index des Sourcefeldes ermitteln:
                columnindexSource = CInt(row.Cells(0).Value)

                columnIndexEntry = New ColumnIndexModel With {.ColumnName = row.Cells(1).Value.ToString(),
                                                        .ColumnIndexSource = columnindexSource,
                                                        .ColumnIndexDestination = _counterColumnIndexDestination}
                result.Add(columnIndexEntry)

            End If
        Next row

        Return result
    End Function

    ''' <summary>
    ''' Same walk for cell 3, the all-values flag; its destinations continue after the first-value
    ''' columns.
    ''' </summary>
    Private Function GetColumnIndexCombineValues() As List(Of ColumnIndexModel)
        Dim result As New List(Of ColumnIndexModel)

        Dim columnIndexEntry As ColumnIndexModel
        Dim columnindexSource As Integer        'Spaltenindex der Source
        Dim columnType As Type

        For Each row As DataGridViewRow In dgvColumns.Rows

            'Nur Spalten übergeben, die angewählt wurden:
            If CBool(row.Cells(3).Value) Then
                'Data ist angehakt bzw. aktiviert

                _counterColumnIndexDestination += 1

                'Column-Index des Sourcefeldes ermitteln:
                columnindexSource = CInt(row.Cells(0).Value)

                columnIndexEntry = New ColumnIndexModel With {.ColumnName = row.Cells(1).Value.ToString(),
                                                        .ColumnIndexSource = columnindexSource,
                                                        .ColumnIndexDestination = _counterColumnIndexDestination}
                result.Add(columnIndexEntry)
            End If

        Next row

        Return result
    End Function

    ''' <summary>
    ''' Tests each caption in row 1 of values against the attachment pattern, so it finds the
    ''' columns that GetColumnNames left out of the grid. ColumnIndexSource is the column's position
    ''' in values.
    ''' </summary>
    Private Function GetColumnIndexAttachments(values As Object) As List(Of ColumnIndexModel)
        Dim ColumnIndexModel As ColumnIndexModel
        Dim RegularExpressionAttachment As Regex

        Dim RegExAttachment As String = My.Resources.frmCombineRowsStrings.RegExAttachment

        Dim result As New List(Of ColumnIndexModel)

        RegularExpressionAttachment = New Regex(RegExAttachment)

        ' The second dimension of values is the column dimension, and row 1 holds the captions.
        For i = values.GetlowerBound(1) To values.GetUpperbound(1)
            'alle ermittelt Spalten ausgeben (die Anlage-Spalten müssen noch auf ReadOnly gesetzt werden)

            If Not String.IsNullOrEmpty(values(1, i)) Then
                '   nähere Betrachtung, ob es sich um eine Anlage-Spalte handelt:
                If RegularExpressionAttachment.IsMatch(values(1, i)) = True Then
                    'wenn es sich um eine Datei-Spalte handelt -> hinzufügen:

                    'Index für die destination (für das Eintragen in das neue Workbook!)
                    _counterColumnIndexDestination += 1

                    ColumnIndexModel = New ColumnIndexModel
                    With ColumnIndexModel
                        .ColumnName = CStr(values(1, i))
                        .ColumnIndexSource = i      'Index entspricht dem Original-Workbook
                        ' GetValuesToWrite places every column by its own running index and reads
                        ' only ColumnIndexSource from these entries.
                        .ColumnIndexDestination = _counterColumnIndexDestination
                    End With
                    result.Add(ColumnIndexModel)
                End If
            End If

        Next

        Return result
    End Function

    ''' <summary>
    ''' Counts runs of adjacent rows with an equal grouping value, compared case-insensitively,
    ''' starting after the caption row. Berlin, berlin, Hamburg, Berlin gives 3 groups and a maximum
    ''' of 2 rows, because only neighbours are compared; equal values that are not adjacent form
    ''' separate groups.
    ''' </summary>
    Private Sub GetGroupingInformation(Values As Object, ColumnIndexGrouping As Integer)
        Dim previousGroupingValue As String = String.Empty
        Dim CountRowsPerGroup As Integer

        _CountGroups = 0
        _CountMaxRowsPerGroup = 0
        For i As Integer = Values.GetLowerBound(0) + 1 To Values.GetUpperBound(0)
            'Vergleich des vorhergehenden mit dem aktuellen Attributwert

            If String.Compare(Values(i, ColumnIndexGrouping), previousGroupingValue, True) = 0 Then
                'aktueller Attributwert = vorhergehender Attributwert

                'Anzahl Rows je Gruppe erhöhen:
                CountRowsPerGroup += 1
            Else
                'aktueller Attributwert <> vorhergehender Attributwert
                _CountGroups += 1

                'Maximale Anzahl Rows je Gruppe ermitteln:
                If CountRowsPerGroup > _CountMaxRowsPerGroup Then
                    _CountMaxRowsPerGroup = CountRowsPerGroup
                End If

                ' Reset to 1 because the current row is the first of the new group.
                CountRowsPerGroup = 1
            End If

            'Maximale Anzahl Rows je Gruppe ermitteln:
            If CountRowsPerGroup > _CountMaxRowsPerGroup Then
                ' The check after the If runs on every row, so the size of the last group is
                ' counted even though no further change of value follows it.
                _CountMaxRowsPerGroup = CountRowsPerGroup
            End If

            ' Remembers this row's value for the comparison with the next row.
            previousGroupingValue = Values(i, ColumnIndexGrouping)
        Next
    End Sub

    ''' <summary>
    '''     Ermitteln des Vektors, der zu schreibenden Werte
    ''' </summary>
    ''' <param name="values"></param>
    ''' <param name="countGroups"></param>
    ''' <param name="countColumns"></param>
    ''' <returns></returns>
    Private Function GetValuesToWrite(values As Object, countGroups As Integer, countColumns As Integer, ColumnIndexGrouping As Integer) As Object
        ' Walks the data rows once. A change of the grouping value starts a new output row, while
        ' an equal value extends the current one. Column order is grouping value, first values,
        ' combined values, attachments, the same order GetCaptions produces.
        Dim result As Object
        Dim previousGroupingValue As String = String.Empty
        Dim indexRowOutput As Integer
        Dim indexColumnOutput As Integer
        ' Accumulators for the all-values columns of the group being built. Each holds the joined
        ' text and its output column, and is written into the array only when the group ends.
        Dim combineValues As List(Of CombineValueModel) = Nothing

        ' One row per group and one column per caption; the array is 0-based, while values is read
        ' from its own lower bounds.
        result = New Object(_CountGroups - 1, countColumns - 1) {}      'zweidimensionales Array erzeugen

        For i As Integer = values.GetLowerBound(0) + 1 To values.GetUpperBound(0)
            'Vergleich des vorhergehenden mit dem aktuellen Attributwert

            If String.Compare(values(i, ColumnIndexGrouping), previousGroupingValue, True) = 0 Then
                'aktueller Attributwert = vorhergehender Attributwert

                '-> Sammeln der Inhalte:
                If combineValues IsNot Nothing Then
                    'aufsummieren (kommasepariert)
                    For Each item As CombineValueModel In combineValues
                        ' Each further row adds a separator even for an empty cell: the values a,
                        ' empty, c give "a, , c".
                        With item
                            'Werte kommasepariert weitergeben:
                            .Value = CStr(.Value & ", " & values(i, .ColumnIndexSource))
                        End With
                    Next item
                End If

                If _ColumnIndexAttachments IsNot Nothing Then
                    'Bilden der Anlagen:
                    For Each ColumnIndexModel As ColumnIndexModel In _ColumnIndexAttachments
                        ' Attachments of further rows continue to the right in the same output
                        ' row. Empty cells are skipped, so filled file names stay without gaps.
                        ' GetCaptions reserves attachment columns × maximum rows per group for
                        ' them.
                        If Not String.IsNullOrEmpty(values(i, ColumnIndexModel.ColumnIndexSource)) Then
                            'nur gefüllte Dateianlagen übernehmen
                            result(indexRowOutput - 1, indexColumnOutput) = values(i, ColumnIndexModel.ColumnIndexSource)
                            indexColumnOutput += 1
                        End If

                    Next
                End If
            Else
                'aktueller Attributwert <> vorhergehender Attributwert

                'ZUERST: Die sich anhäufenden Werte auflisten:
                If indexRowOutput > 0 Then

                    ' Before a new row starts, the combined texts of the finished group are
                    ' written into the previous output row. On the first data row there is no
                    ' previous row yet, hence the guard.
                    If combineValues IsNot Nothing Then
                        For Each item As CombineValueModel In combineValues
                            result(indexRowOutput - 1, item.ColumnIndexDestination) = item.Value
                        Next item

                    End If
                End If

                ' The first row of a new group supplies the title and the first values; later rows
                ' of the group only feed combined values and attachments.
                indexRowOutput += 1
                indexColumnOutput = 0

                'Titel:
                result(indexRowOutput - 1, indexColumnOutput) = values(i, ColumnIndexGrouping)
                indexColumnOutput += 1

                'Nur den 1. Wert der Gruppe ausgeben:
                'Die dazugehörige Spaltenüberschrift mit aufbauen (in der Destination):
                If _ColumnIndexOnlyFirstValues IsNot Nothing Then
                    For Each colIndexModel As ColumnIndexModel In _ColumnIndexOnlyFirstValues
                        ' Only the first row of a group reaches this branch, so later rows' values
                        ' in these columns do not appear in the output.
                        result(indexRowOutput - 1, indexColumnOutput) = values(i, colIndexModel.ColumnIndexSource)
                        indexColumnOutput += 1
                    Next colIndexModel
                End If

                'Alle Werte kommasepariert ausgeben:
                If _ColumnIndexCombineValues IsNot Nothing Then
                    ' A fresh list per group. Each accumulator starts with this row's value and
                    ' keeps the output column it will be written to.
                    combineValues = New List(Of CombineValueModel)

                    For Each colIndexModel As ColumnIndexModel In _ColumnIndexCombineValues
                        combineValues.Add(
                            New CombineValueModel With {.Value = CStr(values(i, colIndexModel.ColumnIndexSource)),
                                                        .ColumnIndexSource = colIndexModel.ColumnIndexSource,
                                                        .ColumnIndexDestination = indexColumnOutput
                                                        }
                            )
                        indexColumnOutput += 1
                    Next colIndexModel
                End If

                If _ColumnIndexAttachments IsNot Nothing Then
                    'Bilden der Anlagen:
                    For Each ColumnIndexModel As ColumnIndexModel In _ColumnIndexAttachments
                        If Not String.IsNullOrEmpty(values(i, ColumnIndexModel.ColumnIndexSource)) Then
                            result(indexRowOutput - 1, indexColumnOutput) = values(i, ColumnIndexModel.ColumnIndexSource)
                            indexColumnOutput += 1
                        End If
                    Next
                End If
            End If

            ' The stored value is this row's, so the title of a group keeps the spelling of its
            ' first row: "Berlin" for the rows Berlin, berlin.
            previousGroupingValue = values(i, ColumnIndexGrouping)
        Next

        ' After the loop the last group is still held in the accumulators and is written here.
        If combineValues IsNot Nothing Then
            'auch die letzte Gruppe eintragen:
            For Each item As CombineValueModel In combineValues
                result(indexRowOutput - 1, item.ColumnIndexDestination) = item.Value
            Next
        End If

        ' Example: rows (Berlin, Ann, a, f1), (berlin, Bob, b, f2), (Hamburg, Cid, c, empty) give
        ' row 0 as Berlin, Ann, "a, b", f1, f2 and row 1 as Hamburg, Cid, c, with the last cell
        ' empty.
        Return result
    End Function

    ''' <summary>
    ''' Builds the captions in exactly the column order GetValuesToWrite fills, and their count
    ''' defines the output width.
    ''' </summary>
    Private Function GetCaptions() As List(Of String)
        Dim result As New List(Of String)
        Dim counterAttachment As Integer

        'Titel:
        result.Add(_ColumnIndexDefiningGroup.ColumnName)

        'Nur den 1. Wert der Gruppe ausgeben:
        'Die dazugehörige Spaltenüberschrift mit aufbauen (in der Destination):
        If _ColumnIndexOnlyFirstValues IsNot Nothing Then
            For Each colIndexModel As ColumnIndexModel In _ColumnIndexOnlyFirstValues
                result.Add(colIndexModel.ColumnName)
            Next colIndexModel
        End If

        'Alle Werte kommasepariert ausgeben:
        If _ColumnIndexCombineValues IsNot Nothing Then
            For Each colIndexModel As ColumnIndexModel In _ColumnIndexCombineValues
                result.Add(colIndexModel.ColumnName)
            Next
        End If

        If _ColumnIndexAttachments IsNot Nothing Then
            'Bilden der Anlagen:
            'Ermitteln der Anzahl, um wieviele Spalten es sich grundsätzlich handelt:
            'Besser ist, sich an der Spaltenanzahl der maximal vielen Rows  je Gruppe zu richten
            For i As Integer = 1 To _CountMaxRowsPerGroup
                For j As Integer = 1 To _ColumnIndexAttachments.Count
                    counterAttachment += 1
                    result.Add(_ColumnNameAttachment & counterAttachment.ToString)
                Next j
            Next i
        End If

        Return result
    End Function

#End Region
End Class
