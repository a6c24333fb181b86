' Lets the user pick one X.509 certificate from the personal stores of both the current user and
' the local machine. On load, each certificate is wrapped in a clsCertificado holding its subject
' and the certificate itself, and the list is put on the DataContext and bound to the grid. The
' choice is left in the public unCertificado field when the window closes, so a caller reads it
' after the window has closed. Cancelling leaves the field Nothing.
Imports System
Imports System.Collections.Generic
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Documents
Imports System.Windows.Input
Imports System.ComponentModel
Imports System.Security.Cryptography.X509Certificates
Imports Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza

Namespace View.LorsaRex
Partial Public Class ListaCertificados
    Inherits Window
    ''' <summary>
    ''' Holds the result of the dialog: the grid's selected item on Select, and Nothing on Cancel or
    ''' when no row was selected.
    ''' </summary>
    Public unCertificado As clsCertificado
    Dim bSeleccionado As Boolean = False

    Public Sub New()
        InitializeComponent()

    End Sub

    Private Sub ListaCertificados_Closing(sender As Object, e As CancelEventArgs) Handles Me.Closing

    End Sub

    Private Sub Grid_MouseLeftButtonDown(sender As Object, e As MouseButtonEventArgs)

        DragMove()

    End Sub

    Private Sub Border_MouseLeftButtonDown(sender As Object, e As MouseButtonEventArgs)
        ' Allow to the user to drag the window

        DragMove()

    End Sub

    Private Sub Trazadores_Loaded(sender As Object, e As RoutedEventArgs) Handles Me.Loaded

        Dim aListaCertificados As New List(Of clsCertificado)
        Dim oCert As clsCertificado
        'meter los certificados en el listado          
        Dim store As New X509Store(StoreName.My, StoreLocation.CurrentUser)
        store.Open(OpenFlags.ReadOnly)
        Dim colSelect As X509Certificate2Collection
        Dim CertificadoActual As X509Certificate2
        ' Finally closes the store even if reading a certificate throws; the machine store below
        ' is guarded the same way.
        Try
        For Each CertificadoActual In store.Certificates

            oCert = New clsCertificado

            oCert.SUBJECT = CertificadoActual.Subject
            oCert.Certificado = CertificadoActual

            aListaCertificados.Add(oCert)

        Next
        Finally
            store.Close()
        End Try

        ' Machine certificates are added after the user's with no duplicate check, so a
        ' certificate in both stores appears twice.
        store = New X509Store(StoreName.My, StoreLocation.LocalMachine)
        store.Open(OpenFlags.ReadOnly)

        Try
        For Each CertificadoActual In store.Certificates
            oCert = New clsCertificado

            oCert.SUBJECT = CertificadoActual.Subject
            oCert.Certificado = CertificadoActual

            aListaCertificados.Add(oCert)

        Next
        Finally
            store.Close()
        End Try

        ' DataContext is late-bound, so it must expose a settable LISTACERTIFICADOS property or
        ' this line throws at run time.
        Me.DataContext.LISTACERTIFICADOS = Nothing
        Me.DataContext.LISTACERTIFICADOS = aListaCertificados
        dgCertificados.ItemsSource = Me.DataContext.LISTACERTIFICADOS

    End Sub


    Private Sub btnSelecciona_Click(sender As Object, e As RoutedEventArgs)
        Try
            unCertificado = dgCertificados.SelectedItem

            Me.Close()
        Catch ex As Exception
            MsgBox(ex.ToString, vbExclamation)
        End Try

    End Sub

    Private Sub btnCancelar_Click()
        unCertificado = Nothing
        Me.Close()
    End Sub

    Private Sub dgCertificados_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs)
        Try

        Catch ex As Exception

        End Try

    End Sub

    Private Sub dgCertificados_SelectionChanged(sender As Object, e As Controls.SelectionChangedEventArgs) Handles dgCertificados.SelectionChanged

    End Sub


End Class
End Namespace
