''' <summary>
''' Tile whose button and picture fill the same area and swap visibility, with the caption label
''' below them. Clicks and mouse moves are raised again with the tile, so the host can read Valor.
''' </summary>
Public Class ObjetoPanel
    'Delegat per asociar els objectes que reben el clic mitjançant les propietats
    Delegate Sub ClickBotonEventHandler(ByVal sender As Object, ByVal contenedor As ObjetoPanel)
    'Mètode que s'executa quan es produeix el clic.
    Public Event ClickBoton As ClickBotonEventHandler

    'Delegat per asociar els objectes que reben el moviment del ratolí mitjançant les propietats
    Delegate Sub MouseMouveBotonEventHandler(ByVal sender As Object, ByVal contenedor As ObjetoPanel)
    'Mètode que s'executa quan es produeix el moviment del ratolí.
    Public Event MouseMouveBoton As MouseMouveBotonEventHandler

    Public Sub New()
        ' Esta llamada es exigida por el diseñador.
        InitializeComponent()

        ' El botó ocupa el mateix espai que el picture.
        Me.cmdBoton.Top = Me.picImagen.Top
        ' The button is anchored on all four sides like the picture, so once it takes the
        ' picture's size both stretch together when the tile resizes.
        Me.cmdBoton.Left = Me.picImagen.Left
        Me.cmdBoton.Height = Me.picImagen.Height
        Me.cmdBoton.Width = Me.picImagen.Width
        Me.cmdBoton.Tag = ""
        Me.lblTexto.Tag = ""
        Me.picImagen.Tag = ""
    End Sub

    'Necesari per inferir en el RaiseEvent del clic dels objectes del nostre ObjetPanel
    Private Sub cmdBoton_Click(sender As Object, e As EventArgs) Handles cmdBoton.Click
        ' sender is the inner button or picture, not the tile. The label has no click handler, so
        ' clicks on the caption are not raised.
        RaiseEvent ClickBoton(sender, Me)
    End Sub
    'Necesari per inferir en el RaiseEvent del clic del picture del nostre ObjetPanel
    Private Sub picImagen_Click(sender As Object, e As EventArgs) Handles picImagen.Click
        RaiseEvent ClickBoton(sender, Me)
    End Sub
    'Necesari per inferir en el RaiseEvent del moviment del ratolí dels objectes del nostre ObjetPanel
    Private Sub cmdBoton_MouseMove(sender As Object, e As MouseEventArgs) Handles cmdBoton.MouseMove, picImagen.MouseMove
        ' This handles MouseMove of both the button and the picture, so it fires on every pointer
        ' movement over either.
        RaiseEvent MouseMouveBoton(sender, Me)
    End Sub

    'Propietat que permet emmagatemar qualsevol objecte com a valor per rebre en el manejador de clic.
    Public Property Valor As Object = Nothing

    'Propietats que permeten visulitzar o no el components del contenidor. Si el picture no disposa
    'de imatge farem visible el botó per a què es puga clicar.
    Public Property MostrarBoton As Boolean
        Set(value As Boolean)
            ' Without an image the button is always shown and the picture hidden, whatever value
            ' is passed, so the tile stays clickable. Set ImagenPictureBox first, because
            ' assigning an image later does not run this check again.
            If Me.picImagen.Image Is Nothing Then
                Me.cmdBoton.Visible = True
                Me.picImagen.Visible = False
            Else
                Me.cmdBoton.Visible = value
                ' When an image exists, exactly one of button and picture is visible.
                Me.picImagen.Visible = If(value, False, True)
            End If
        End Set
        Get
            ' This can read back differently from what was set, since an empty picture forces the
            ' button on.
            Return Me.cmdBoton.Visible
        End Get
    End Property
    '
    Public Property MostrarImagen As Boolean
        Set(value As Boolean)
            ' Same rule as MostrarBoton: without an image the value is ignored and the button is
            ' shown.
            If Me.picImagen.Image Is Nothing Then
                Me.cmdBoton.Visible = True
                Me.picImagen.Visible = False
            Else
                Me.cmdBoton.Visible = If(value, False, True)
                Me.picImagen.Visible = value
            End If
        End Set
        Get
            Return Me.picImagen.Visible
        End Get
    End Property

    'Propietats del picture
    Public Property ImagenPictureBox As Image
        Set(value As Image)
            Me.picImagen.Image = value
        End Set
        Get
            Return Me.picImagen.Image
        End Get
    End Property

    Public Property ColorPictureBox As Color
        Set(value As Color)
            Me.picImagen.BackColor = value
        End Set
        Get
            Return Me.picImagen.BackColor
        End Get
    End Property

    'Propietats del botó
    Public Property ImagenBoton As Image
        Set(value As Image)
            Me.cmdBoton.Image = value
        End Set
        Get
            Return Me.cmdBoton.Image
        End Get
    End Property

    Public Property ColorBoton As Color
        Set(value As Color)
            Me.cmdBoton.BackColor = value
        End Set
        Get
            Return Me.cmdBoton.BackColor
        End Get
    End Property

    Public Property ColorMarcoBoton As Color
        Set(value As Color)
            Me.cmdBoton.FlatAppearance.BorderColor = value
        End Set
        Get
            Return Me.cmdBoton.FlatAppearance.BorderColor
        End Get
    End Property

    Public Property TextoBoton As String
        Set(value As String)
            Me.cmdBoton.Text = value
        End Set
        Get
            Return Me.cmdBoton.Text
        End Get
    End Property

    Public Property FuenteTextoBoton As Font
        Set(value As Font)
            Me.cmdBoton.Font = value
        End Set
        Get
            Return Me.cmdBoton.Font
        End Get
    End Property

    Public Property ColorLetraBoton As Color
        Set(value As Color)
            Me.cmdBoton.ForeColor = value
        End Set
        Get
            Return Me.cmdBoton.ForeColor
        End Get
    End Property

    Public Property ModoTamañoImagenPictureBox As PictureBoxSizeMode
        Set(value As PictureBoxSizeMode)
            Me.picImagen.SizeMode = value
        End Set
        Get
            Return Me.picImagen.SizeMode
        End Get
    End Property
    'Propietats del Label
    Public Property FuenteLabel As Font
        Set(value As Font)
            Me.lblTexto.Font = value
        End Set
        Get
            Return Me.lblTexto.Font
        End Get
    End Property

    Public Property TextoLabel As String
        Set(value As String)
            Me.lblTexto.Text = value
        End Set
        Get
            Return Me.lblTexto.Text
        End Get
    End Property

    Public Property ColorLetraLabel As Color
        Set(value As Color)
            Me.lblTexto.ForeColor = value
        End Set
        Get
            Return Me.lblTexto.ForeColor
        End Get
    End Property

    Public Property ColorFondoLabel As Color
        Set(value As Color)
            Me.lblTexto.BackColor = value
        End Set
        Get
            Return Me.lblTexto.BackColor
        End Get
    End Property

    Public Property AlineacionTextoLabel As ContentAlignment
        Set(value As ContentAlignment)
            Me.lblTexto.TextAlign = value
        End Set
        Get
            Return Me.lblTexto.TextAlign
        End Get
    End Property

    Public Property VisibleLabel As Boolean
        Set(value As Boolean)
            Me.lblTexto.Visible = value
            ' Ajustem el tamany del picture i botó per si fem visible l'etiqueta. Si ho fem deixem la distància respecte el label.
            If value = False Then
                Me.picImagen.Height = Me.Height
                Me.cmdBoton.Height = Me.Height
            Else
                ' Heights come from the tile's current Height. For example, a Height of 120 with a
                ' 48-high label gives 72 for the picture and the button.
                Me.picImagen.Height = Me.Height - Me.lblTexto.Height
                Me.cmdBoton.Height = Me.Height - Me.lblTexto.Height
            End If
        End Set
        Get
            Return Me.lblTexto.Visible
        End Get
    End Property
End Class
