Namespace Bridge
    Public Class cls_Funciones

        ' Fecha de cierre del sitio: True cuando hoy ya paso la fecha (aaaa-mm-dd) que Web.config guarda en MiFecha.
        Public ReadOnly Property MiFecha As Boolean
            Get
                Dim fecha As String = ConfigurationManager.AppSettings("MiFecha")
                Return fecha <> "" AndAlso Date.Today > CDate(fecha)
            End Get
        End Property
    End Class
End Namespace
