' Arranca el sitio con el comando del README en un puerto propio y pone en su base las manos de las pruebas (desde 900000).
Public Class Sitio
    Implements IDisposable

    Public Const Puerto As Integer = 8190
    Private ReadOnly Raiz As String = AppDomain.CurrentDomain.BaseDirectory
    Private ReadOnly Servidor As Process

    Public Sub New()
        Do Until File.Exists(Path.Combine(Raiz, "start.sh"))
            Raiz = Path.GetDirectoryName(Raiz.TrimEnd("/"c))
        Loop
        Dim inicio As New ProcessStartInfo("bash", "start.sh " & Puerto) With {.WorkingDirectory = Raiz, .UseShellExecute = False, .RedirectStandardOutput = True}
        Servidor = Process.Start(inicio)
        Do Until Servidor.StandardOutput.ReadLine().StartsWith("Open ")
        Loop
        Borrar()
    End Sub

    ' Agrega las llamadas al final del remate de la mano; devuelve el rem_id de la ultima.
    Public Function Remate(ByVal Mano As Long, ByVal ParamArray Llamadas() As String) As Long
        Dim id As Long
        For Each llamada As String In Llamadas
            id = Ejecutar("INSERT INTO Remates (rem_Mano, rem_Texto, rem_PC) VALUES (@p0, @p1, 'N'); SELECT last_insert_rowid()", Mano, llamada)
        Next
        Return id
    End Function

    Public Sub Posible(ByVal Mano As Long, ByVal Llamada As String, ByVal Puntos As Integer)
        Ejecutar("INSERT INTO Posibles (pos_Mano, pos_Texto, pos_Puntos) VALUES (@p0, @p1, @p2)", Mano, Llamada, Puntos)
    End Sub

    Private Sub Borrar()
        Ejecutar("DELETE FROM Remates WHERE rem_Mano >= 900000; DELETE FROM Posibles WHERE pos_Mano >= 900000")
    End Sub

    Private Function Ejecutar(ByVal Sql As String, ByVal ParamArray Valores() As Object) As Object
        Using cn As New SqliteConnection("Data Source=" & Path.Combine(Raiz, "src", "App_Data", "Bridge.db")), cmd As New SqliteCommand(Sql, cn)
            For i As Integer = 0 To Valores.Length - 1
                cmd.Parameters.AddWithValue("@p" & i, Valores(i))
            Next
            cn.Open()
            Return cmd.ExecuteScalar()
        End Using
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Borrar()
        Process.Start("kill", "-TERM " & Servidor.Id).WaitForExit()
        Servidor.WaitForExit()
    End Sub
End Class

' La visita de un navegador: abre la pagina y luego envia su formulario con los campos ocultos, como lo hace un clic.
Public Class Pagina
    Private ReadOnly Cliente As New HttpClient(New HttpClientHandler With {.CookieContainer = New CookieContainer, .AllowAutoRedirect = False})
    Private ReadOnly Direccion As String
    Public Html As String

    Public Sub New(ByVal Mano As Long, ByVal Remate As Long, Optional ByVal Texto As String = "Problema 1")
        Direccion = "http://127.0.0.1:" & Sitio.Puerto & "/OpcionEdit.aspx?mano=" & Mano & "&texto=" & Uri.EscapeDataString(Texto) & "&remate=" & Remate
        Html = Cliente.GetStringAsync(Direccion).Result
    End Sub

    ' Clic en un ImageButton, con los campos dados como "nombre=valor" cambiados respecto del formulario.
    Public Sub Clic(ByVal Boton As String, ByVal ParamArray Cambios() As String)
        Html = Enviar(Cambios.Concat({Boton & ".x=5", Boton & ".y=5"})).Content.ReadAsStringAsync().Result
    End Sub

    Public Function Enviar(ByVal Cambios As IEnumerable(Of String)) As HttpResponseMessage
        Dim campos As New Dictionary(Of String, String)
        For Each input As Match In Regex.Matches(Html, "<input [^>]*>")
            Dim tipo As String = Atributo(input.Value, "type")
            If tipo = "hidden" OrElse tipo = "text" OrElse (tipo = "radio" AndAlso input.Value.Contains("checked=")) Then
                campos(Atributo(input.Value, "name")) = Atributo(input.Value, "value")
            End If
        Next
        For Each cambio As String In Cambios
            Dim partes() As String = cambio.Split({"="c}, 2)
            campos(partes(0)) = partes(1)
        Next
        Return Cliente.PostAsync(Direccion, New FormUrlEncodedContent(campos)).Result
    End Function

    ' Las llamadas que ofrece la pagina, por el nombre de sus botones sin "ibu_".
    Public Function Llamadas() As String
        Return String.Join(" ", From m As Match In Regex.Matches(Html, "<input type=""image"" name=""ibu_(\w+)""") Let c = m.Groups(1).Value Where Not c.StartsWith("Logo") Select c)
    End Function

    Public Function Opciones() As String()
        Return (From m As Match In Regex.Matches(Html, "<label for=""rab_Opciones_\d+"">([^<]*)<") Select WebUtility.HtmlDecode(m.Groups(1).Value)).ToArray()
    End Function

    ' El valor de la opcion guardada con esa llamada, como lo envia rab_Opciones.
    Public Function Opcion(ByVal Llamada As String) As String
        Return Regex.Match(Html, "name=""rab_Opciones"" value=""(" & Llamada & "-\d+)""").Groups(1).Value
    End Function

    Public Function Mensaje() As String
        Return WebUtility.HtmlDecode(Regex.Match(Html, "id=""lbl_Mensaje""[^>]*>([^<]*)<").Groups(1).Value)
    End Function

    Private Shared Function Atributo(ByVal Etiqueta As String, ByVal Nombre As String) As String
        Return WebUtility.HtmlDecode(Regex.Match(Etiqueta, " " & Nombre & "=""([^""]*)""").Groups(1).Value)
    End Function
End Class
