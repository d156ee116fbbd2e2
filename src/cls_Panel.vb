Namespace Bridge
    ' Datos del panel: el remate de cada mano y sus opciones posibles, en la base que nombra Web.config.
    Public Class cls_Panel

        ''' <summary>
        ''' Returns the hand's auction calls ordered by rem_id, which is insertion order; the rows
        ''' are in Tables(0) of the DataSet that Consultar fills.
        ''' </summary>
        Public Function Remates_Por_Mano(ByVal Mano As Long) As DataSet
            Return Consultar("SELECT rem_id, rem_Texto, rem_PC FROM Remates WHERE rem_Mano = @p0 ORDER BY rem_id", Mano)
        End Function

        ' Con SoloSiVacia, una lista que ya tiene sus opciones (las de ViewState en un postback) queda como esta.
        Public Sub MostrarPosibles(ByVal Mano As Long, ByVal Lista As RadioButtonList, ByVal SoloSiVacia As Boolean)
            ' With SoloSiVacia False, items are appended every call, so calling again on a filled
            ' list repeats each option.
            If SoloSiVacia AndAlso Lista.Items.Count > 0 Then Exit Sub
            Dim rs As DataSet = Consultar("SELECT pos_id, pos_Texto, pos_Puntos FROM Posibles WHERE pos_Mano = @p0 ORDER BY pos_id", Mano)
            For Each dr As DataRow In rs.Tables(0).Rows
                ' The label is "texto (puntos)" and the value is "texto-id"; for example,
                ' pos_Texto "PASS", pos_Puntos 5 and pos_id 12 give label "PASS (5)" and value
                ' "PASS-12", which is what a posted rab_Opciones selection carries back.
                Lista.Items.Add(New ListItem(dr("pos_Texto") & " (" & dr("pos_Puntos") & ")", dr("pos_Texto") & "-" & dr("pos_id")))
            Next
        End Sub

        Public Sub AddPosibleRemate(ByVal Mano As Long, ByVal Texto As String, ByVal Puntos As Double)
            Ejecutar("INSERT INTO Posibles (pos_Mano, pos_Texto, pos_Puntos) VALUES (@p0, @p1, @p2)", Mano, Texto, Puntos)
        End Sub

        Public Sub UpdPosibleRemate(ByVal Mano As Long, ByVal Texto As String, ByVal Puntos As Double, ByVal Id As Long)
            ' Both Mano and Id must match; a wrong pair updates no row and raises no error.
            Ejecutar("UPDATE Posibles SET pos_Texto = @p1, pos_Puntos = @p2 WHERE pos_Mano = @p0 AND pos_id = @p3", Mano, Texto, Puntos, Id)
        End Sub

        Public Sub DelPosibleRemate(ByVal Mano As Long, ByVal Texto As String)
            ' Matches by text rather than pos_id, so every option of that hand with the same text
            ' is removed.
            Ejecutar("DELETE FROM Posibles WHERE pos_Mano = @p0 AND pos_Texto = @p1", Mano, Texto)
        End Sub

        Public Sub AddRemate(ByVal Mano As Long, ByVal Texto As String, ByVal PC As String, ByVal Alerta As String)
            Ejecutar("INSERT INTO Remates (rem_Mano, rem_Texto, rem_PC, rem_Alerta) VALUES (@p0, @p1, @p2, @p3)", Mano, Texto, PC, Alerta)
        End Sub

        Private Function Comando(ByVal Sql As String, ByVal Valores() As Object) As SqliteCommand
            ' Each command gets its own new, unopened connection from the "Bridge" connection
            ' string; the callers dispose it.
            Dim cmd As New SqliteCommand(Sql, New SqliteConnection(ConfigurationManager.ConnectionStrings("Bridge").ConnectionString))
            For i As Integer = 0 To Valores.Length - 1
                ' Values bind by position to @p0, @p1 and so on, so argument order must follow the
                ' numbering used in the SQL.
                cmd.Parameters.AddWithValue("@p" & i, Valores(i))
            Next
            Return cmd
        End Function

        Private Function Consultar(ByVal Sql As String, ByVal ParamArray Valores() As Object) As DataSet
            Dim rs As New DataSet
            ' The connection is never opened here because Fill opens and closes a closed
            ' connection itself; the Using block then disposes the connection along with the
            ' command.
            Using cmd As SqliteCommand = Comando(Sql, Valores), cn As SqliteConnection = cmd.Connection, da As New SqliteDataAdapter(cmd)
                da.Fill(rs)
            End Using
            Return rs
        End Function

        Private Sub Ejecutar(ByVal Sql As String, ByVal ParamArray Valores() As Object)
            Using cmd As SqliteCommand = Comando(Sql, Valores), cn As SqliteConnection = cmd.Connection
                ' Unlike Fill, ExecuteNonQuery needs an open connection. Its row count is
                ' discarded, so statements matching no rows pass silently.
                cn.Open()
                cmd.ExecuteNonQuery()
            End Using
        End Sub
    End Class
End Namespace
