' Stand-in for Word (automation library Microsoft.Office.Interop.Word): a plain viewer, not a word
' processor. Documents.Open reads a document's text (a missing file fails as Word does); made
' visible, Word shows the active document's text in a window titled with the file's name.
Imports System.Collections.Generic
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Windows.Forms

Namespace Microsoft.Office.Interop.Word

    Public Enum WdWindowState
        wdWindowStateNormal = 0
    End Enum

    Public Class [Global]
    End Class

    <ComVisible(True), ProgId("Word.Application")>
    Public Class Application
        Private m_Visible As Boolean
        Private m_Window As Form
        Public ReadOnly Property Documents As Documents
        Friend ActiveDocument As Document

        Public Sub New()
            Documents = New Documents(Me)
        End Sub

        Public ReadOnly Property Application As Application
            Get
                Return Me
            End Get
        End Property

        ''' <summary>
        ''' Setting WindowState only stores the value in this stub and never changes a window,
        ''' whereas Word applies it to its own window.
        ''' </summary>
        Public Property WindowState As WdWindowState

        Public Property Visible As Boolean
            Get
                Return m_Visible
            End Get
            Set(ByVal value As Boolean)
                m_Visible = value
                If Not value Then
                    CloseWindow()
                ElseIf ActiveDocument IsNot Nothing Then
                    ShowDocument()
                End If
            End Set
        End Property

        Friend Sub ShowDocument()
            CloseWindow()
            m_Window = New Form With {.Text = Path.GetFileName(ActiveDocument.FullName), .Width = 800, .Height = 600}
            m_Window.Controls.Add(New TextBox With {.Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Both,
                                  .Dock = DockStyle.Fill, .Font = New Drawing.Font(Drawing.FontFamily.GenericMonospace, 9),
                                  .Text = ActiveDocument.Text})
            m_Window.Show()
        End Sub

        Private Sub CloseWindow()
            If m_Window IsNot Nothing Then m_Window.Close()
            m_Window = Nothing
        End Sub

        ''' <summary>
        ''' Quit here only closes the viewer window and forgets the documents, whereas Word ends its
        ''' own process.
        ''' </summary>
        Public Sub Quit(Optional ByVal SaveChanges As Object = Nothing)
            Visible = False
            Documents.List.Clear()
            ActiveDocument = Nothing
        End Sub
    End Class

    Public Class Documents
        Private ReadOnly m_App As Application
        Friend ReadOnly List As New List(Of Document)

        Friend Sub New(ByVal app As Application)
            m_App = app
        End Sub

        Public Function Open(ByVal FileName As Object) As Document
            Dim name As String = CStr(FileName).Replace("\"c, Path.DirectorySeparatorChar)
            If Not File.Exists(name) Then Throw New COMException("Sorry, we couldn't find your file: " & CStr(FileName), &H800A1436)
            ' The file is read as plain text here, whereas Word parses the document's format.
            Dim doc As New Document(m_App, CStr(FileName), File.ReadAllText(name))
            List.Add(doc)
            m_App.ActiveDocument = doc
            Return doc
        End Function
    End Class

    Public Class Document
        Private ReadOnly m_App As Application
        Public ReadOnly Property FullName As String
        Friend ReadOnly Text As String

        Friend Sub New(ByVal app As Application, ByVal fullName As String, ByVal text As String)
            m_App = app
            Me.FullName = fullName
            Me.Text = text
        End Sub

        Public Sub Activate()
            m_App.ActiveDocument = Me
            If m_App.Visible Then m_App.ShowDocument()
        End Sub
    End Class

End Namespace
