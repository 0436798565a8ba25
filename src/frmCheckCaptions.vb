Option Explicit On

Imports System.ComponentModel
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Threading
Imports Serienmail_Excel.clsExcel

''' <summary>
''' Checks one heading row of the active worksheet and reports whether each heading can serve as a
''' placeholder in a mail subject or body. On load, CheckCaptionsRow proposes row 1 if cell A1 has a
''' value, and SetDefaults then appends a language-dependent note on the allowed characters. When OK
''' is clicked, CheckEingaben and the Validating handler guard the row box. CheckCaptions then reads
''' the row through clsExcel and feeds each heading to CheckSingleCaption, which updates the shared
''' counters and dictionaries. GetMessage turns those counters into the report shown in tboHinweise.
''' </summary>
Public Class frmCheckCaptions

    ''' <summary>
    ''' Globale Variablen 
    ''' </summary>
    Private _VersionMessage As String
    ''' <summary>
    ''' Counters are reset to zero at the start of every CheckCaptions run, so repeated OK clicks do
    ''' not add up; GetMessage only reads them.
    ''' </summary>
    Private _CountCaptionDuplicates As Integer
    Private _CountCaptionsWithErrors As Integer
    Private _CountCaptions As Integer
    Private _CountCaptionLinks As Integer
    Private _CountCaptionsAttachment As Integer
    ''' <summary>
    ''' Holds the 1-based column positions of headings that reached CheckSingleCaption as empty
    ''' strings.
    ''' </summary>
    Private _CellsWithErrors As List(Of Integer)
    Private _CellsWithBlanks As List(Of Integer)
    ''' <summary>
    ''' The dictionaries are used as sets keyed by the exact caption text, with the same text as the
    ''' value; the default comparer is case-sensitive, so "Name" and "name" are different entries.
    ''' </summary>
    Private _dictCaptions As Dictionary(Of String, String)
    Private _dictCaptionErrors As Dictionary(Of String, String)
    Private _dictCaptionDuplicates As Dictionary(Of String, String)
    Private _InvalidCaptions As List(Of String)


    ''' <summary>
    ''' Konstanten 
    ''' </summary>
    Private Const _cApplication As String = "Serienmail"
    Private Const _cBlank As String = " "


    ''' <summary>
    ''' The order matters: CheckCaptionsRow overwrites tboHinweise, and SetDefaults appends after
    ''' it. Reversing the calls would erase the version note.
    ''' </summary>
    Private Sub frmCheckCaptions_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Try
            '*** Eingabefelder überprüfen und füllen    
            CheckCaptionsRow()
            SetDefaults()
        Catch ex As Exception

            ' Any exception that escapes the two calls is shown here, and the form still opens.
            MessageBox.Show(ex.Message, _cApplication, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        End Try

    End Sub

    ''' <summary>
    ''' Textbox validieren, Captions überprüfen,
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click

        ' CheckEingaben only tests that the row box is not empty; the integer rule is enforced by
        ' tboZeile_Validating.
        If CheckEingaben() Then

            CheckCaptions()

            ' After a check the cancel button is relabelled and focused, so the dialog can be
            ' closed right away.
            Call ChangeButtonCancel()

        End If

    End Sub

    ''' <summary>
    ''' Programm abbrechen
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click

        Me.Close()

    End Sub

    Private Sub tboZeile_Validating(sender As Object, e As CancelEventArgs) Handles tboZeile.Validating

        ' Mandatory is True, so an empty box fails validation as well as text that is not a
        ' number.
        ValidateTextboxOnInteger(Me.tboZeile, e, True)

    End Sub

    ''' <summary>
    ''' Defaultwerte eintragen
    ''' </summary>    
    Private Sub SetDefaults()

        '*** Einleitungstext
        Dim Language As String = Thread.CurrentThread.CurrentUICulture.TwoLetterISOLanguageName

        ' The UI culture's two-letter code, compared without regard to case, selects German,
        ' Spanish or, for any other language, English.
        If String.Compare(Language, "de", True) = 0 Then

            _VersionMessage = String.Format("In der Version 2.02 oder früher sind folgende Zeichen in der Überschrift erlaubt, damit die Überschrift als Platzhalter im Betreff oder E-Mail-Text erkannt wird: " +
                                  " {0} - Groß- und Kleinbuchstaben " +
                                  " {1} - Zahlen " +
                                  " {2} - Leerzeichen " +
                                  "{3} - Unterstriche {4} Ab der Version 2.03 sind zusätzlich Bindestriche möglich.",
                                  Environment.NewLine,
                                  Environment.NewLine,
                                  Environment.NewLine,
                                  Environment.NewLine,
                                  Environment.NewLine)

        ElseIf String.Compare(Language, "es", True) = 0 Then

            _VersionMessage = String.Format("En la versión 2.02 o anterior, se permiten los siguientes caracteres en el encabezado para que el encabezado se reconozca como un marcador de posición en el asunto o en el texto del correo electrónico: " +
                                  "{0} - letras mayúsculas y minúsculas " +
                                  " {1} - Números " +
                                  "{2} - Espacios " +
                                  "{3} - Guiones bajos {4} A partir de la versión 2.03, también son posibles los guiones.",
                                  Environment.NewLine,
                                  Environment.NewLine,
                                  Environment.NewLine,
                                  Environment.NewLine,
                                  Environment.NewLine)
        Else

            _VersionMessage = String.Format("In version 2.02 or earlier, the following characters are allowed in the heading so that the heading is recognized as a placeholder in the subject or email text: " +
                                  "{0} - uppercase and lowercase letters " +
                                  "{1} - Numbers " +
                                  "{2} - Spaces " +
                                  "{3} - Underscores {4} From version 2.03, hyphens are also possible.",
                                  Environment.NewLine,
                                  Environment.NewLine,
                                  Environment.NewLine,
                                  Environment.NewLine,
                                  Environment.NewLine)
        End If


        With tboHinweise

            ' Appends rather than replaces, so a message that CheckCaptionsRow left in the box,
            ' such as the empty-A1 note, stays above the version text.
            If .TextLength > 0 Then

                .Text += Environment.NewLine + _VersionMessage
            Else
                .Text = _VersionMessage

            End If
        End With

    End Sub

    ''' <summary>
    '''     Felder überprüfen, ob sie nicht leer sind
    ''' </summary>
    ''' <returns></returns>
    Private Function CheckEingaben() As Boolean

        ' Starts as False and becomes True only when the row box has text.
        Dim CheckOK As Boolean
        Dim MessageTextboxEmpty As String = Nothing

        Dim MessageTemplateZeileEmpty As String = My.Resources.frmCheckCaptionsStrings.MessageNoHeadings

        If Me.tboZeile.TextLength > 0 Then
            CheckOK = True
        Else
            MessageTextboxEmpty = MessageTemplateZeileEmpty
        End If

        If Not String.IsNullOrEmpty(MessageTextboxEmpty) Then

            CheckOK = False

            MessageBox.Show(MessageTextboxEmpty, _cApplication, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

        Return CheckOK

    End Function

    ''' <summary>
    '''  Überprüfen, ob mindestens auf einer Zeile auch Überschriften vorhanden sind. 
    '''  Dabei die erste gefüllte Zeile nehmen
    ''' </summary>
    Private Sub CheckCaptionsRow()

        Dim Message As String = Nothing
        Dim MessageTemplateEmptyCell As String = My.Resources.frmCheckCaptionsStrings.MessageEmptyCell

        ' Only cell A1 is examined, not the first filled row. If A1 is empty, tboZeile keeps its
        ' designer value and only the hint is set.
        Dim objExcel As New clsExcel


        Try

            With objExcel

                .DefineActiveWorkbook()
                .DefineActiveWorksheet()

                '*** Prüfung erste Zeile
                If .GetValueOfSingleCell(1, 1) IsNot Nothing Then

                    Dim Row As Integer = 1

                    tboZeile.Text = Row.ToString

                Else
                    '*** Prüfung auf A1
                    Message = String.Format(MessageTemplateEmptyCell, "A1")
                End If

                ' When A1 has a value, Message is still Nothing, so this clears the hint box and
                ' SetDefaults later writes the version text alone.
                tboHinweise.Text = Message

            End With

        Catch ex As Exception

            tboHinweise.Text = ex.Message

        End Try

    End Sub

    ''' <summary>
    ''' Überprüfen, ob die Version der Andwendung passt (sonst wird die Liste nur gekürzt im Report ausgegeben,
    ''' und nicht korrekt auf die Mail übertragen
    ''' </summary>
    Private Sub CheckCaptions()

        Dim lastcolumn As Integer
        Dim MessageHeaderName As String = Nothing
        Dim RangeValues As Object
        Dim Caption As String
        Dim CountCaptionNull As Integer
        Dim VersionApplication As Integer
        Dim NamedRange As String = My.Resources.frmCheckCaptionsStrings.CaptionNamedRange
        Dim Message As String
        Dim MessageTemplateEmptyRow As String = My.Resources.frmCheckCaptionsStrings.MessageNoCellsWithHeadings

        ' Everything is reset here before reading the sheet, because CheckSingleCaption and
        ' GetMessage work only on these fields.
        _CountCaptionsWithErrors = 0
        _CountCaptionDuplicates = 0
        _CountCaptionsAttachment = 0

        _CountCaptions = 0
        _CountCaptionLinks = 0

        _CellsWithBlanks = New List(Of Integer)
        _CellsWithErrors = New List(Of Integer)

        _InvalidCaptions = New List(Of String)

        _dictCaptionDuplicates = New Dictionary(Of String, String)
        _dictCaptions = New Dictionary(Of String, String)
        _dictCaptionErrors = New Dictionary(Of String, String)


        '*** Versionsnummer feststellen
        If rdbVersion203Plus.Checked Then
            ' The radio buttons are turned into 203 or 202; CheckSingleCaption treats exactly 202
            ' as the older rule set and any other value as the newer one.
            VersionApplication = 203
        Else
            VersionApplication = 202
        End If


        Try

            Dim objExcel As New clsExcel

            With objExcel

                .DefineActiveWorkbook()
                .DefineActiveWorksheet()


                '*** Zeile, die gecheckt wird, holen   
                Dim Row As Integer = tboZeile.Text.Trim

                '*** Letzte Spalte *************
                lastcolumn = .GetLastColumnInRow(Row)

                ' A value below 1 means no filled cell was found in the row, and the report is
                ' only the empty-row text.
                If lastcolumn >= 1 Then

                    ' The header line is the resource label plus the address of the range from
                    ' column 1 to lastcolumn in the chosen row.
                    MessageHeaderName = NamedRange + " " + .GetAddressOfRange(Row, 1, Row, lastcolumn)

                    '*** Werte der Überschrift holen *************

                    RangeValues = .GetValuesOfRange(Row, 1, Row, lastcolumn)

                    ' A single-cell range comes back as a plain String and a wider range as an
                    ' array. In the String branch only CheckSingleCaption runs, so _CountCaptions
                    ' stays 0 and no duplicate check is done.
                    If RangeValues IsNot Nothing Then

                        '*** Nur eine einzige Spalte wurde ausgewählt.
                        If TypeOf RangeValues Is String Then

                            Caption = RangeValues.ToString
                            CheckSingleCaption(1, Caption, VersionApplication)

                        Else

                            '*** Es ist ein Array
                            If IsArray(RangeValues) Then

                                '*** Anzahl Captions
                                _CountCaptions = RangeValues.length

                                ' The array is 1-based with one row, so Length equals the column
                                ' count. For example, with A1:C1 the array is 1×3 and index runs 1
                                ' to 3.
                                For index As Integer = 1 To RangeValues.Length

                                    '*** Hat das Feld in der Überschrift einen Wert?
                                    If RangeValues(1, index) IsNot Nothing Then

                                        ' Empty cells are skipped before this point, so they never
                                        ' reach CheckSingleCaption or the duplicate dictionaries.
                                        Caption = RangeValues(1, index).ToString

                                        '*** Caption überprüfen
                                        CheckSingleCaption(index, Caption, VersionApplication)

                                        '*** Überprüfen, ob die Überschrift (Header) bereits vorhanden ist
                                        If _dictCaptions.ContainsKey(Caption) Then

                                            ' Every repeat is counted, but each duplicate name is
                                            ' stored only once. For example, "Name" in three
                                            ' columns gives a count of 2 and one dictionary entry.
                                            _CountCaptionDuplicates += 1

                                            If _dictCaptionDuplicates.ContainsKey(Caption) = False Then
                                                _dictCaptionDuplicates.Add(Caption, Caption)
                                            End If

                                        Else
                                            _dictCaptions.Add(Caption, Caption)
                                        End If

                                    Else
                                        '*** Die Überschrift ist leer
                                        CountCaptionNull += 1
                                    End If

                                Next

                            End If


                        End If


                        ' GetMessage puts the range header first and then appends the counters
                        ' collected above.
                        Message = GetMessage(MessageHeaderName)

                    Else

                        Message = MessageHeaderName + Environment.NewLine + MessageTemplateEmptyRow

                    End If

                Else

                    Message = MessageTemplateEmptyRow


                End If


                ' This replaces the whole hint box, including the version note written on load.
                tboHinweise.Text = Message


            End With


        Catch ex As Exception

            ' Errors go to the hint box instead of a message box. That includes row text that
            ' cannot be converted to Integer on the assignment to Row.
            tboHinweise.Text = ex.Message

        End Try

    End Sub


    ''' <summary>
    ''' Überschrift überprüfen
    ''' </summary>
    ''' <param name="Index">Startet bei 1</param>
    ''' <param name="Caption"></param>
    ''' <param name="Version"></param>
    Private Sub CheckSingleCaption(ByVal Index As Integer, ByVal Caption As String, ByVal Version As Integer)

        Dim PatternCaption As String
        Dim regexCaption As Regex
        Dim regexAttachmentCaption As Regex
        Dim RegExLink As String = My.Resources.frmCheckCaptionsStrings.RegExLink
        Dim RegExAttachment As String = My.Resources.frmCheckCaptionsStrings.RegExAttachemnt


        '*** Versionsnummer überprüfen
        If Version = 202 Then
            '*** Version <= 2.02
            PatternCaption = "^[\w ]+$"
        Else
            '*** Version >= 2.03 
            PatternCaption = "^[\w -]+$"
        End If


        '*** Filter: Erlaubte Zeichen  
        regexCaption = New Regex(PatternCaption)

        ' The attachment pattern comes from resources and is matched with default options, so it
        ' is case-sensitive, unlike the link check below.
        regexAttachmentCaption = New Regex(RegExAttachment)

        '*** keine leeren Zellen in der Überschrift?
        If Not String.IsNullOrEmpty(Caption) Then


            '*** Filter für Überschrift überprüfen
            '   Pattern: ^[\w ]+$
            If regexCaption.IsMatch(Caption) = False Then

                ' Invalid captions are counted once per distinct text: "Preis €" in two columns
                ' raises the count by 1. Duplicates, by contrast, are counted per occurrence.
                If _dictCaptionErrors.ContainsKey(Caption) = False Then
                    _dictCaptionErrors.Add(Caption, Caption)
                    _CountCaptionsWithErrors += 1
                End If

            End If

            ' The attachment and link checks run whatever the result of the character check, so
            ' one heading can be counted as invalid and also as an attachment or a link.
            If regexAttachmentCaption.IsMatch(Caption) = True Then
                _CountCaptionsAttachment += 1
            End If


            '*** Filter für bereits vorhandene Überschriften
            ' Suche nach Werten in "<>"
            If Regex.IsMatch(Caption, RegExLink, RegexOptions.IgnoreCase) Then
                _CountCaptionLinks += 1
            End If

        Else

            ' Empty captions raise the error count but are not added to _dictCaptionErrors, so
            ' GetMessage can report more errors than it lists names.
            _CellsWithErrors.Add(Index)
            _CountCaptionsWithErrors += 1

        End If


    End Sub

    ''' <summary>
    '''     Textbox überprüfen, ob hier ein Integerwert (Positive Zahl) steht.
    ''' </summary>
    ''' <param name="tbo">Textbox</param>
    ''' <param name="e">Ereignisparameter onm Validating-Event auf dem Formular</param>
    ''' <param name="Mandatory">Feld muss gefüllt sein</param>
    Private Sub ValidateTextboxOnInteger(ByVal tbo As TextBox, ByVal e As CancelEventArgs, ByVal Mandatory As Boolean)

        Dim InputValue As Integer
        Dim MessageNumberTextbox As String = My.Resources.frmCheckCaptionsStrings.MessagePositiveNumber
        Dim TextboxValidated As Boolean = True


        With tbo

            If .TextLength > 0 Then

                ' Only positive numbers pass; for example "12" passes, while "0", "-3" and "abc"
                ' fail.
                If Not Integer.TryParse(.Text, InputValue) OrElse InputValue < 1 Then
                    TextboxValidated = False
                End If

            Else

                If Mandatory Then TextboxValidated = False


            End If

        End With

        If Not TextboxValidated Then

            tbo.SelectAll()

            MessageBox.Show(MessageNumberTextbox, _cApplication, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            ' Cancelling the Validating event keeps focus in the box until a valid value is
            ' entered; the selected text makes it easy to retype.
            e.Cancel = True

        End If

    End Sub

    ''' <summary>
    ''' Builds the report in a fixed order: range header, the over-250 warning, attachment and link
    ''' counts, the over-9-attachments warning, the invalid count with its names, and the duplicate
    ''' count with its names.
    ''' </summary>
    Private Function GetMessage(PreviousMessageText As String) As String


        Dim AllMessages As New StringBuilder

        Dim MessageMaxAttachments As String = My.Resources.frmCheckCaptionsStrings.MessageMaxAttachments
        Dim MessageMaxItems As String = My.Resources.frmCheckCaptionsStrings.MessageMaxItems
        Dim MessageCountAttachment As String = My.Resources.frmCheckCaptionsStrings.MessageCountAttachments
        Dim MessageCountLinkFields As String = My.Resources.frmCheckCaptionsStrings.MessageCountLinkFields
        Dim MessageCountInvalidHeadings As String = My.Resources.frmCheckCaptionsStrings.MessageCountInvalidHeadings
        Dim MessageCountDuplicateHeadings As String = My.Resources.frmCheckCaptionsStrings.MessageCountDuplicateHeadings

        '*** Vorherige Meldung
        If Not String.IsNullOrEmpty(PreviousMessageText) Then AllMessages.AppendLine(PreviousMessageText)

        '*** Maximale Anzahl Betreffzeilen erreicht?
        If _CountCaptions > 250 Then AllMessages.AppendLine(String.Format(MessageMaxItems, 250, _CountCaptions))

        '*** Anzahl Caption für Attachments
        AllMessages.AppendLine(String.Format(MessageCountAttachment, _CountCaptionsAttachment))
        ' For example, 260 headings trigger the limit line above, formatted with 250 and 260; the
        ' attachment and link counts are always printed, even when they are zero.
        AllMessages.AppendLine(String.Format(MessageCountLinkFields, _CountCaptionLinks))

        If _CountCaptionsAttachment > 9 Then AllMessages.AppendLine("- " + String.Format(MessageMaxAttachments, 9))

        '*** Überschriften mit Fehlern
        AllMessages.AppendLine(String.Format(MessageCountInvalidHeadings, _CountCaptionsWithErrors))

        '*** Überschriften mit fehlerhaften Zeichen soweit vorhanden übergeben
        If _CountCaptionsWithErrors > 0 Then

            ' Lists each distinct invalid caption once, prefixed with "- "; empty headings counted
            ' in _CountCaptionsWithErrors have no entry here.
            For Index As Integer = 0 To _dictCaptionErrors.Count - 1
                AllMessages.AppendLine("- " + _dictCaptionErrors.Keys(Index))
            Next

        End If

        '*** Doppelte Einträge
        AllMessages.AppendLine(String.Format(MessageCountDuplicateHeadings, _CountCaptionDuplicates))

        '*** Überschriften mit doppelten Einträgen soweit vorhanden übergeben
        If _CountCaptionDuplicates > 0 Then

            ' Each duplicate name appears once, however many extra times it occurs in the row.
            For Index As Integer = 0 To _dictCaptionDuplicates.Count - 1
                AllMessages.AppendLine("- " + _dictCaptionDuplicates.Keys(Index))
            Next

        End If

        Return AllMessages.ToString

    End Function

    Private Sub ChangeButtonCancel()

        Dim TextButtonClose As String = My.Resources.frmCheckCaptionsStrings.ButtonTextClose

        ' The button keeps its handler, which always closes the form; only the label changes from
        ' cancel to close.
        btnCancel.Text = TextButtonClose

        btnCancel.Focus()

    End Sub
End Class
