' Lets Json.NET rebuild log4net Level objects from JSON; it only reads, and writing is left to the
' serializer's default handling.
Imports log4net.Core,Newtonsoft.Json
Imports Newtonsoft.Json.Linq

Friend Class JsonLog4netLevelConverter
    Inherits JsonConverter

    Public Overrides Function CanConvert(objectType As Type) As Boolean
        Return (objectType = GetType(Level))
    End Function

    Public Overrides Function ReadJson(reader As JsonReader, objectType As Type, existingValue As Object, serializer As JsonSerializer) As Object
        ' Reads the Name, Value and DisplayName properties of the JSON object and passes them to
        ' the Level constructor in value, name, display-name order.
        Dim jsonObject As JObject = JObject.Load(reader)

        Dim name = jsonObject.SelectToken("Name").ToObject(Of String)()
        Dim lvl = jsonObject.SelectToken("Value").ToObject(Of Integer)()
        Dim displayName = jsonObject.SelectToken("DisplayName").ToObject(Of String)()

        Return New Level(lvl, name, displayName)
    End Function

    Public Overrides ReadOnly Property CanWrite As Boolean
        Get
            ' Because CanWrite is False, Json.NET does not call WriteJson when serializing, so the
            ' throwing stub below is not reached.
            Return False
        End Get
    End Property

    Public Overrides Sub WriteJson(writer As JsonWriter, value As Object, serializer As JsonSerializer)
        Throw New NotImplementedException()
    End Sub


End Class
