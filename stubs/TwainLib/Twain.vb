' Stand-in for TwainLib, the TWAIN scanner interface (a device is not rebuilt): no TWAIN data source
' manager is here, so no scanner can be selected and nothing is ever acquired. The namespace is the
' one the scanner form and its message filter import.
Imports System.Collections
Imports System.Windows.Forms

Namespace Cylarel.Midetec.Aplicacion.TwainLib

    Public Enum TwainCommand
        [Not]
        CloseRequest
        CloseOk
        TransferReady
    End Enum

    Public Class Twain
        ''' <summary>Opens the data source manager for the window: there is none to open.</summary>
        Public Sub Init(hwndp As IntPtr)
        End Sub

        ''' <summary>Source selection: there is no source to choose, so none is selected.</summary>
        Public Sub [Select]()
        End Sub

        Public Sub Acquire()
            Throw New InvalidOperationException("No TWAIN scanner is available.")
        End Sub

        ''' <summary>No source is open, so no window message is a TWAIN message.</summary>
        Public Function PassMessage(ByRef m As Message) As TwainCommand
            Return TwainCommand.Not
        End Function

        Public Function TransferPictures() As ArrayList
            Return New ArrayList()
        End Function

        Public Sub CloseSrc()
        End Sub
    End Class

End Namespace
