' Stand-in for Excel's automation library (Microsoft.Office.Interop.Excel): only the members that
' DORLALIN calls, writing and reading real workbooks by handing on to ClosedXML. A sheet name that is
' taken or longer than 31 characters is refused as Excel refuses it; SaveAs writes the workbook
' format under the name given, .XLS included.
Imports System.Collections.Generic
Imports System.Linq
Imports System.IO
Imports System.Runtime.InteropServices
Imports ClosedXML.Excel

Namespace Microsoft.Office.Interop.Excel

    Public Enum Constants
        xlCenter = -4108
        xlLeft = -4131
        xlRight = -4152
    End Enum

    Public Enum XlFormatConditionType
        xlCellValue = 1
    End Enum

    Public Enum XlFormatConditionOperator
        xlNotEqual = 4
    End Enum

    Public Enum XlWindowState
        xlMaximized = -4137
    End Enum

    Public Class [Global]
    End Class

    <ComVisible(True), ProgId("Excel.Application")>
    Public Class Application
        Public Property UserName As String
        Public Property StandardFont As String
        Public Property StandardFontSize As Double
        Public Property DefaultFilePath As String
        Public Property SheetsInNewWorkbook As Integer = 1
        ''' <summary>
        ''' EnableSound, RollZoom, Visible, DisplayAlerts and WindowState are only stored and act on
        ''' nothing in this stub, so no window appears and no prompt is shown, unlike Excel, where
        ''' they show the window and govern its alerts.
        ''' </summary>
        Public Property EnableSound As Boolean
        Public Property RollZoom As Boolean
        Public Property Visible As Boolean
        Public Property DisplayAlerts As Boolean = True
        Public Property WindowState As XlWindowState
        Public ReadOnly Property Workbooks As Workbooks
        Friend ActiveWorkbook As Workbook

        Public Sub New()
            Workbooks = New Workbooks(Me)
        End Sub

        Public ReadOnly Property ActiveSheet As Object
            Get
                Return If(ActiveWorkbook Is Nothing, Nothing, New Worksheet(ActiveWorkbook, ActiveWorkbook.ActiveSheet))
            End Get
        End Property

        ''' <summary>
        ''' Workbooks are closed without saving and without asking, whatever DisplayAlerts holds,
        ''' whereas Excel asks about unsaved changes while alerts are on.
        ''' </summary>
        Public Sub Quit()
            Workbooks.Close()
        End Sub
    End Class

    Public Class Workbooks
        Private ReadOnly m_App As Application
        Friend ReadOnly List As New List(Of Workbook)

        Friend Sub New(ByVal app As Application)
            m_App = app
        End Sub

        ' A new workbook with SheetsInNewWorkbook sheets, Sheet1 and on.
        Public Function Add() As Workbook
            Dim book As New Workbook(m_App, New XLWorkbook())
            For i As Integer = 1 To m_App.SheetsInNewWorkbook
                book.Book.Worksheets.Add(book.NewSheetName())
            Next
            book.ActiveSheet = book.Book.Worksheet(1)
            Return book
        End Function

        Public Function Open(ByVal Filename As String) As Workbook
            ' The file is read as an Open XML workbook, so a real binary .xls file fails here,
            ' though Excel opens it.
            Return New Workbook(m_App, New XLWorkbook(New MemoryStream(File.ReadAllBytes(MapPath(Filename)))))
        End Function

        Public Sub Close()
            While List.Count > 0
                List(0).Close()
            End While
        End Sub
    End Class

    Public Class Workbook
        Private ReadOnly m_App As Application
        Private m_Created As Integer
        Friend ReadOnly Book As XLWorkbook
        Friend ActiveSheet As IXLWorksheet
        Public ReadOnly Property Worksheets As Sheets
        Public ReadOnly Property Styles As New Styles

        Friend Sub New(ByVal app As Application, ByVal book As XLWorkbook)
            m_App = app
            Me.Book = book
            Worksheets = New Sheets(Me)
            If book.Worksheets.Count > 0 Then ActiveSheet = book.Worksheet(1)
            m_Created = book.Worksheets.Count
            app.Workbooks.List.Add(Me)
            Activate()
        End Sub

        Public ReadOnly Property Sheets As Sheets
            Get
                Return Worksheets
            End Get
        End Property

        ' The name Excel gives a new sheet: Sheet and the count of sheets made in this workbook.
        Friend Function NewSheetName() As String
            Do
                m_Created += 1
            Loop While Book.Worksheets.Contains("Sheet" & m_Created)
            Return "Sheet" & m_Created
        End Function

        Public Sub Activate()
            m_App.ActiveWorkbook = Me
        End Sub

        Public Sub SaveAs(ByVal Filename As String)
            Using stream As New MemoryStream()
                Book.SaveAs(stream)
                File.WriteAllBytes(MapPath(Filename), stream.ToArray())
            End Using
        End Sub

        Public Sub Close()
            ' Unsaved changes are dropped without a prompt, unlike Excel with alerts on.
            m_App.Workbooks.List.Remove(Me)
            If m_App.ActiveWorkbook Is Me Then m_App.ActiveWorkbook = If(m_App.Workbooks.List.Count > 0, m_App.Workbooks.List(0), Nothing)
            Book.Dispose()
        End Sub
    End Class

    Public Class Sheets
        Private ReadOnly m_Book As Workbook

        Friend Sub New(ByVal book As Workbook)
            m_Book = book
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return m_Book.Book.Worksheets.Count
            End Get
        End Property

        ' By position from 1, or by name.
        Default Public ReadOnly Property Item(ByVal Index As Object) As Worksheet
            Get
                If TypeOf Index Is String Then Return New Worksheet(m_Book, m_Book.Book.Worksheet(CStr(Index)))
                Return New Worksheet(m_Book, m_Book.Book.Worksheet(CInt(Index)))
            End Get
        End Property

        ' A new sheet before Before, else before the active sheet; it becomes the active sheet.
        Public Function Add(Optional ByVal Before As Object = Nothing) As Worksheet
            Dim position As Integer = 1
            If Before IsNot Nothing Then
                position = CType(Before, Worksheet).Sheet.Position
            ElseIf m_Book.ActiveSheet IsNot Nothing Then
                position = m_Book.ActiveSheet.Position
            End If
            m_Book.ActiveSheet = m_Book.Book.Worksheets.Add(m_Book.NewSheetName(), position)
            Return New Worksheet(m_Book, m_Book.ActiveSheet)
        End Function
    End Class

    Public Class Worksheet
        Friend ReadOnly Owner As Workbook
        Friend ReadOnly Sheet As IXLWorksheet

        Friend Sub New(ByVal owner As Workbook, ByVal sheet As IXLWorksheet)
            Me.Owner = owner
            Me.Sheet = sheet
        End Sub

        Public Property Name As String
            Get
                Return Sheet.Name
            End Get
            Set(ByVal value As String)
                If value.Length > 31 OrElse value.IndexOfAny(":\/?*[]".ToCharArray()) >= 0 Then Throw New COMException("The sheet name " & value & " is not allowed.", &H800A03EC)
                For Each other As IXLWorksheet In Owner.Book.Worksheets
                    If other IsNot Sheet AndAlso String.Equals(other.Name, value, StringComparison.OrdinalIgnoreCase) Then
                        Throw New COMException("That name is already taken: " & value, &H800A03EC)
                    End If
                Next
                Sheet.Name = value
            End Set
        End Property

        Public ReadOnly Property Cells As Range
            Get
                Return New Range(Me, Nothing)
            End Get
        End Property

        ' Whole columns such as "B:G" are styled as columns, as Excel keeps them.
        Public ReadOnly Property Range(ByVal Cell1 As String) As Range
            Get
                If Not Cell1.Any(AddressOf Char.IsDigit) Then Return New Range(Me, Nothing, Sheet.Columns(Cell1))
                Return New Range(Me, Sheet.Range(Cell1))
            End Get
        End Property

        Public ReadOnly Property PageSetup As PageSetup
            Get
                Return New PageSetup(Sheet.PageSetup)
            End Get
        End Property

        Public Sub Activate()
            Owner.ActiveSheet = Sheet
            Owner.Activate()
        End Sub

        ' Copies the sheet before Before, which may lie in another workbook; a taken name gets " (2)".
        Public Sub Copy(ByVal Before As Object)
            Dim target As Worksheet = CType(Before, Worksheet)
            Dim name As String = Sheet.Name
            Dim n As Integer = 1
            While target.Owner.Book.Worksheets.Contains(name)
                n += 1
                name = Sheet.Name & " (" & n & ")"
            End While
            ' The copy is not made the active sheet here, while Excel activates the new copy.
            Sheet.CopyTo(target.Owner.Book, name, target.Sheet.Position)
        End Sub

        Public Sub Delete()
            If Owner.ActiveSheet Is Sheet Then Owner.ActiveSheet = Nothing
            ' The last remaining sheet is deleted too, whereas Excel refuses to leave a workbook
            ' with no visible sheet; no confirmation is asked either.
            Sheet.Delete()
            If Owner.ActiveSheet Is Nothing AndAlso Owner.Book.Worksheets.Count > 0 Then Owner.ActiveSheet = Owner.Book.Worksheet(1)
        End Sub
    End Class

    Public Class Range
        Private ReadOnly m_Sheet As Worksheet
        Private ReadOnly m_Range As IXLRange
        Private ReadOnly m_Columns As IXLColumns

        ' A Nothing range stands for all the cells of the sheet, or for the columns given.
        Friend Sub New(ByVal sheet As Worksheet, ByVal range As IXLRange, Optional ByVal columns As IXLColumns = Nothing)
            m_Sheet = sheet
            m_Range = range
            m_Columns = columns
        End Sub

        Private ReadOnly Property Style As IXLStyle
            Get
                Return If(m_Columns IsNot Nothing, m_Columns.Style, m_Range.Style)
            End Get
        End Property

        ' The cell at RowIndex, ColumnIndex counted from this range; assigning sets its value.
        Default Public Property Item(ByVal RowIndex As Object, ByVal ColumnIndex As Object) As Object
            Get
                Return New Range(m_Sheet, CellAt(RowIndex, ColumnIndex).AsRange())
            End Get
            Set(ByVal value As Object)
                CellAt(RowIndex, ColumnIndex).Value = value
            End Set
        End Property

        Private Function CellAt(ByVal row As Object, ByVal column As Object) As IXLCell
            If m_Range Is Nothing Then Return m_Sheet.Sheet.Cell(CInt(row), CInt(column))
            Return m_Range.Cell(CInt(row), CInt(column))
        End Function

        ' Empty cells read as Nothing.
        Public Property Value As Object
            Get
                ' Only the first cell is read, while Excel gives a two-dimensional array for a
                ' range of several cells.
                Dim cell As IXLCell = m_Range.FirstCell()
                Return If(cell.IsEmpty(), Nothing, cell.Value)
            End Get
            Set(ByVal value As Object)
                m_Range.Value = value
            End Set
        End Property

        Public ReadOnly Property Font As Font
            Get
                Return New Font(Style.Font)
            End Get
        End Property

        Public ReadOnly Property Interior As Interior
            Get
                Return New Interior(Style.Fill)
            End Get
        End Property

        Public ReadOnly Property FormatConditions As FormatConditions
            Get
                Return New FormatConditions(m_Sheet.Sheet, m_Range)
            End Get
        End Property

        Public WriteOnly Property HorizontalAlignment As Object
            Set(ByVal value As Object)
                ' Only left, center and right are mapped; any other value, such as general or
                ' justify, leaves the alignment as it was, unlike Excel, which applies it.
                Select Case CInt(value)
                    Case Constants.xlLeft : Style.Alignment.Horizontal = XLAlignmentHorizontalValues.Left
                    Case Constants.xlCenter : Style.Alignment.Horizontal = XLAlignmentHorizontalValues.Center
                    Case Constants.xlRight : Style.Alignment.Horizontal = XLAlignmentHorizontalValues.Right
                End Select
            End Set
        End Property

        Public WriteOnly Property VerticalAlignment As Object
            Set(ByVal value As Object)
                Select Case CInt(value)
                    ' Every value but center gives bottom here, where Excel also sets top, justify
                    ' and distributed.
                    Case Constants.xlCenter : Style.Alignment.Vertical = XLAlignmentVerticalValues.Center
                    Case Else : Style.Alignment.Vertical = XLAlignmentVerticalValues.Bottom
                End Select
            End Set
        End Property

        ' Sets the width of every column the range spans.
        Public WriteOnly Property ColumnWidth As Double
            Set(ByVal value As Double)
                If m_Columns IsNot Nothing Then
                    m_Columns.Width = value
                    Return
                End If
                For c As Integer = m_Range.RangeAddress.FirstAddress.ColumnNumber To m_Range.RangeAddress.LastAddress.ColumnNumber
                    m_Sheet.Sheet.Column(c).Width = value
                Next
            End Set
        End Property

        Public Property NumberFormat As Object
            Get
                Return Style.NumberFormat.Format
            End Get
            Set(ByVal value As Object)
                Style.NumberFormat.Format = CStr(value)
            End Set
        End Property

        Public WriteOnly Property WrapText As Boolean
            Set(ByVal value As Boolean)
                Style.Alignment.WrapText = value
            End Set
        End Property

        Public WriteOnly Property Orientation As Integer
            Set(ByVal value As Integer)
                Style.Alignment.TextRotation = value
            End Set
        End Property

        ' Kept as given; the workbook format has no place for it.
        Public Property AddIndent As Boolean

        Public WriteOnly Property ShrinkToFit As Boolean
            Set(ByVal value As Boolean)
                Style.Alignment.ShrinkToFit = value
            End Set
        End Property
    End Class

    Public Class Font
        Private ReadOnly m_Font As IXLFont
        Private m_Bold As Boolean
        Private m_Size As Double
        Private m_Name As String

        ' A Nothing font belongs to a named style, which keeps the values itself.
        Friend Sub New(ByVal font As IXLFont)
            m_Font = font
        End Sub

        Public Property Bold As Boolean
            Get
                Return If(m_Font Is Nothing, m_Bold, m_Font.Bold)
            End Get
            Set(ByVal value As Boolean)
                m_Bold = value
                If m_Font IsNot Nothing Then m_Font.Bold = value
            End Set
        End Property

        Public Property Size As Double
            Get
                Return If(m_Font Is Nothing, m_Size, m_Font.FontSize)
            End Get
            Set(ByVal value As Double)
                m_Size = value
                If m_Font IsNot Nothing Then m_Font.FontSize = value
            End Set
        End Property

        Public Property Name As String
            Get
                Return If(m_Font Is Nothing, m_Name, m_Font.FontName)
            End Get
            Set(ByVal value As String)
                m_Name = value
                If m_Font IsNot Nothing Then m_Font.FontName = value
            End Set
        End Property
    End Class

    Public Class Interior
        Private ReadOnly m_Fill As IXLFill

        Friend Sub New(ByVal fill As IXLFill)
            m_Fill = fill
        End Sub

        ' Excel's palette index: 1 black, 2 white, 3 red ...; 0 and below mean no fill.
        Public WriteOnly Property ColorIndex As Integer
            Set(ByVal value As Integer)
                If value > 0 Then
                    m_Fill.BackgroundColor = XLColor.FromIndex(value + 7)
                Else
                    m_Fill.PatternType = XLFillPatternValues.None
                End If
            End Set
        End Property
    End Class

    Public Class Style
        Public ReadOnly Property Name As String
        Public ReadOnly Property Font As New Font(Nothing)

        Friend Sub New(ByVal name As String)
            Me.Name = name
        End Sub
    End Class

    Public Class Styles
        Public Function Add(ByVal Name As String) As Style
            ' The style is neither added to the workbook nor saved with it, unlike Excel, where
            ' Styles.Add creates a named style in the workbook.
            Return New Style(Name)
        End Function
    End Class

    Public Class PageSetup
        Private ReadOnly m_Setup As IXLPageSetup

        Friend Sub New(ByVal setup As IXLPageSetup)
            m_Setup = setup
        End Sub

        Private Shared Sub SetText(ByVal item As IXLHFItem, ByVal text As String)
            item.Clear(XLHFOccurrence.AllPages)
            item.AddText(text, XLHFOccurrence.AllPages)
        End Sub

        Public WriteOnly Property CenterHeader As String
            Set(ByVal value As String)
                SetText(m_Setup.Header.Center, value)
            End Set
        End Property

        Public WriteOnly Property LeftFooter As String
            Set(ByVal value As String)
                SetText(m_Setup.Footer.Left, value)
            End Set
        End Property

        Public WriteOnly Property CenterFooter As String
            Set(ByVal value As String)
                SetText(m_Setup.Footer.Center, value)
            End Set
        End Property

        Public WriteOnly Property RightFooter As String
            Set(ByVal value As String)
                SetText(m_Setup.Footer.Right, value)
            End Set
        End Property
    End Class

    Public Class FormatCondition
        Private ReadOnly m_Style As IXLStyle

        Friend Sub New(ByVal style As IXLStyle)
            m_Style = style
        End Sub

        Public ReadOnly Property Interior As Interior
            Get
                Return New Interior(m_Style.Fill)
            End Get
        End Property

        Public ReadOnly Property Font As Font
            Get
                Return New Font(m_Style.Font)
            End Get
        End Property
    End Class

    ' The conditional formats of one range.
    Public Class FormatConditions
        Private ReadOnly m_Sheet As IXLWorksheet
        Private ReadOnly m_Range As IXLRange

        Friend Sub New(ByVal sheet As IXLWorksheet, ByVal range As IXLRange)
            m_Sheet = sheet
            m_Range = range
        End Sub

        Private Function Covers(ByVal format As IXLConditionalFormat) As Boolean
            Return format.Range.RangeAddress.ToStringRelative() = m_Range.RangeAddress.ToStringRelative()
        End Function

        ' One-based.
        Default Public ReadOnly Property Item(ByVal Index As Integer) As FormatCondition
            Get
                Dim n As Integer = 0
                For Each format As IXLConditionalFormat In m_Sheet.ConditionalFormats
                    If Covers(format) Then
                        n += 1
                        If n = Index Then Return New FormatCondition(format.Style)
                    End If
                Next
                Throw New ArgumentOutOfRangeException(NameOf(Index))
            End Get
        End Property

        Public Sub Delete()
            m_Sheet.ConditionalFormats.Remove(AddressOf Covers)
        End Sub

        ' A rule on the cell value not being equal to Formula1, the one rule DORLALIN adds.
        Public Function Add(ByVal Type As XlFormatConditionType, ByVal [Operator] As XlFormatConditionOperator, ByVal Formula1 As String) As FormatCondition
            ' Type and Operator are ignored and every rule tests for not equal, whereas Excel
            ' builds the rule they name.
            Return New FormatCondition(m_Range.AddConditionalFormat().WhenNotEquals(Formula1))
        End Function
    End Class

    Friend Module Paths
        Function MapPath(ByVal fileName As String) As String
            Return fileName.Replace("\"c, Path.DirectorySeparatorChar)
        End Function
    End Module

End Namespace
