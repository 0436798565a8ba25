' Stand-in for Excel's object model (in-memory workbook): a workbook and its sheets, kept in
' tab order.
Namespace Microsoft.Office.Interop.Excel

    Public Class Workbook
        Friend ReadOnly App As Application
        Private ReadOnly _sheets As Sheets
        Private _name As String
        Friend ActiveWs As Worksheet

        Friend Sub New(app As Application, name As String)
            Me.App = app
            _name = name
            _sheets = New Sheets(Me)
        End Sub

        Public ReadOnly Property Name As String
            Get
                Return _name
            End Get
        End Property

        Public ReadOnly Property Worksheets As Sheets
            Get
                Return _sheets
            End Get
        End Property

        Public ReadOnly Property ActiveSheet As Worksheet
            Get
                Return ActiveWs
            End Get
        End Property

        Public Sub Activate()
            App.ActiveBook = Me
        End Sub
    End Class

    Public Class Sheets
        Implements IEnumerable
        Private ReadOnly _book As Workbook
        Friend ReadOnly List As New List(Of Worksheet)

        Friend Sub New(book As Workbook)
            _book = book
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return List.Count
            End Get
        End Property

        ''' <summary>A sheet by 1-based position or by name (case ignored, as in Excel).</summary>
        Default Public ReadOnly Property Item(Index As Object) As Worksheet
            Get
                If TypeOf Index Is String Then
                    Dim ws = List.Find(Function(s) String.Compare(s.Name, CStr(Index), True) = 0)
                    If ws Is Nothing Then Throw New System.Runtime.InteropServices.COMException("Invalid index.", &H8002000B)
                    Return ws
                End If
                Dim i = CInt(Index)
                If i < 1 OrElse i > List.Count Then Throw New System.Runtime.InteropServices.COMException("Invalid index.", &H8002000B)
                Return List(i - 1)
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return List.ToList().GetEnumerator()
        End Function

        ''' <summary>
        ''' Adds a sheet before Before, after After, or else before the active sheet; it gets the
        ''' first free name "Tabelle n" and becomes the active sheet.
        ''' </summary>
        Public Function Add(Optional Before As Object = Nothing, Optional After As Object = Nothing, Optional Count As Object = Nothing, Optional Type As Object = Nothing) As Object
            ' Count and Type are ignored, so each call adds exactly one worksheet, unlike Excel,
            ' where Count adds that many sheets and Type can add another kind of sheet.
            Dim pos As Integer
            If After IsNot Nothing Then
                pos = List.IndexOf(CType(After, Worksheet)) + 1
            ElseIf Before IsNot Nothing Then
                pos = List.IndexOf(CType(Before, Worksheet))
            Else
                pos = Math.Max(0, List.IndexOf(_book.ActiveWs))
            End If
            Dim n = 1
            Do While List.Exists(Function(s) String.Compare(s.Name, "Tabelle" & n, True) = 0)
                n += 1
            Loop
            Dim ws = Insert(pos, "Tabelle" & n)
            ws.Activate()
            Return ws
        End Function

        Friend Function Insert(pos As Integer, name As String) As Worksheet
            Dim ws As New Worksheet(_book, name)
            List.Insert(pos, ws)
            If _book.ActiveWs Is Nothing Then _book.ActiveWs = ws
            Return ws
        End Function
    End Class

End Namespace
