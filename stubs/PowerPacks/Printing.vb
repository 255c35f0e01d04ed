' Stand-in for PowerPacks' Printer and Printers (Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6):
' they hand on to this machine's installed printers through System.Drawing.Printing.
Imports System.Drawing.Printing

Namespace Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6

    ''' <summary>
    ''' Each Item call builds a new Printer from the installed printer list; this stub exposes only
    ''' DeviceName, while PowerPacks' Printer also prints.
    ''' </summary>
    Public Class Printer
        Private ReadOnly m_Settings As PrinterSettings

        ' The default printer.
        Public Sub New()
            m_Settings = New PrinterSettings()
        End Sub

        Friend Sub New(ByVal name As String)
            m_Settings = New PrinterSettings() With {.PrinterName = name}
        End Sub

        Public ReadOnly Property DeviceName As String
            Get
                Return m_Settings.PrinterName
            End Get
        End Property
    End Class

    Public Class PrinterCollection
        Public ReadOnly Property Count As Integer
            Get
                Return PrinterSettings.InstalledPrinters.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As Printer
            Get
                Return New Printer(PrinterSettings.InstalledPrinters(index))
            End Get
        End Property
    End Class

    Public Module PrinterSupport
        Public ReadOnly Property Printers As New PrinterCollection
    End Module

End Namespace
