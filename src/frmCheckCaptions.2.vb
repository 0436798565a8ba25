Imports System.Text
Imports System.Text.RegularExpressions

Public Class frmCheckCaptions

#Region "Private Properties"
    Private _VersionMessage As String
    Private _CountCaptionDuplicates As Integer
    Private _CountCaptionsWithErrors As Integer
    Private _CountCaptions As Integer
    Private _CountCaptionLinks As Integer
    Private _CountCaptionsAttachment As Integer
    Private _CellsWithErrors As List(Of Integer)
    Private _CellsWithBlanks As List(Of Integer)
    Private _dictCaptions As Dictionary(Of String, String)
    Private _dictCaptionErrors As Dictionary(Of String, String)
    Private _dictCaptionDuplicates As Dictionary(Of String, String)
    Private _InvalidCaptions As List(Of String)
#End Region

#Region "Constants"
    Private Const _cApplication As String = "Serienmail"
#End Region

#Region "Events"
    Private Sub frmCheckCaptions_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Try

            ' CheckCaptionsRow overwrites tboHinweise.Text. SetDefaults must therefore run after
            ' it, or the version notes would be lost.
            CheckCaptionsRow()

            SetDefaults()

        Catch ex As Exception

            MessageBox.Show(ex.Message, _cApplication, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        End Try

    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click

        ' This only checks that the field is not empty. A non-numeric or negative entry is held
        ' back earlier by tboZeile_Validating.
        If Me.CheckEingaben = True Then

            Me.CheckCaptions()

        End If

    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click

        Me.Close()

    End Sub

    Private Sub tboZeile_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles tboZeile.Validating

        ' Setting e.Cancel keeps focus in the field until a whole number of at least 0 is entered.
        ' Because the field is mandatory, an empty entry is rejected too.
        Me.ValidateTextboxOnInteger(tboZeile, e, True)

    End Sub
#End Region

    Private Sub SetDefaults()

        Me._VersionMessage = "In der Version 2.02 oder früher sind folgende Zeichen in der Überschrift erlaubt, damit die Überschrift als Platzhalter im Betreff oder E-Mail-Text erkannt wird:" & System.Environment.NewLine &
            "- Groß- und Kleinbuchstaben" & System.Environment.NewLine &
            "- Zahlen" & System.Environment.NewLine &
            "- Leerzeichen " & System.Environment.NewLine &
            "- Unterstriche" & System.Environment.NewLine &
            "Ab der Version 2.03 sind zusätzlich Bindestriche möglich."

        With Me.tboHinweise

            If .TextLength > 0 Then

                .Text &= System.Environment.NewLine & Me._VersionMessage

            Else

                .Text = Me._VersionMessage

            End If

        End With

    End Sub

    Private Function CheckEingaben() As Boolean

        Dim ReturnValue As Boolean
        Dim Message As String = Nothing

        If Me.tboZeile.TextLength > 0 Then

            ReturnValue = True

        Else

            Message = "Geben Sie zunächst die Zeile an, in die Überschriften stehen."

        End If

        If String.IsNullOrEmpty(Message) = False Then

            ReturnValue = False

            MessageBox.Show(Message, _cApplication, MessageBoxButtons.OK, MessageBoxIcon.Information)

        End If

        Return ReturnValue

    End Function

    Private Sub CheckCaptionsRow()

        Dim ColumnHeaderRowNumber As Integer
        Dim strMessage As String = Nothing
        Dim clsE As clsExcel

        clsE = New clsExcel

        Try

            With clsE

                .DefineActiveWorkbook()
                .DefineActiveWorksheet()

                'Überschriften in Zeile 1 suchen:
                If .GetValueOfSingleCell(1, 1) IsNot Nothing Then

                    ColumnHeaderRowNumber = 1
                    Me.tboZeile.Text = ColumnHeaderRowNumber.ToString

                Else

                    strMessage = String.Format("Die Zelle {0} ist leer.", "A1")

                End If

                ' Assigning Nothing clears the notes when A1 holds a value. In that case the row
                ' field has just been prefilled with 1.
                Me.tboHinweise.Text = strMessage

            End With

        Catch ex As Exception
            Me.tboHinweise.Text = ex.Message
        End Try

    End Sub

    Private Sub CheckCaptions()

        Dim ColumnHeaderRowNumber As Integer
        Dim LastColumnNumberInRow As Integer
        Dim strMessage As String = Nothing

        'Für die Summen:
        Me._CountCaptionsWithErrors = 0
        Me._CountCaptionDuplicates = 0
        Me._CountCaptionsAttachment = 0
        Me._CountCaptions = 0
        Me._CountCaptionLinks = 0

        Me._CellsWithBlanks = New List(Of Integer)
        Me._CellsWithErrors = New List(Of Integer)
        Me._InvalidCaptions = New List(Of String)

        Me._dictCaptionDuplicates = New Dictionary(Of String, String)
        Me._dictCaptions = New Dictionary(Of String, String)
        Me._dictCaptionErrors = New Dictionary(Of String, String)

        Dim CaptionsValue As Object
        Dim Caption As String
        Dim EmptyCells As Integer
        Dim VersionNumber As Integer

        If Me.rdbVersion203Plus.Checked = True Then
            VersionNumber = 203
        Else
            VersionNumber = 202
        End If

        Try

            Dim clsE = New clsExcel

            With clsE

                .DefineActiveWorkbook()
                .DefineActiveWorksheet()

                ColumnHeaderRowNumber = CInt(Me.tboZeile.Text.Trim)

                'Überschriften lesen:
                'Die Zeilenüberschriften stehen in der Überschriftenzeile.
                '1. Die Überschriftenzeile wird ermittelt. Sie enthält in der ersten Zelle die Überschrift.
                LastColumnNumberInRow = .GetLastColumnInRow(ColumnHeaderRowNumber)

                ' A result below 1 means the header row has no content at all.
                If LastColumnNumberInRow >= 1 Then

                    ' This range address becomes the first line of the notes, because GetMessage
                    ' prepends it.
                    strMessage = "geprüfter Zellbereich: " & .GetAddressOfRange(ColumnHeaderRowNumber, 1, ColumnHeaderRowNumber, LastColumnNumberInRow)

                    '2. Die Werte aller Zellen der Überschriftenzeile werden gelesen.
                    CaptionsValue = .GetValuesOfRange(ColumnHeaderRowNumber, 1, ColumnHeaderRowNumber, LastColumnNumberInRow)

                    If CaptionsValue IsNot Nothing Then

                        ' A header row of a single column arrives here as one value rather than an
                        ' array. A wider range arrives as a two-dimensional array indexed from 1,
                        ' which is why the loop reads CaptionsValue(1, i).
                        If TypeOf CaptionsValue Is String Then

                            Caption = CaptionsValue.ToString

                            Me.CheckSingleCaption(1, Caption, VersionNumber)

                        ElseIf IsArray(CaptionsValue) Then

                            'Prüfung der Werte:
                            Me._CountCaptions = CInt(CaptionsValue.length)

                            ' For a one-row array, Length equals the column count. For example,
                            ' A1:E1 gives 5, so i runs over columns 1 to 5.
                            For i As Integer = 1 To CInt(CaptionsValue.Length)

                                If CaptionsValue(1, i) IsNot Nothing Then

                                    Caption = CaptionsValue(1, i).ToString
                                    Me.CheckSingleCaption(i, Caption, VersionNumber)

                                    ' The dictionaries use the default case-sensitive key
                                    ' comparison, so "Name" and "name" are not duplicates. For
                                    ' example, "Anlage1" in three columns adds 2 to
                                    ' _CountCaptionDuplicates but lists it only once.
                                    If Me._dictCaptions.ContainsKey(Caption) Then

                                        Me._CountCaptionDuplicates += 1

                                        If Me._dictCaptionDuplicates.ContainsKey(Caption) = False Then

                                            Me._dictCaptionDuplicates.Add(Caption, Caption)

                                        End If

                                    Else

                                        Me._dictCaptions.Add(Caption, Caption)

                                    End If

                                Else

                                    EmptyCells += 1

                                End If

                            Next

                        End If

                        'Gültigkeit der Überschriften prüfen:
                        strMessage = Me.GetMessage(strMessage)

                    Else

                        strMessage &= Environment.NewLine & "Es wurden keine Zellen mit Überschriften gefunden."

                    End If

                Else

                    strMessage = "Es wurden keine Zellen mit Überschriften gefunden."

                End If

            End With

            clsE = Nothing

            Me.tboHinweise.Text = strMessage

        Catch ex As Exception
            Me.tboHinweise.Text = ex.Message
        End Try

    End Sub

    Private Sub CheckSingleCaption(ByVal Index As Integer, ByVal Caption As String, ByVal Version As Integer)

        Dim Pattern As String
        If Version = 202 Then
            ' In .NET, \w also matches letters such as umlauts and ß, plus digits and the
            ' underscore. The anchors require the whole caption to consist of these characters.
            Pattern = "^[\w ]+$"
        Else
            ' Any version other than 202 gets this pattern. The hyphen at the end of the class is
            ' taken literally.
            Pattern = "^[\w -]+$"
        End If

        Dim RegexCaption = New Regex(Pattern)
        ' The pattern has no anchors and is case-sensitive. It matches any caption containing
        ' "Anlage" followed by 1-9, so "Anlage10" also counts.
        Dim RegexAttachment = New Regex("Anlage[1-9]")

        If String.IsNullOrEmpty(Caption) = False Then

            If RegexCaption.IsMatch(Caption) = False AndAlso Me._dictCaptionErrors.ContainsKey(Caption) = False Then

                Me._dictCaptionErrors.Add(Caption, Caption)
                Me._CountCaptionsWithErrors += 1

            End If

            '2. Anzahl Anlagen
            If RegexAttachment.IsMatch(Caption) = True Then

                Me._CountCaptionsAttachment += 1

            End If

            '3. Anzahl der Links
            If Regex.IsMatch(Caption, "Link[0-9]_(Text|Betreff|An|cc)", RegexOptions.IgnoreCase) = True Then

                Me._CountCaptionLinks += 1
                Return ' Return, damit der key nicht ggfs. gefunden wird, obwohl es einzelne Links in verschiedenen Spalten gibt.

            End If

        Else

            Me._CellsWithErrors.Add(Index)
            Me._CountCaptionsWithErrors += 1

        End If

    End Sub

    Private Sub ValidateTextboxOnInteger(ByVal tbo As TextBox, ByVal e As System.ComponentModel.CancelEventArgs, ByVal Mandatory As Boolean)

        Dim IntegerNumber As Integer
        Dim Validated As Boolean = True

        If tbo.TextLength > 0 Then

            If Integer.TryParse(tbo.Text, IntegerNumber) = False OrElse IntegerNumber < 0 Then
                Validated = False
            End If

        Else

            If Mandatory Then

                Validated = False

            End If

        End If

        If Validated = False Then

            tbo.SelectAll()
            MessageBox.Show("Geben Sie bitte eine ganze Zahl ein, die größer oder gleich 0 ist.", _cApplication, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            e.Cancel = True

        End If

    End Sub

    Private Function GetMessage(ByVal PrevoiusMessagtext As String) As String

        Dim stbMessage As New StringBuilder

        If String.IsNullOrEmpty(PrevoiusMessagtext) = False Then

            stbMessage.AppendLine(PrevoiusMessagtext)

        End If

        'Anzahl der Überschriften: Warnung, max. 250.
        If _CountCaptions > 250 Then

            stbMessage.AppendLine(String.Format("Warnung: In der Überschriftenzeile dürfen max. {0} Einträge sein. Aktuell sind es {1}.", 250, _CountCaptions))

        End If

        'Anzahl der Anlagen: Je Datensatz sind maximal 9 Anlagen möglich.
        stbMessage.AppendLine(String.Format("Anzahl Anlagen: {0}", _CountCaptionsAttachment))

        'Anzahl Felder mit Links:
        stbMessage.AppendLine(String.Format("Anzahl Felder mit Links: {0}", _CountCaptionLinks))

        ' This line is appended after the link count rather than directly under the attachment
        ' count.
        If _CountCaptionsAttachment > 9 Then

            stbMessage.AppendLine("- " & String.Format(" (max. {0} Anlagen)", 9))

        End If

        'Gültigkeit der Überschriften ausgeben:
        stbMessage.AppendLine(String.Format("Anzahl nicht geeigneter Überschriften für Platzhalter im Betreff und E-Mail-Text: {0}", _CountCaptionsWithErrors))

        If _CountCaptionsWithErrors > 0 Then

            For i = 0 To Me._dictCaptionErrors.Count - 1

                stbMessage.AppendLine("- " & Me._dictCaptionErrors.Keys(i))

            Next

        End If

        'Doppelte Überschriften:
        stbMessage.AppendLine(String.Format("Anzahl mehrfach vorkommender Überschriften: {0}", _CountCaptionDuplicates))

        If _CountCaptionDuplicates > 0 Then

            For i = 0 To Me._dictCaptionDuplicates.Count - 1

                stbMessage.AppendLine("- " & Me._dictCaptionDuplicates.Keys(i))

            Next

        End If

        Return stbMessage.ToString

    End Function

End Class
