''' <summary>
''' Adds no state of its own, so a Catch for MinorException must come before any Catch for
''' Exception, or the general handler takes it first.
''' </summary>
Public Class MinorException
    Inherits Exception

	''' <summary>
	''' Initialisiert eine neue Instanz der <see cref="MinorException"></see>-Klasse.
	''' </summary>
	Public Sub New()
		MyBase.New()
	End Sub

	''' <summary>
	''' Initialisiert eine neue Instanz der <see cref="MinorException"></see>-Klasse
	''' mit einer angegebenen Fehlermeldung.
	''' </summary>
	''' <param name="message">Die an den Aufrufer gesendete Meldung, die den Fehler erklärt.</param>
	Public Sub New(ByVal message As String)
		MyBase.New(message)
	End Sub

	''' <summary>
	''' Initialisiert eine neue Instanz der <see cref="MinorException"></see>-Klasse
	''' mit einer angegebenen Fehlermeldung und einer Referenz auf die innere Ausnahme
	''' , die diese Ausnahme ausgelöst hat.
	''' </summary>
	''' <param name="message">Die Fehlermeldung, die die Ausnahme erklärt.</param>
	''' <param name="innerException">Die Ausnahme, die die aktuelle Ausnahme ausgelöst hat.Oder null, wenn keine innere Ausnahme angegeben ist.</param>
	Public Sub New(ByVal message As String, ByVal innerException As Exception)
		' innerException may be Nothing; it is passed through unchanged and appears as
		' InnerException.
		MyBase.New(message, innerException)
	End Sub

	''' <summary>
	''' Initialisiert eine neue Instanz der <see cref="MinorException"></see>-Klasse
	''' mit serialisierten Daten.
	''' </summary>
	''' <param name="info">Das <see cref="System.Runtime.Serialization.SerializationInfo">SerializationInfo</see>, das die zum Auslösen der Ausnahme erforderlichen serialisierten Objektdaten enthält.</param>
	''' <param name="context">Das <see cref="System.Runtime.Serialization.StreamingContext">StreamingContext</see>, das die Kontextinformationen zu der Quelle oder zum Ziel enthält.</param>
	Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
		' Used when the exception is deserialized; the base constructor restores message, inner
		' exception and the other Exception fields from info.
		MyBase.New(info, context)
	End Sub
End Class
