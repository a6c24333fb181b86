' Carries the fields of an outgoing email and reports per-field errors through IDataErrorInfo,
' which WPF bindings query by property name. The indexer and IsValid both go through
' GetValidationError, which checks only ConCopia, Asunto and Cuerpo; any other name, De and Para
' included, counts as valid. Errors come back as resource strings, success as Nothing.
Imports System.ComponentModel
Imports System.Text.RegularExpressions


Namespace Model
Public Class MailVO
    Implements IDataErrorInfo


    ''' <summary>
    ''' Lista de los tipos de Email que se pueden enviar
    ''' </summary>
    ''' <remarks></remarks>
    Enum tipoMail
        ''' <summary>
        ''' Members are numbered out of declaration order, and Tipo is a plain Integer, so comparing
        ''' it with these values needs a conversion.
        ''' </summary>
        SUGERENCIA = 2
        SOLICITAR_ACCESO = 1
        RENOVAR_PASSWORD = 3
    End Enum

    Public Property De As String
    Public Property Para As String
    Public Property ConCopia As String
    Public Property Asunto As String
    Public Property Cuerpo As String
    Public Property Plantilla As String
    Public Property Tipo As Integer

    Public Sub New(ByVal plantilla As String)
        ' Writes the auto-property's backing field directly, leaving every other property unset.
        _plantilla = plantilla
    End Sub


    'Instrucciones para validación WPF plana
    Public Sub New()

    End Sub

#Region "Validaciones WPF plana"

    Public ReadOnly Property [Error]() As String Implements IDataErrorInfo.Error
        Get
            ' No object-level error is reported; only per-property messages are.
            Return Nothing
        End Get
    End Property

    Public ReadOnly Property Item(ByVal columnName As String) As String Implements IDataErrorInfo.Item
        Get
            Return GetValidationError(columnName)
        End Get
    End Property

    Private Shared ReadOnly ValidatedProperties As String() = {"ConCopia", "Asunto", "Cuerpo"}

    Public ReadOnly Property IsValid() As Boolean
        Get
            ' Stops at the first failing property, so it tells whether the mail is valid but not
            ' which fields fail.
            For Each propertyName As String In ValidatedProperties
                If GetValidationError(propertyName) IsNot Nothing Then
                    Return False
                End If
            Next

            Return True
        End Get
    End Property

    Private Function GetValidationError(ByVal propertyName As String) As String
        If Array.IndexOf(ValidatedProperties, propertyName) < 0 Then
            Return Nothing
        End If

        Dim sError As String = Nothing

        Select Case propertyName
            Case "ConCopia"
                sError = ValidateEmail()

            Case "Asunto"
                sError = ValidateAsunto()

            Case "Cuerpo"
                sError = ValidateCuerpo()
        End Select

        Return sError
    End Function

    Private Function ValidateEmail() As String
        ' An empty or Nothing address gives the missing-address message before the format check
        ' runs.
        If String.IsNullOrEmpty(Me.ConCopia) Then
            Return Resources.Strings.error_email_falta_direccion
        Else
            If Not IsValidEmailAddress(Me.ConCopia) Then
                Return Resources.Strings.error_email_direccion_invalida
            End If
        End If

        'Si llego acá es porque todo es correcto
        Return Nothing
    End Function

    Private Function ValidateAsunto() As String
        If String.IsNullOrEmpty(Me.Asunto) Then
            Return Resources.Strings.error_email_falta_asunto
        End If

        Return Nothing
    End Function

    Private Function ValidateCuerpo() As String
        If String.IsNullOrEmpty(Me.Cuerpo) Then
            Return Resources.Strings.error_email_falta_cuerpo
        End If

        Return Nothing
    End Function

    'metodo para validar la dirección de correo
    Private Shared Function IsValidEmailAddress(ByVal email As String) As Boolean
        Dim pattern As String = "^(?!\.)(""([^""\r\\]|\\[""\r\\])*""|" & "([-a-z0-9!#$%&'*+/=?^_`{|}~]|(?<!\.)\.)*)(?<!\.)" & "@[a-z0-9][\w\.-]*[a-z0-9]\.[a-z][a-z\.]*[a-z]$"

        Return Regex.IsMatch(email, pattern, RegexOptions.IgnoreCase)
    End Function

#End Region

End Class
End Namespace
