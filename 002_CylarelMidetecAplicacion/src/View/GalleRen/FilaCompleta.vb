' Describes one row of a hierarchical grid, adding twelve cons_m and twelve per_m string slots to
' the inherited statistics record. The row's depth is read in two ways: Nivel picks the cell and
' text brushes, while the deepest filled IM_NIVEL1 to IM_NIVEL5 value sets how far titulo is
' indented. The colapsada flag only changes the marker that titulo puts before the description.
Imports Cylarel.Midetec.Aplicacion.ValriRia

Namespace View.GalleRen

Public Class FilaCompleta
    Inherits cls_ZES_STATISTICS_BILL

    Private _IM_NIVEL_GENERAL As String

    Private _DESC_NIVEL_GENERAL As String

    Private _CODI_NIVEL_GENERAL As String

    ''' <summary>
    ''' String slots m1 to m12, stored as given; nothing in this class parses or totals them.
    ''' </summary>
    Public Property cons_m1 As String

    Public Property cons_m2 As String
    Public Property cons_m3 As String
    Public Property cons_m4 As String
    Public Property cons_m5 As String
    Public Property cons_m6 As String
    Public Property cons_m7 As String
    Public Property cons_m8 As String
    Public Property cons_m9 As String
    Public Property cons_m10 As String
    Public Property cons_m11 As String
    Public Property cons_m12 As String
    Public Property IM_NIVEL_GENERAL As String
        Get
            Return _IM_NIVEL_GENERAL
        End Get
        Set(ByVal value As String)
            _IM_NIVEL_GENERAL = value
        End Set
    End Property

    ''' <summary>
    ''' The text that titulo returns, bare for level 0 rows and indented with a marker on every
    ''' other row.
    ''' </summary>
    Public Property DESC_NIVEL_GENERAL As String
        Get
            Return _DESC_NIVEL_GENERAL
        End Get
        Set(ByVal value As String)
            _DESC_NIVEL_GENERAL = value
        End Set
    End Property

    Public Property CODI_NIVEL_GENERAL As String
        Get
            Return _CODI_NIVEL_GENERAL
        End Get
        Set(ByVal value As String)
            _CODI_NIVEL_GENERAL = value
        End Set
    End Property

    Private _esVisible As System.Windows.Visibility
    Public Property esVisible As Boolean
        Get
            Return _esVisible
        End Get
        Set(ByVal value As Boolean)
            _esVisible = value
        End Set
    End Property

    Private _colapsada As Boolean
    ''' <summary>
    ''' Read only by titulo, which shows '+' when this is True and '-' when it is False, except on
    ''' rows whose IM_NIVEL5 is filled.
    ''' </summary>
    Public Property colapsada As Boolean
        Get
            Return _colapsada
        End Get
        Set(ByVal value As Boolean)
            _colapsada = value
        End Set
    End Property

    Private _titulo As String
    Public Property titulo As String

        Get
            ' Level 0 rows return the bare description, with no indent and no marker.
            If Nivel = "0" Then
                Return DESC_NIVEL_GENERAL
            End If

            ' The checks run in order and each overrides the one before, so the deepest filled
            ' level wins. In VB a Nothing string equals "", so Nothing counts as empty. Example:
            ' IM_NIVEL1 and IM_NIVEL2 filled with the rest empty gives sep = 4.
            Dim sep As Integer = 0

            If IM_NIVEL1 <> "" Then
                sep = 2
            End If
            If IM_NIVEL2 <> "" Then
                sep = 4
            End If
            If IM_NIVEL3 <> "" Then
                sep = 6
            End If
            If IM_NIVEL4 <> "" Then
                sep = 8
            End If
            If IM_NIVEL5 <> "" Then
                sep = 10
            End If

            ' A filled IM_NIVEL5 is the deepest level, so it gets the indent but no expand marker.
            If IM_NIVEL5 <> "" Then
                Return Space(sep) & DESC_NIVEL_GENERAL
            Else
                ' Continuing the example, with colapsada False the result is four spaces, then
                ' '-', then the description.
                If colapsada Then
                    Return "" & Space(sep) & "+" & DESC_NIVEL_GENERAL
                Else
                    Return "" & Space(sep) & "-" & DESC_NIVEL_GENERAL
                End If

            End If


        End Get
        Set(ByVal value As String)

        End Set
    End Property

    ''' <summary>
    ''' Twelve more string slots, per_m1 to per_m12, also stored as given.
    ''' </summary>
    Public Property per_m1 As String
    Public Property per_m2 As String
    Public Property per_m3 As String
    Public Property per_m4 As String
    Public Property per_m5 As String
    Public Property per_m6 As String
    Public Property per_m7 As String
    Public Property per_m8 As String
    Public Property per_m9 As String
    Public Property per_m10 As String
    Public Property per_m11 As String
    Public Property per_m12 As String
    ''' <summary>
    ''' Row level as text. The brush getters read it through the auto-property's backing field
    ''' _Nivel, so they see the same value. Nothing, or any value outside "0" to "5", falls through
    ''' to Case Else.
    ''' </summary>
    Public Property Nivel As String

    Private _ColorCelda As System.Windows.Media.Brush

    Public Property ColorCelda() As System.Windows.Media.Brush
        Get

            ' A new SolidColorBrush is built on every read, from Nivel alone. Level 0 is white,
            ' and levels 1 to 5 are opaque greys of 254, 235, 210, 225 and 200. Any other value
            ' gets a grey of 190 at alpha 100, so it is partly see-through.
            Dim c1 As System.Windows.Media.Color = New System.Windows.Media.Color

            Select Case _Nivel
                Case "0" 'Items de consumos totales
                    c1.R = 255
                    c1.G = 255
                    c1.B = 255
                    c1.A = 255
                    Return New System.Windows.Media.SolidColorBrush(c1)
                Case "1" 'Items de nivel consumo NIVEL1
                    c1.R = 254
                    c1.G = 254
                    c1.B = 254
                    c1.A = 255
                    Return New System.Windows.Media.SolidColorBrush(c1)

                Case "2" 'Items de nivel consumo NIVEL2
                    c1.R = 235
                    c1.G = 235
                    c1.B = 235
                    c1.A = 255
                    Return New System.Windows.Media.SolidColorBrush(c1)

                Case "3" 'Items de nivel consumo NIVEL3
                    c1.R = 210
                    c1.G = 210
                    c1.B = 210
                    c1.A = 255
                    Return New System.Windows.Media.SolidColorBrush(c1)

                Case "4" 'Items de nivel consumo NIVEL4
                    c1.R = 225
                    c1.G = 225
                    c1.B = 225
                    c1.A = 255
                    Return New System.Windows.Media.SolidColorBrush(c1)

                Case "5" 'Items de nivel consumo NIVEL5
                    c1.R = 200
                    c1.G = 200
                    c1.B = 200
                    c1.A = 255
                    Return New System.Windows.Media.SolidColorBrush(c1)
                Case Else
                    c1.R = 190
                    c1.G = 190
                    c1.B = 190
                    c1.A = 100
                    Return New System.Windows.Media.SolidColorBrush(c1)
            End Select

        End Get
        Set(ByVal value As System.Windows.Media.Brush)
            _ColorCelda = value
        End Set
    End Property

    Private _ColorTextoCelda As System.Windows.Media.Brush
    Public Property ColorTextoCelda() As System.Windows.Media.Brush
        Get

            Dim c1 As System.Windows.Media.Color = New System.Windows.Media.Color

            ' Only level 0 text differs, with an opaque blue of R 0, G 102, B 204. Every other
            ' value, including Nothing, returns the shared Brushes.Black.
            Select Case _Nivel
                Case "0" 'Items de consumos totales
                    c1.R = 0
                    c1.G = 102
                    c1.B = 204
                    c1.A = 255
                    Return New System.Windows.Media.SolidColorBrush(c1)
                Case "1" 'Items de nivel consumo NIVEL1
                    Return System.Windows.Media.Brushes.Black

                Case "2" 'Items de nivel consumo NIVEL2
                    Return System.Windows.Media.Brushes.Black

                Case "3" 'Items de nivel consumo NIVEL3
                    Return System.Windows.Media.Brushes.Black

                Case "4" 'Items de nivel consumo NIVEL4
                    Return System.Windows.Media.Brushes.Black

                Case "5" 'Items de nivel consumo NIVEL5
                    Return System.Windows.Media.Brushes.Black
                Case Else 'Else nunca se debera alcanzar

                    Return System.Windows.Media.Brushes.Black
            End Select

        End Get
        Set(ByVal value As System.Windows.Media.Brush)
            _ColorTextoCelda = value
        End Set
    End Property


End Class
End Namespace
