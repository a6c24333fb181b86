' A RadioButton whose template shows an image taken from the ImageContainer dependency property.
' The image is copied into the template's imageContent Image when the template is applied, and
' again whenever the property changes.
Imports System.Windows.Media
Imports System.Windows

Namespace View.Componentes
    Public Class RadioButtonForma
        Inherits Controls.RadioButton

#Region "Propiedades"

        Public Shared ReadOnly ImageContainerProperty As DependencyProperty = _
            DependencyProperty.Register("ImageContainer", GetType(ImageSource), GetType(RadioButtonForma), _
                New PropertyMetadata(Nothing, New PropertyChangedCallback(AddressOf OnImageContainerChanged)))

        ''' <summary>
        ''' Before the template is applied, GetTemplateChild finds nothing, so the change is skipped
        ''' here and OnApplyTemplate copies the value later.
        ''' </summary>
        Private Shared Sub OnImageContainerChanged(ByVal d As DependencyObject, ByVal e As DependencyPropertyChangedEventArgs)
            Dim boton As RadioButtonForma = TryCast(d, RadioButtonForma)
            If boton Is Nothing Then Return
            Dim imagen As Controls.Image = TryCast(boton.GetTemplateChild("imageContent"), Controls.Image)
            If imagen IsNot Nothing Then imagen.Source = CType(e.NewValue, ImageSource)
        End Sub

        Public Property ImageContainer() As ImageSource
            Get
                Return CType(Me.GetValue(ImageContainerProperty), ImageSource)
            End Get
            Set(ByVal value As ImageSource)
                Me.SetValue(ImageContainerProperty, value)
            End Set
        End Property
#End Region

#Region "Constructores"

        ''' <summary>
        ''' Makes WPF look up the default style keyed by this type, and that style must supply the
        ''' template containing imageContent.
        ''' </summary>
        Shared Sub New()
            FrameworkElement.DefaultStyleKeyProperty.OverrideMetadata(GetType(RadioButtonForma), New FrameworkPropertyMetadata(GetType(RadioButtonForma)))
        End Sub

#End Region

#Region "Funciones Publicas"

        ''' <summary>
        ''' The template must contain an Image named imageContent; without it, imagen is Nothing and
        ''' setting Source throws.
        ''' </summary>
        Public Overrides Sub OnApplyTemplate()
            Me.ApplyTemplate()
            Dim imagen As Controls.Image = CType(Me.GetTemplateChild("imageContent"), Controls.Image)
            ' Copied when the template is applied; later changes to ImageContainer are applied by
            ' OnImageContainerChanged.
            imagen.Source = ImageContainer
        End Sub

#End Region


    End Class
End Namespace
