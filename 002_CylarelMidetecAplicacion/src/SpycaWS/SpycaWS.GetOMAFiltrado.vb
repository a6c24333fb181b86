' Calls the remote SOAP operation SpycaOMA_GetOMAFiltrado, which takes a user, an OMA, machine
' details and two DataTables of labels and returns a String. The synchronous method blocks and
' reads the reply directly. The async overloads start the same call through InvokeAsync, and the
' private handler later raises SpycaOMA_GetOMAFiltradoCompleted with the results, error and user
' state.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace SpycaWS
    
    Partial Public Class SpycaWS
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' The action, namespaces, literal use and wrapped style set the shape of the SOAP
        ''' envelope, so the service must expect these same values.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Cylarel.es/SpycaWS/SpycaOMA_GetOMAFiltrado", RequestNamespace:="Cylarel.es/SpycaWS", ResponseNamespace:="Cylarel.es/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SpycaOMA_GetOMAFiltrado(ByVal iduser As String, ByVal OMA As String, ByVal idMachine As Integer, ByVal IPmaquina As String, ByVal MaquinasPosibles As String, ByVal EtiquetasValidas As System.Data.DataTable, ByVal EtiquetasEliminadas As System.Data.DataTable) As String
            ' The array's order follows the method's parameters, and each value is sent under the
            ' matching parameter name, so reordering it would pair values with the wrong names.
            Dim results() As Object = Me.Invoke("SpycaOMA_GetOMAFiltrado", New Object() {iduser, OMA, idMachine, IPmaquina, MaquinasPosibles, EtiquetasValidas, EtiquetasEliminadas})
            ' The reply's only return value is element 0.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub SpycaOMA_GetOMAFiltradoAsync(ByVal iduser As String, ByVal OMA As String, ByVal idMachine As Integer, ByVal IPmaquina As String, ByVal MaquinasPosibles As String, ByVal EtiquetasValidas As System.Data.DataTable, ByVal EtiquetasEliminadas As System.Data.DataTable)
            ' Passes Nothing as userState, so completions from this overload carry no state to
            ' tell them apart.
            Me.SpycaOMA_GetOMAFiltradoAsync(iduser, OMA, idMachine, IPmaquina, MaquinasPosibles, EtiquetasValidas, EtiquetasEliminadas, Nothing)
        End Sub
        
        Public Overloads Sub SpycaOMA_GetOMAFiltradoAsync(ByVal iduser As String, ByVal OMA As String, ByVal idMachine As Integer, ByVal IPmaquina As String, ByVal MaquinasPosibles As String, ByVal EtiquetasValidas As System.Data.DataTable, ByVal EtiquetasEliminadas As System.Data.DataTable, ByVal userState As Object)
            ' The callback delegate is created on the first async call and reused after that.
            If (Me.SpycaOMA_GetOMAFiltradoOperationCompleted Is Nothing) Then
                Me.SpycaOMA_GetOMAFiltradoOperationCompleted = AddressOf Me.OnSpycaOMA_GetOMAFiltradoOperationCompleted
            End If
            Me.InvokeAsync("SpycaOMA_GetOMAFiltrado", New Object() {iduser, OMA, idMachine, IPmaquina, MaquinasPosibles, EtiquetasValidas, EtiquetasEliminadas}, Me.SpycaOMA_GetOMAFiltradoOperationCompleted, userState)
        End Sub
        
        Private Sub OnSpycaOMA_GetOMAFiltradoOperationCompleted(ByVal arg As Object)
            ' Event arguments are built only when some handler is subscribed.
            If (Not (Me.SpycaOMA_GetOMAFiltradoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, error, cancellation flag and the caller's userState are all passed on
                ' unchanged.
                RaiseEvent SpycaOMA_GetOMAFiltradoCompleted(Me, New SpycaOMA_GetOMAFiltradoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
    End Class
    
End Namespace
