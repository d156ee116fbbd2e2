Imports System.Data
Imports System.Web.UI.WebControls
Imports System.data.OleDb

Partial Class Panel_OpcionEdit
    Inherits System.Web.UI.Page


    ''' <summary>
    ''' Created with each page instance and shared by every handler below for reading and saving the
    ''' hand's bids and options.
    ''' </summary>
    Dim obj_Panel As New Bridge.cls_Panel
    Dim obj_funciones As New Bridge.cls_Funciones

    ''' <summary>
    ''' Runs on every request, postbacks included, so the click handlers always run after the option
    ''' list and bid buttons have been rebuilt here.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' If MiFecha returns True, the user is sent to the site's index page.
        If obj_funciones.MiFecha Then
            Response.Redirect("../index.aspx")
        End If
        ' The message label is hidden again on each request, so a validation message from
        ' Grabar_Opcion shows only on the postback that produced it.
        lbl_Mensaje.Visible = False
        obj_Panel.MostrarPosibles(Request("mano"), rab_Opciones, True)
        ' The level passed is the numeric value of the last character of the sender's ID; Val
        ' gives 0 when that character is not a digit.
        Leer_Remate(Val(Right(sender.id, 1)))
        ' The title comes from the query string and is HTML-encoded before it is shown.
        lbl_Titulo.Text = Server.HtmlEncode(Request("texto"))

        ' Sets the title, logos and back link for the panel type; any value other than 1, 2 or 3
        ' leaves these controls and Session("PanelTitulo") unchanged.
        Select Case Session("PanelTipo")
            Case 1
                Session("PanelTitulo") = "Revista Brasilera de Bridge: Panel de los expertos"
                lib_Panel.Text = Session("PanelTitulo")
                ibu_Logo1.ImageUrl = "../Imagenes/rbb_001.jpg"
                ibu_Logo2.ImageUrl = "../Imagenes/rbb_001.jpg"
                ibu_Logo1.Height = 60
                ibu_Logo2.Height = 60
                lbu_Link.PostBackUrl = "Main.aspx?tipo=1"
                lbu_Problemas.Text = "PROBLEMAS"
            Case 2
                Session("PanelTitulo") = "The Bridge World: Master Solvers Club"
                lib_Panel.Text = Session("PanelTitulo")
                lib_Panel.PostBackUrl = "http://www.bridgeworld.com"
                ibu_Logo1.ImageUrl = "../Imagenes/theking_small.jpg"
                ibu_Logo2.ImageUrl = "../Imagenes/theking_small.jpg"
                ibu_Logo1.PostBackUrl = "http://www.bridgeworld.com"
                ibu_Logo2.PostBackUrl = "http://www.bridgeworld.com"
                lbu_Link.PostBackUrl = "Main.aspx?tipo=2"
                lbu_Problemas.Text = "PROBLEMAS"
            Case 3
                Session("PanelTitulo") = "Paneles del Mundo"
                lib_Panel.Text = Session("PanelTitulo")
                ibu_Logo1.Visible = False
                ibu_Logo2.Visible = False
                lbu_Link.PostBackUrl = "Main.aspx?tipo=3"
                lbu_Problemas.Text = "PROBLEMAS"
        End Select


    End Sub
    ''' <summary>
    ''' Shared by the seven level buttons. The red border is the only record of the chosen level,
    ''' and ibu_Palo_Click reads it on a later postback.
    ''' </summary>
    Private Sub ibu_Nivel_Click(ByVal sender As Object, ByVal e As System.Web.UI.ImageClickEventArgs) Handles ibu_Nivel1.Click, ibu_Nivel2.Click, ibu_Nivel3.Click, ibu_Nivel4.Click, ibu_Nivel5.Click, ibu_Nivel6.Click, ibu_Nivel7.Click
        ' Clears the borders first so that at most one level button is red at a time.
        Desmarcar_Nivel()
        With sender
            .BorderStyle = BorderStyle.Solid
            .BorderColor = Drawing.Color.Red
        End With
        ' The digit at the end of the button ID is the level; for example, ibu_Nivel3 gives 3.
        Leer_Remate(Val(Right(sender.id, 1)))
    End Sub
    ''' <summary>
    ''' Turns all seven level borders back to silver, which ibu_Palo_Click treats as no level
    ''' selected. BorderStyle is left as it is.
    ''' </summary>
    Private Sub Desmarcar_Nivel()
        With ibu_Nivel1
            .BorderColor = Drawing.Color.Silver
        End With
        With ibu_Nivel2
            .BorderColor = Drawing.Color.Silver
        End With
        With ibu_Nivel3
            .BorderColor = Drawing.Color.Silver
        End With
        With ibu_Nivel4
            .BorderColor = Drawing.Color.Silver
        End With
        With ibu_Nivel5
            .BorderColor = Drawing.Color.Silver
        End With
        With ibu_Nivel6
            .BorderColor = Drawing.Color.Silver
        End With
        With ibu_Nivel7
            .BorderColor = Drawing.Color.Silver
        End With
    End Sub
    Private Sub ibu_Pass_Click(ByVal sender As Object, ByVal e As System.Web.UI.ImageClickEventArgs) Handles ibu_Pass.Click
        Grabar_Opcion(Request("mano"), "PASS")
    End Sub
    ''' <summary>
    ''' Replays the hand's bids in row order up to, but not including, the row whose rem_id matches
    ''' Request("remate"). It keeps the last numeric bid's level and strain and the doubling state,
    ''' then shows only the buttons that can still be legally bid.
    ''' </summary>
    Private Sub Leer_Remate(ByVal SeleccionNivel As Byte)
        Dim rs As New DataSet
        Dim rem_Nivel, intCantPass As Byte
        Dim rem_Palo, rem_Texto, Texto, rem_Pc, rem_Dbl As String
        ' Byte Nothing is 0, so a hand with no earlier bids gives level 0, an empty strain and an
        ' empty doubling state.
        rem_Nivel = Nothing
        rem_Palo = ""
        rem_Dbl = ""
        intCantPass = Nothing
        rs = obj_Panel.Remates_Por_Mano(Request("mano"))
        For Each dr As DataRow In rs.Tables(0).Rows
            If dr("rem_id") = Request("remate") Then
                Exit For
            End If
            ' A bid that starts with a digit is a contract bid. For example, "3NT" gives level 3
            ' and strain "NT", and a double becomes possible again.
            If IsNumeric(Left(dr("rem_Texto"), 1)) Then
                rem_Nivel = CType(Left(dr("rem_Texto"), 1), Byte)
                rem_Palo = Right(dr("rem_Texto"), Len(dr("rem_Texto")) - 1)
                rem_Dbl = "X"
                Texto = ""
            Else
                ' After X only a redouble is offered, and after XX neither is offered. A PASS row
                ' leaves the doubling state unchanged.
                If dr("rem_Texto") = "X" Then
                    rem_Dbl = "XX"
                    Texto = dr("rem_PC")
                End If
                If dr("rem_Texto") = "XX" Then
                    rem_Dbl = "No"
                End If

            End If
            rem_Texto = dr("rem_Texto")

            If IsNumeric(Left(dr("rem_Texto"), 1)) Then
                rem_Pc = dr("rem_PC")
            End If
            If dr("rem_Texto") = "PASS" Then
                intCantPass += 1
            End If
        Next
        ' A higher level than the last bid allows every strain. For example, after 2D, choosing 3
        ' shows all suits, while 2 keeps only the strains above D.
        If SeleccionNivel > rem_Nivel Then
            rem_Palo = ""

        End If
        Posibles_remates(rem_Nivel, rem_Palo, rem_Dbl, intCantPass)

    End Sub
    ''' <summary>
    ''' Adds, updates or deletes the option named by Texto according to rab_Tipo, then reloads the
    ''' option list and the bid buttons. rab_Tipo must have a selected item. Mano comes from
    ''' Request("mano"), which must convert to Long.
    ''' </summary>
    Private Sub Grabar_Opcion(ByVal Mano As Long, ByVal Texto As String)
        Dim IdOpcion As String

        Select Case rab_Tipo.SelectedItem.Value
            Case "Adicionar"
                ' Adding needs a non-empty numeric score; otherwise only a message is shown and
                ' nothing is saved.
                If txt_Puntos.Text <> "" Then
                    If IsNumeric(txt_Puntos.Text) Then

                        obj_Panel.AddPosibleRemate(Mano, Texto, txt_Puntos.Text)
                    Else
                        lbl_Mensaje.Text = "Puntaje de la opcion debe ser un número"
                        lbl_Mensaje.Visible = True
                    End If
                Else
                    lbl_Mensaje.Text = "Debe ingresar el puntaje de la opcion"
                    lbl_Mensaje.Visible = True
                End If
            Case "Actualizar"
                If Not (IsNothing(rab_Opciones.SelectedItem)) Then
                    ' The option ID is the text after the first "-" in the selected value; for
                    ' example, "3NT-17" gives "17". With no "-", InStr returns 0 and the whole
                    ' value is used.
                    IdOpcion = Right(rab_Opciones.SelectedItem.Value, Len(rab_Opciones.SelectedItem.Value) - InStr(rab_Opciones.SelectedItem.Value, "-"))
                    If txt_Puntos.Text <> "" Then
                        If IsNumeric(txt_Puntos.Text) Then

                            obj_Panel.UpdPosibleRemate(Mano, Texto, txt_Puntos.Text, IdOpcion)
                        Else
                            lbl_Mensaje.Text = "Puntaje de la opcion debe ser un número"
                            lbl_Mensaje.Visible = True

                        End If
                    Else
                        lbl_Mensaje.Text = "Debe ingresar el puntaje de la opcion"
                        lbl_Mensaje.Visible = True
                    End If
                Else
                    lbl_Mensaje.Text = "Debe seleccionar una opcion para actualizar"
                    lbl_Mensaje.Visible = True
                End If


            ' Deleting needs no score and uses only the hand and the bid text.
            Case "Borrar"
                obj_Panel.DelPosibleRemate(Mano, Texto)
        End Select

        ' The refresh runs even when validation failed, so the list always reflects what is
        ' stored.
        rab_Opciones.Items.Clear()
        obj_Panel.MostrarPosibles(Request("mano"), rab_Opciones, False)

        ' Level 0 is never above the last bid level, so the strain limits from the last bid stay
        ' in force.
        Leer_Remate(0)
    End Sub

    ''' <summary>
    ''' Moves Session("PuntoCardinal") one seat clockwise: S to W to N to E and back to S. Any other
    ''' value, such as "Z", is left unchanged.
    ''' </summary>
    Private Sub SumaCardinal()
        Dim PuntoCardinal As String = Session("PuntoCardinal")
        Select Case PuntoCardinal
            Case "S"
                Session("PuntoCardinal") = "W"
            Case "W"
                Session("PuntoCardinal") = "N"
            Case "N"
                Session("PuntoCardinal") = "E"
            Case "E"
                Session("PuntoCardinal") = "S"
        End Select
    End Sub
    Private Sub ibu_Palo_Click(ByVal sender As Object, ByVal e As System.Web.UI.ImageClickEventArgs) Handles _
        ibu_Trebol.Click, ibu_Diamante.Click, ibu_Corazon.Click, ibu_Pica.Click, ibu_NT.Click


        Dim Nivel As Integer
        Dim tipo As String

        Nivel = 0
        ' Levels are checked from 1 upward, so the first red border found decides the level. If
        ' none is red, the level stays 0.
        If Drawing.Color.Red.Equals(ibu_Nivel1.BorderColor) Then
            Nivel = 1
        ElseIf Drawing.Color.Red.Equals(ibu_Nivel2.BorderColor) Then
            Nivel = 2
        ElseIf Drawing.Color.Red.Equals(ibu_Nivel3.BorderColor) Then
            Nivel = 3
        ElseIf Drawing.Color.Red.Equals(ibu_Nivel4.BorderColor) Then
            Nivel = 4
        ElseIf Drawing.Color.Red.Equals(ibu_Nivel5.BorderColor) Then
            Nivel = 5
        ElseIf Drawing.Color.Red.Equals(ibu_Nivel6.BorderColor) Then
            Nivel = 6
        ElseIf Drawing.Color.Red.Equals(ibu_Nivel7.BorderColor) Then
            Nivel = 7
        End If
        If Nivel <> 0 Then
            ' Removes the four-character "ibu_" prefix from the sender's ID, so ibu_Pica gives
            ' "Pica".
            tipo = Right(sender.id, Len(sender.id) - 4)
            Select Case tipo
                Case "Pica"
                    ' Str puts a leading space before positive numbers and Trim removes it. For
                    ' example, level 3 with Pica gives "3P".
                    Grabar_Opcion(Request("mano"), Trim(Str(Nivel)) + "P")
                Case "Corazon"
                    Grabar_Opcion(Request("mano"), Trim(Str(Nivel)) + "C")
                Case "Diamante"
                    Grabar_Opcion(Request("mano"), Trim(Str(Nivel)) + "D")
                Case "Trebol"
                    Grabar_Opcion(Request("mano"), Trim(Str(Nivel)) + "T")
                Case "NT"
                    Grabar_Opcion(Request("mano"), Trim(Str(Nivel)) + "NT")
            End Select

            ' Clears the level selection after saving, so the next strain click needs a new level.
            Desmarcar_Nivel()
        Else
            ' Clicking a strain with no level selected saves nothing and only redraws the bid
            ' buttons.
            Leer_Remate(0)
        End If

    End Sub

    Private Sub ibu_Doblo_Click(ByVal sender As Object, ByVal e As System.Web.UI.ImageClickEventArgs) Handles ibu_Doblo.Click, ibu_Redoblo.Click
        Dim dblo As String

        ' Removes the "ibu_" prefix, so the two buttons map to "X" and "XX".
        dblo = Right(sender.id, Len(sender.id) - 4)

        If dblo = "Doblo" Then
            Grabar_Opcion(Request("mano"), "X")
        ElseIf dblo = "Redoblo" Then
            Grabar_Opcion(Request("mano"), "XX")
        End If


    End Sub
    ''' <summary>
    ''' Only hides level buttons and never shows them again. Levels below Nivel are hidden, and
    ''' Nivel stays visible so a higher strain at that level can still be bid. Level 7 is hidden
    ''' only in the NT case.
    ''' </summary>
    Public Sub Posibles_remates(ByVal Nivel As Byte, ByVal Palo As String, ByVal Doblo As String, ByVal CantPass As Integer)

        If Nivel > 1 Then ibu_Nivel1.Visible = False
        If Nivel > 2 Then ibu_Nivel2.Visible = False
        If Nivel > 3 Then ibu_Nivel3.Visible = False
        If Nivel > 4 Then ibu_Nivel4.Visible = False
        If Nivel > 5 Then ibu_Nivel5.Visible = False
        If Nivel > 6 Then ibu_Nivel6.Visible = False

        ' Every strain is first made visible, so the cases below only have to hide the strains
        ' that can no longer be bid.
        ibu_NT.Visible = True
        ibu_Pica.Visible = True
        ibu_Corazon.Visible = True
        ibu_Diamante.Visible = True
        ibu_Trebol.Visible = True

        Select Case Palo
            Case ""
                'marco todo
                ibu_NT.Visible = True
                ibu_Pica.Visible = True
                ibu_Corazon.Visible = True
                ibu_Diamante.Visible = True
                ibu_Trebol.Visible = True
            ' Nothing ranks above NT, so the whole row at level Nivel is hidden.
            Case "NT"
                'marco todo
                ibu_NT.Visible = True
                ibu_Pica.Visible = True
                ibu_Corazon.Visible = True
                ibu_Diamante.Visible = True
                ibu_Trebol.Visible = True
                'despues borro toda la linea
                If Nivel = 1 Then
                    ibu_Nivel1.Visible = False

                End If
                If Nivel = 2 Then
                    ibu_Nivel2.Visible = False

                End If
                If Nivel = 3 Then
                    ibu_Nivel3.Visible = False

                End If
                If Nivel = 4 Then
                    ibu_Nivel4.Visible = False

                End If
                If Nivel = 5 Then
                    ibu_Nivel5.Visible = False
                End If
                If Nivel = 6 Then
                    ibu_Nivel6.Visible = False
                End If
                If Nivel = 7 Then
                    ibu_Nivel7.Visible = False
                End If
            ' Strains rank T < D < C < P < NT, so the last strain and every lower one are hidden
            ' at this level.
            Case "P"
                ibu_Pica.Visible = False
                ibu_Corazon.Visible = False
                ibu_Diamante.Visible = False
                ibu_Trebol.Visible = False


            Case "C"
                ibu_Corazon.Visible = False
                ibu_Diamante.Visible = False
                ibu_Trebol.Visible = False
            Case "D"
                ibu_Diamante.Visible = False
                ibu_Trebol.Visible = False
            Case "T"
                ibu_Trebol.Visible = False
        End Select

        ' An empty or unknown value leaves both double buttons as they already were.
        Select Case Doblo
            Case "X"
                ibu_Doblo.Visible = True
                ibu_Redoblo.Visible = False
            Case "XX"
                ibu_Doblo.Visible = False
                ibu_Redoblo.Visible = True
            Case "No"
                ibu_Doblo.Visible = False
                ibu_Redoblo.Visible = False

        End Select


        ' Pass is always offered.
        ibu_Pass.Visible = True

    End Sub

    Private Sub Grabar_Salida(ByVal sender As Object, ByVal e As System.Web.UI.ImageClickEventArgs)
        Dim Puntaje As String
        ' The score is every character of the sender's ID from the seventh onward.
        Puntaje = Mid(sender.id, 7, Len(sender.id) - 6)
        obj_Panel.AddRemate(Session("Mano"), "X", Puntaje, " ")
        ' "Z" is not one of the seats that SumaCardinal rotates, so a later call leaves it
        ' unchanged.
        Session("PuntoCardinal") = "Z"
        Response.Redirect(Session("ModoFormularios"))
    End Sub

    ''' <summary>
    ''' Builds the same query string as lbu_Problemas_Click from the panel and text values held in
    ''' the session.
    ''' </summary>
    Protected Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        Response.Redirect("Problemas.aspx?panel=" & Session("Panel") & "&texto=" & Session("TextoPanel") & "&estado=Problema")
    End Sub

    Protected Sub lbu_Problemas_Click(sender As Object, e As EventArgs) Handles lbu_Problemas.Click

        Response.Redirect("Problemas.aspx?panel=" & Session("Panel") & "&texto=" & Session("TextoPanel") & "&estado=Problema")

    End Sub
End Class
