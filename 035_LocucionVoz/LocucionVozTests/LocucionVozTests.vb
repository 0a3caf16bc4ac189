' Exercises the LocucionVoz help controls by placing each one on a shown form, simulating clicks,
' and then checking the texts recorded in SpeechSynthesizer.Dichos, the cached text file or the
' query window that opened. Each test instance gets a random nine-digit id. The constructor clears
' Dichos, inserts a tblCons row with that id and deletes its cache file, and Dispose undoes all of
' this. Reflection reaches the protected OnMouseDown, OnClick and OnTick methods and the private
' _Timer1 field.
Imports System.Data.OleDb
Imports System.IO
Imports System.Reflection
Imports System.Speech.Synthesis
Imports System.Windows.Forms
Imports LocucionVoz

Public Class LocucionVozTests
    Implements IDisposable

    ''' <summary>
    ''' One test removes this voice from SpeechSynthesizer.Voces so that speaking cannot happen;
    ''' Dispose adds it back for the tests that follow.
    ''' </summary>
    Private Const Helena As String = "Microsoft Server Speech Text to Speech Voice (es-ES, Helena)"
    ' An id of its own per test, so the rows it adds to \dbVideo.accdb (the path the code names) touch no others.
    Private ReadOnly _id As String = CStr(New Random().Next(100000000, 999999999))
    Private ReadOnly _formulario As New Form
    ' Times the "open the audio with the default player?" question was shown (and answered No).
    Private _preguntas As Integer

    Public Sub New()
        SpeechSynthesizer.Dichos.Clear()
        Consulta("Insert into tblCons (idCons, ConsNom) values (?, 'Texto de la base')")
        File.Delete(Cache())
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The Contains check keeps the voice from being listed twice when no test removed it.
        If Not SpeechSynthesizer.Voces.Contains(Helena) Then SpeechSynthesizer.Voces.Add(Helena)
        Consulta("Delete from tblCons where idCons=?")
        File.Delete(Cache())
        Dim audios = Application.StartupPath & "\audios"
        ' The audios folder is deleted only when it is empty, so files left there by anything else
        ' stay.
        If Directory.Exists(audios) AndAlso Not Directory.EnumerateFileSystemEntries(audios).Any() Then Directory.Delete(audios)
        ' ToList copies the collection first, since disposing a form takes it out of
        ' Application.OpenForms during the loop; disposing frmConsultas also makes its next
        ' Instance call build a new window.
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            f.Dispose()
        Next
    End Sub

    Private Sub Consulta(sql As String)
        Using con As New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=\dbVideo.accdb")
            con.Open()
            Dim cmd As New OleDbCommand(sql, con)
            ' Every statement used here has exactly one placeholder, bound to this test's id, so
            ' the insert and the delete touch only its own row.
            cmd.Parameters.AddWithValue("?", _id)
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    Private Function Cache() As String
        Return Application.StartupPath & "\audios\" & _id & "_1processOuput.txt"
    End Function

    ''' <summary>The control on a shown form, and its inner button or picture.</summary>
    Private Function Boton(ctl As UserControl) As Control
        _formulario.Controls.Add(ctl)
        _formulario.Show()
        ' DoEvents processes the messages queued by Show, so the control is on screen before it is
        ' clicked.
        Application.DoEvents()
        ' The child named "boton" is preferred; without it "PictureBox1" is returned, or Nothing
        ' if neither exists.
        Return If(ctl.Controls("boton"), ctl.Controls("PictureBox1"))
    End Function

    ''' <summary>Clicks the control (right: only the button press), answering No to the "Locución" question if it comes.</summary>
    Private Sub Clic(c As Control, Optional boton As MouseButtons = MouseButtons.Left)
        ' The tick runs inside the modal dialog's own message loop, the only point where test code
        ' can act while the dialog blocks the click. The timer stops at the first dialog, so a
        ' second question would stay open.
        Dim reloj As New Timer With {.Interval = 100, .Enabled = True}
        AddHandler reloj.Tick, Sub()
                                   Dim f = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(x) x.Text = "Locución" AndAlso x.Modal)
                                   If f IsNot Nothing Then
                                       reloj.Stop()
                                       _preguntas += 1
                                       f.DialogResult = DialogResult.No
                                   End If
                               End Sub
        ' GetMethod on Control finds the protected methods, and Invoke dispatches virtually, so
        ' the control's own overrides and event handlers run.
        Dim llamar = Sub(nombre As String, e As EventArgs) GetType(Control).GetMethod(nombre, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {e})
        Try
            llamar("OnMouseDown", New MouseEventArgs(boton, 1, 1, 1, 0))
            If boton = MouseButtons.Left Then llamar("OnClick", EventArgs.Empty)
        Finally
            reloj.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub ClicSinCacheDiceElTextoDeLaConsultaYLoGuarda()
        Clic(Boton(New LocucionVoz.LocucionVoz With {.IdAudio = _id}))

        Assert.Equal({"Texto de la base"}, SpeechSynthesizer.Dichos)
        Assert.Equal("Texto de la base", File.ReadAllText(Cache()))
    End Sub

    <Fact>
    Public Sub ClicConCacheRecienteDiceElTextoDelArchivo()
        Directory.CreateDirectory(Application.StartupPath & "\audios")
        File.WriteAllText(Cache(), "Texto del archivo")

        Clic(Boton(New LocucionVozImagen With {.IdAudio = _id}))

        Assert.Equal({"Texto del archivo"}, SpeechSynthesizer.Dichos)
    End Sub

    <Fact>
    Public Sub ClicConCacheDeMasDe90DiasVuelveAConsultar()
        Directory.CreateDirectory(Application.StartupPath & "\audios")
        File.WriteAllText(Cache(), "Texto del archivo")
        ' Mono reads the creation time from the last write time when that is older.
        File.SetCreationTime(Cache(), Date.Now.AddDays(-91))
        ' Setting both times to 91 days ago puts the file one day past the 90-day limit the test
        ' name describes.
        File.SetLastWriteTime(Cache(), Date.Now.AddDays(-91))

        Clic(Boton(New LocucionVoz.LocucionVoz With {.IdAudio = _id}))

        Assert.Equal({"Texto de la base"}, SpeechSynthesizer.Dichos)
        Assert.Equal("Texto de la base", File.ReadAllText(Cache()))
    End Sub

    <Fact>
    Public Sub ClicDelBotonMiniDiceElTexto()
        Clic(Boton(New LocucionVozMini With {.IdAudio = _id}))

        Assert.Equal({"Texto de la base"}, SpeechSynthesizer.Dichos)
    End Sub

    <Fact>
    Public Sub ClicSinIdAudioAbreLasConsultas()
        Clic(Boton(New LocucionVoz.LocucionVoz With {.AudiosBotonAyuda = "btnGuardar", .AudiosTipoProgramaAyuda = "TPV", .AudiosNomPrograma = "Precios"}))

        ' Single fails the test unless exactly one frmConsultas is open.
        Dim frm = Application.OpenForms.OfType(Of frmConsultas).Single()
        Assert.True(frm.Visible)
        Assert.Equal({"btnGuardar", "TPV", "Precios"}, {frm.BotonAyuda, frm.TipoProgramaAyuda, frm.NomPrograma})
        Assert.Empty(SpeechSynthesizer.Dichos)
    End Sub

    <Fact>
    Public Sub ClicDerechoDiceElId()
        Clic(Boton(New LocucionVoz.LocucionVoz With {.IdAudio = _id}), MouseButtons.Right)

        Assert.Equal({_id}, SpeechSynthesizer.Dichos)
    End Sub

    <Fact>
    Public Sub LosControlesDeTextoDicenSuTextoAudio()
        Clic(Boton(New LocucionVozTexto With {.TextoAudio = "Hola"}))
        Clic(Boton(New LocucionVozMiniTexto With {.TextoAudio = "Adiós"}), MouseButtons.Right)

        Assert.Equal({"Hola", "Adiós"}, SpeechSynthesizer.Dichos)
    End Sub

    <Fact>
    Public Sub ElTemporizadorHaceParpadearElBoton()
        Dim ctl As New LocucionVoz.LocucionVoz
        Dim b = Boton(ctl)
        ' The timer comes from the private field, and OnTick is invoked directly, so each tick
        ' runs at once instead of waiting for the interval.
        Dim temporizador = CType(ctl.GetType().GetField("_Timer1", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(ctl), Timer)
        Dim tic = Sub() GetType(Timer).GetMethod("OnTick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(temporizador, {EventArgs.Empty})

        Assert.True(temporizador.Enabled)
        tic()
        Assert.Equal(Color.Yellow, b.BackColor)
        tic()
        Assert.Equal(Color.White, b.BackColor)
    End Sub

    <Fact>
    Public Sub SiNoPuedeHablarPreguntaSiAbreElAudio()
        ' Without this voice the test expects one question, answered No by Clic, and nothing
        ' spoken.
        SpeechSynthesizer.Voces.Remove(Helena)

        Clic(Boton(New LocucionVoz.LocucionVoz With {.IdAudio = _id}), MouseButtons.Right)

        Assert.Equal(1, _preguntas)
        Assert.Empty(SpeechSynthesizer.Dichos)
    End Sub
End Class
