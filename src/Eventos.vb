Imports System.IO
Imports System.Xml.Serialization

''' <summary>
''' Kept as a parameterless, public-property class so XmlSerializer can read and write alerts;
''' the constructor with no arguments is the one it calls before filling properties.
''' </summary>
<Serializable()>
Public Class Eventos

    ''' <summary>
    ''' XmlSerializer cannot write a TimeSpan usefully, so the real value is skipped here and
    ''' goes out through HoraString instead.
    ''' </summary>
    <XmlIgnore()>
    Public Property Hora As TimeSpan
    <XmlElement("Hora")>
    Public Property HoraString As String
        Get
            ' XmlConvert writes an xs:duration text, so 08:30 is stored as PT8H30M.
            Return Xml.XmlConvert.ToString(Me.Hora)
        End Get
        Set(value As String)
            ' A malformed or hand-edited Hora element loads as midnight instead of aborting
            ' the whole deserialization.
            Try
                Me.Hora = Xml.XmlConvert.ToTimeSpan(value)
            Catch ex As FormatException
                Me.Hora = TimeSpan.Zero
            End Try
        End Set
    End Property

    Public Property Mensaje As String
    Public Property RutaSonido As String
    Public Property Activo As Boolean
    Public Property DiasSemana As List(Of DayOfWeek)

    ''' <summary>
    ''' A new alert starts active, at the current time of day, with no weekdays chosen.
    ''' </summary>
    Public Sub New()
        Me.DiasSemana = New List(Of DayOfWeek)
        Me.Mensaje = String.Empty
        Me.RutaSonido = String.Empty
        Me.Activo = True
        Me.Hora = DateTime.Now.TimeOfDay
    End Sub

    ' Constructor de copia: crea una nueva instancia a partir de un objeto existente
    Public Sub New(ByVal source As Eventos)
        ' Inicializa la lista para evitar que sea Nothing si source la tiene vacía
        Me.DiasSemana = New List(Of DayOfWeek)

        ' A Nothing source gives the same empty alert as the default constructor, except the
        ' time is midnight rather than now.
        If source IsNot Nothing Then
            Me.Hora = source.Hora
            Me.Mensaje = source.Mensaje
            Me.RutaSonido = source.RutaSonido
            Me.Activo = source.Activo
            ' Crea una NUEVA lista y copia los elementos de la original
            Me.DiasSemana.AddRange(source.DiasSemana)
        Else
            Me.Mensaje = String.Empty
            Me.RutaSonido = String.Empty
            Me.Activo = True
            Me.Hora = TimeSpan.Zero
        End If
    End Sub

    ''' <summary>
    ''' For 08:30 on Monday and Friday with sound C:\a\b.wav this yields "[08:30] msg (Sonido:
    ''' b.wav) - Días: lunes, viernes".
    ''' </summary>
    Public Overrides Function ToString() As String
        Dim diasStr = Me.ObtenerDiasComoCadenaLarga()
        Return $"[{Me.Hora.ToString("hh\:mm")}] {Me.Mensaje} (Sonido: {Path.GetFileName(Me.RutaSonido)}) - Días: {diasStr}"
    End Function
    Public Function ObtenerDiasComoCadenaCorta() As String
        If Me.DiasSemana Is Nothing OrElse Me.DiasSemana.Count = 0 Then Return "Ninguno"
        Dim shortDayNames As New List(Of String)
        ' Sorting uses the enum values, where Sunday is 0, so Sunday and Monday list as "Dom,
        ' Lun".
        For Each diaEnum As DayOfWeek In Me.DiasSemana.OrderBy(Function(d) d)
            Select Case diaEnum
                Case DayOfWeek.Monday : shortDayNames.Add("Lun")
                Case DayOfWeek.Tuesday : shortDayNames.Add("Mar")
                Case DayOfWeek.Wednesday : shortDayNames.Add("Mié")
                Case DayOfWeek.Thursday : shortDayNames.Add("Jue")
                Case DayOfWeek.Friday : shortDayNames.Add("Vie")
                Case DayOfWeek.Saturday : shortDayNames.Add("Sáb")
                Case DayOfWeek.Sunday : shortDayNames.Add("Dom")
            End Select
        Next
        Return String.Join(", ", shortDayNames)
    End Function

    Public Function ObtenerDiasComoCadenaLarga() As String
        If Me.DiasSemana Is Nothing OrElse Me.DiasSemana.Count = 0 Then Return "Ninguno"
        Dim longDayNames As New List(Of String)
        Dim culture As New Globalization.CultureInfo("es-ES")
        For Each dia In Me.DiasSemana.OrderBy(Function(d) d)
            longDayNames.Add(culture.DateTimeFormat.GetDayName(dia))
        Next
        ' The test follows the loop, so seven entries return the fixed phrase and the built
        ' names go unused.
        If Me.DiasSemana.Count = 7 Then Return "Todos los días"
        Return String.Join(", ", longDayNames)
    End Function

End Class
