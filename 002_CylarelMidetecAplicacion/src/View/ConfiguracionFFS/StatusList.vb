Namespace View.ConfiguracionFFS
Public Class StatusList
    Inherits List(Of String)

    Shared _instance As StatusList
    ''' <summary>
    ''' The first call returns an empty list. Later calls refill the shared instance from
    ''' ModelLocator's oList.
    ''' </summary>
    Public Shared Function GetInstance() As StatusList
        If _instance Is Nothing Then
            _instance = New StatusList()
        Else
            _instance.Clear()
            _instance.AddRange(Model.ModelLocator.GetInstance().oList)
        End If

        Return _instance
    End Function
    Sub New()

    End Sub
End Class
End Namespace
