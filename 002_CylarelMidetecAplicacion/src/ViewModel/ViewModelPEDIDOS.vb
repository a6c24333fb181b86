' Extends the partial ViewModelPedido class with one parameterless delegate type, adding no state
' or logic of its own.
#Region "Imports"

Imports System

Imports Cylarel.Midetec.ClassLibraryAlroza
Imports Cylarel.Midetec.ClassLibraryAlroza.Componentes
Imports Cylarel.Midetec.ClassLibraryAlroza.Estructuras
Imports Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza
Imports Cylarel.Midetec.Infraestructura.Log
Imports Cylarel.Midetec.UI.Util.Converters


#End Region

Namespace ViewModel
    Partial Public Class ViewModelPedido
        Inherits ViewModelBase

#Region "Delegados"

        ''' <summary>
        ''' Any Sub that takes no arguments and returns nothing can be assigned to this delegate.
        ''' </summary>
        Public Delegate Sub IniciaPantallaMontaje()

#End Region

    End Class

End Namespace
