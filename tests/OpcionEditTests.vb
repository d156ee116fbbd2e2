''' <summary>
''' Drives the OpcionEdit page end to end against the site and database that the shared Sitio
''' fixture starts and seeds. Each test uses its own hand number from 900001 upward, so no test sees
''' another's rows. A Pagina GETs the page; each Clic reposts the form's hidden, text and checked
''' radio fields with the given changes plus the button's .x/.y coordinates. The tests then assert
''' on the returned HTML: the encoded title, option labels, which call buttons are offered, and
''' validation messages. One test posts Button1 without following redirects to check the 302 target.
''' </summary>
Public Class OpcionEditTests
    Implements IClassFixture(Of Sitio)

    Private ReadOnly Sitio As Sitio

    Public Sub New(ByVal Sitio As Sitio)
        Me.Sitio = Sitio
    End Sub

    <Fact>
    Public Sub Abrir_MuestraTituloOpcionesYSoloLasLlamadasLegalesHastaElRemate()
        Sitio.Remate(900001, "1C", "X", "PASS")
        ' Remate returns the rem_id of its last inserted call, so the page opens at "1P", which
        ' follows "1C X PASS".
        Dim remate As Long = Sitio.Remate(900001, "1P")
        Sitio.Posible(900001, "1P", 10)
        Dim p As New Pagina(900001, remate, "Problema <7> & 8")
        Assert.Contains("<span id=""lbl_Titulo"">Problema &lt;7&gt; &amp; 8</span>", p.Html)
        Assert.Equal({"1P (10)"}, p.Opciones())
        Assert.Equal("Nivel1 Nivel2 Nivel3 Nivel4 Nivel5 Nivel6 Nivel7 Pica NT Pass Redoblo Otros", p.Llamadas())
    End Sub

    <Fact>
    Public Sub ElegirNivel_LoMarcaYUnNivelMasAltoOfreceTodosLosPalos()
        Sitio.Remate(900002, "1C", "PASS")
        Dim p As New Pagina(900002, 0)
        p.Clic("ibu_Nivel2")
        Assert.Matches("name=""ibu_Nivel2""[^>]*border-color:Red", p.Html)
        Assert.Equal("Nivel1 Nivel2 Nivel3 Nivel4 Nivel5 Nivel6 Nivel7 Trebol Diamante Corazon Pica NT Pass Doblo Otros", p.Llamadas())
    End Sub

    <Fact>
    Public Sub Adicionar_GrabaNivelYPaloPassYDobloPeroNoSinPuntajeNumerico()
        Sitio.Remate(900003, "1T")
        Dim p As New Pagina(900003, 0)
        p.Clic("ibu_Nivel1")
        ' NT after the earlier Nivel1 click is stored as "1NT"; Pass and Doblo are stored as
        ' "PASS" and "X", as the final assertion expects.
        p.Clic("ibu_NT", "txt_Puntos=10")
        p.Clic("ibu_Pass", "txt_Puntos=5")
        p.Clic("ibu_Doblo", "txt_Puntos=3")
        p.Clic("ibu_Pass", "txt_Puntos=")
        Assert.Equal("Debe ingresar el puntaje de la opcion", p.Mensaje())
        p.Clic("ibu_Pass", "txt_Puntos=mucho")
        Assert.Equal("Puntaje de la opcion debe ser un número", p.Mensaje())
        Assert.Equal({"1NT (10)", "PASS (5)", "X (3)"}, p.Opciones())
    End Sub

    <Fact>
    Public Sub Actualizar_CambiaLaOpcionElegidaYSinElegidaLoDice()
        Sitio.Remate(900004, "1T")
        Sitio.Posible(900004, "PASS", 5)
        Dim p As New Pagina(900004, 0)
        p.Clic("ibu_Doblo", "rab_Tipo=Actualizar", "txt_Puntos=8")
        Assert.Equal("Debe seleccionar una opcion para actualizar", p.Mensaje())
        ' Opcion reads the "PASS-id" radio value, matching the "texto-id" format that
        ' MostrarPosibles writes.
        p.Clic("ibu_Doblo", "rab_Tipo=Actualizar", "txt_Puntos=8", "rab_Opciones=" & p.Opcion("PASS"))
        Assert.Equal({"X (8)"}, p.Opciones())
    End Sub

    <Fact>
    Public Sub Borrar_QuitaLaOpcionDeLaLlamada()
        Sitio.Posible(900005, "PASS", 5)
        Sitio.Posible(900005, "X", 2)
        Dim p As New Pagina(900005, 0)
        p.Clic("ibu_Pass", "rab_Tipo=Borrar")
        Assert.Equal({"X (2)"}, p.Opciones())
    End Sub

    <Fact>
    Public Sub Button1_VuelveAProblemas()
        ' The HttpClient does not follow redirects, so the 302 status and its Location header stay
        ' visible.
        Dim respuesta As HttpResponseMessage = New Pagina(900006, 0).Enviar({"Button1=Volver"})
        Assert.Equal(HttpStatusCode.Found, respuesta.StatusCode)
        Assert.Equal("/Problemas.aspx?panel=&texto=&estado=Problema", respuesta.Headers.Location.OriginalString)
    End Sub

    <Fact>
    Public Sub MiFecha_CierraElSitioSoloPasadaSuFecha()
        Assert.True(New Bridge.cls_Funciones().MiFecha)
        Assert.Contains("lbl_Titulo", New Pagina(900007, 0).Html)
    End Sub

    <Fact>
    Public Sub Reglas_NTQuitaSuNivelYXXNoDejaDoblarNiRedoblar()
        ' After "2NT" the expected buttons drop Nivel1 and Nivel2; after "1T X XX" they drop
        ' Trebol and offer neither Doblo nor Redoblo.
        Sitio.Remate(900008, "2NT")
        Assert.Equal("Nivel3 Nivel4 Nivel5 Nivel6 Nivel7 Trebol Diamante Corazon Pica NT Pass Doblo Otros", New Pagina(900008, 0).Llamadas())
        Sitio.Remate(900009, "1T", "X", "XX")
        Assert.Equal("Nivel1 Nivel2 Nivel3 Nivel4 Nivel5 Nivel6 Nivel7 Diamante Corazon Pica NT Pass Otros", New Pagina(900009, 0).Llamadas())
    End Sub
End Class
