' The help tree's controls (an InitializeComponent written from the declared controls), the question class and
' small helpers.
Partial Public Class frmArbol

    ''' <summary>
    ''' Callers append a file path to this prefix; ObtenerDisco_Procesador appends the application
    ''' folder and bd_BarFCT.mdb.
    ''' </summary>
    Private Const PROVEEDOR_BD As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source="

    ''' <summary>One question of the help tree, kept in its node's Tag.</summary>
    Public Class Categoria
        Public ReadOnly id As Integer
        Public ReadOnly padre As Integer
        Public ReadOnly Descripcion As String
        Public ReadOnly idRespuesta As Integer
        Public ReadOnly orden As Integer
        ''' <summary>
        ''' Holds -1 when the row's texto is null; the tree's AfterSelect reads aloud only when this
        ''' is above 0.
        ''' </summary>
        Public ReadOnly idTexto As Integer
        Public ReadOnly idArchivo As Integer

        Public Sub New(id As Integer, padre As Integer, descripcion As String, idRespuesta As Integer, orden As Integer, idTexto As Integer, idArchivo As Integer)
            Me.id = id
            Me.padre = padre
            Me.Descripcion = descripcion
            Me.idRespuesta = idRespuesta
            Me.orden = orden
            Me.idTexto = idTexto
            Me.idArchivo = idArchivo
        End Sub
    End Class

    Private NotInheritable Class Consultas
        Public Shared Function obtenerDiscoProcesador() As String
            ' ObtenerDisco_Procesador reads only the first row this returns.
            Return "SELECT DISCO, PROCESADOR FROM T_CONFIGURACION;"
        End Function
    End Class

    ''' <summary>The form's own names for what the constructor was given.</summary>
    Private Sub variablesGlobales()
        conexion = _conexion
        tamaño = _Redimensionar
        colorForm = _Colorear
        idiomaTrad = _IdiomaTrad
        cColorTabla = _Colorear
        ' Each call starts a new empty list, dropping earlier matches.
        lstCoincidencias = New List(Of TreeNode)
    End Sub

    ''' <summary>The search results become the tree's questions.</summary>
    Private Sub CrearArbolBusqueda()
        CargarTabla()
        ' Renaming the first table is needed because RellenarArbol looks up "arboles_preguntas" by
        ' name and would fail on any other name.
        tsArboles = dsDatos
        tsArboles.Tables(0).TableName = "arboles_preguntas"
    End Sub

    ''' <summary>Stops writing out the answer being read.</summary>
    Private Sub PararTextoVoz()
        ' Stopping the timer first keeps a pending tick from writing after the reset below.
        tmrLectura.Enabled = False
        _numLetraLeer = 0
    End Sub

    ''' <summary>The support page's query: the database and the question on screen.</summary>
    Private Function cEnvioParametrosGet() As String
        ' Escaping keeps spaces and ampersands in the question from splitting the query, e.g. "A &
        ' B" becomes "A%20%26%20B".
        Return "?bd=" & Uri.EscapeDataString(_BD) & "&pregunta=" & Uri.EscapeDataString(lblPregunta.Text)
    End Function

    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container()
        Panel1 = New Panel With {.Dock = DockStyle.Top, .Height = 50}
        ImagenTitulo = New Button With {.Location = New Point(5, 5), .Size = New Size(40, 40), .FlatStyle = FlatStyle.Flat}
        lblTitulo = New Label With {.Location = New Point(50, 15), .AutoSize = True, .Font = New Font("Century Gothic", 14, FontStyle.Bold)}
        cmd_Salir = New Button With {.Dock = DockStyle.Right, .Width = 50, .Text = "X"}
        Panel1.Controls.AddRange({ImagenTitulo, lblTitulo, cmd_Salir})
        fr_SeparacionH1 = New Panel With {.Dock = DockStyle.Top, .Height = 4}

        Panel2 = New Panel With {.Dock = DockStyle.Left, .Width = 420}
        Label1 = New Label With {.Location = New Point(10, 10), .AutoSize = True}
        txtBuscar = New TextBox With {.Location = New Point(10, 30), .Width = 250}
        LocucionVozMiniTexto1 = New LocucionVoz.LocucionVozMiniTexto()
        cmdBuscar = New Button With {.Location = New Point(300, 28), .Size = New Size(100, 26)}
        btnMostrarTeclado = New Button With {.Location = New Point(10, 60), .Size = New Size(120, 26)}
        Button1 = New Button With {.Location = New Point(140, 60), .Size = New Size(120, 26)}
        pgBuscar = New ProgressBar With {.Location = New Point(10, 92), .Width = 390, .Visible = False}
        lblNoEncontrado = New Label With {.Location = New Point(10, 120), .Size = New Size(390, 60), .Visible = False}
        trvEnlaces = New TreeView With {.Location = New Point(10, 120), .Size = New Size(390, 420)}
        PanelTeclado = New Panel With {.Location = New Point(10, 120), .Size = New Size(390, 220), .Visible = False}
        Dim teclas = {Button7, Button8, Button9, Button10, Button11, Button12, Button13, Button14, Button15, Button16,
                      Button17, Button18, Button19, Button20, Button21, Button22, Button23, Button24, Button25, Button26,
                      Button27, Button28, Button29, Button30, Button31, Button32, Button33, Button34, Button35, Button36, Button37}
        For i = 0 To teclas.Length - 1
            Dim letra = "QWERTYUIOPASDFGHJKLÑZXCVBNM,.- "(i)
            teclas(i) = New Button With {.Text = letra, .Tag = letra.ToString(), .Size = New Size(36, 36),
                                         .Location = New Point(3 + (i Mod 10) * 38, 3 + (i \ 10) * 38)}
        Next
        Button7 = teclas(0) : Button8 = teclas(1) : Button9 = teclas(2) : Button10 = teclas(3) : Button11 = teclas(4)
        Button12 = teclas(5) : Button13 = teclas(6) : Button14 = teclas(7) : Button15 = teclas(8) : Button16 = teclas(9)
        Button17 = teclas(10) : Button18 = teclas(11) : Button19 = teclas(12) : Button20 = teclas(13) : Button21 = teclas(14)
        Button22 = teclas(15) : Button23 = teclas(16) : Button24 = teclas(17) : Button25 = teclas(18) : Button26 = teclas(19)
        Button27 = teclas(20) : Button28 = teclas(21) : Button29 = teclas(22) : Button30 = teclas(23) : Button31 = teclas(24)
        Button32 = teclas(25) : Button33 = teclas(26) : Button34 = teclas(27) : Button35 = teclas(28) : Button36 = teclas(29)
        Button37 = teclas(30)
        PanelTeclado.Controls.AddRange(teclas)
        Panel2.Controls.AddRange({Label1, txtBuscar, LocucionVozMiniTexto1, cmdBuscar, btnMostrarTeclado, Button1, pgBuscar, PanelTeclado, lblNoEncontrado, trvEnlaces})

        Panel3 = New Panel With {.Dock = DockStyle.Fill}
        lblPregunta = New Label With {.Location = New Point(10, 10), .Size = New Size(500, 40)}
        Label14 = New Label With {.Location = New Point(10, 55), .AutoSize = True}
        txtRespuestaCliente = New TextBox With {.Location = New Point(10, 75), .Size = New Size(400, 24), .ReadOnly = True}
        Button2 = New Button With {.Location = New Point(420, 73), .Size = New Size(90, 26)}
        Label3 = New Label With {.Location = New Point(10, 110), .AutoSize = True}
        Button3 = New Button With {.Location = New Point(420, 105), .Size = New Size(90, 26)}
        LocucionVozTextoLectura = New LocucionVoz.LocucionVozTexto()
        txtRespuestaTexto = New TextBox With {.Location = New Point(10, 180), .Size = New Size(500, 260), .Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Vertical}
        Label2 = New Label With {.Location = New Point(10, 450), .AutoSize = True}
        TrackBar1 = New TrackBar With {.Location = New Point(80, 445), .Width = 300, .Minimum = 10, .Maximum = 200, .Value = 50}
        lblNumVelocidad = New Label With {.Location = New Point(390, 450), .AutoSize = True, .Text = "50"}
        Button4 = New Button With {.Location = New Point(10, 500), .Size = New Size(160, 30)}
        Button5 = New Button With {.Location = New Point(180, 500), .Size = New Size(160, 30)}
        Button6 = New Button With {.Location = New Point(350, 500), .Size = New Size(160, 30)}
        Panel3.Controls.AddRange({lblPregunta, Label14, txtRespuestaCliente, Button2, Label3, Button3, LocucionVozTextoLectura, txtRespuestaTexto, Label2, TrackBar1, lblNumVelocidad, Button4, Button5, Button6})

        tmrBarra = New Timer(components) With {.Interval = 100}
        tmrLectura = New Timer(components) With {.Interval = 50}
        tmrResalto = New Timer(components) With {.Interval = 500}

        For Each control In GetType(frmArbol).GetProperties(Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.DeclaredOnly).Where(Function(p) GetType(Control).IsAssignableFrom(p.PropertyType))
            CType(control.GetValue(Me), Control).Name = control.Name
        Next
        Name = "frmArbol"
        ClientSize = New Size(960, 600)
        StartPosition = FormStartPosition.CenterScreen
        FormBorderStyle = FormBorderStyle.None
        Controls.AddRange({Panel3, Panel2, fr_SeparacionH1, Panel1})
    End Sub
End Class
