Imports System.Configuration
Imports System.Net.Http
Imports System.Text
Imports Newtonsoft.Json.Linq

''' <summary>
''' Client of the cloud account service (base address: the appSetting CloudApiUrl): JSON over HTTP,
''' the account's API key in the X-Api-Key header. Every answer is a JSON object that may carry
''' "message", "apikey" and "platforms".
''' </summary>
Public Class CloudAPI
    ''' <summary>
    ''' One HttpClient is shared by every call of every instance rather than created per request.
    ''' </summary>
    Private Shared ReadOnly Client As New HttpClient()

    ''' <summary>
    ''' Register and Login send the same JSON body, {"email": ..., "password": ...}, and differ only
    ''' in the path.
    ''' </summary>
    Public Function Register(email As String, password As String) As Task(Of APIResult)
        Return Send(HttpMethod.Post, "register", New JObject From {{"email", email}, {"password", password}})
    End Function

    Public Function Login(email As String, password As String) As Task(Of APIResult)
        Return Send(HttpMethod.Post, "login", New JObject From {{"email", email}, {"password", password}})
    End Function

    ''' <summary>
    ''' A GET carries no body, so Send leaves request.Content unset when body is Nothing.
    ''' </summary>
    Public Function GetAllPlatforms() As Task(Of APIResult)
        Return Send(HttpMethod.Get, "platforms", Nothing)
    End Function

    Public Function AddPlatform(p As Platform) As Task(Of APIResult)
        Return Send(HttpMethod.Post, "platforms", ToJson(p))
    End Function

    Public Function UpdatePlatform(p As Platform) As Task(Of APIResult)
        ' The platform is addressed by its RemoteGuid in the path, which ToJson also sends as
        ' "guid".
        Return Send(HttpMethod.Put, "platforms/" & p.RemoteGuid.ToString(), ToJson(p))
    End Function

    Private Shared Async Function Send(method As HttpMethod, path As String, body As JObject) As Task(Of APIResult)
        ' The URL is a plain concatenation, so CloudApiUrl must end with a slash: a base ending in
        ' "api/" gives "api/register", while one ending in "api" gives "apiregister".
        Dim request As New HttpRequestMessage(method, ConfigurationManager.AppSettings("CloudApiUrl") & path)
        ' The key is read from Options at each call, so a changed key takes effect on the next
        ' request.
        request.Headers.Add("X-Api-Key", Options.Instance.CloudAPIKey)
        If body IsNot Nothing Then request.Content = New StringContent(body.ToString(), Encoding.UTF8, "application/json")
        Try
            Using response = Await Client.SendAsync(request)
                Dim text = Await response.Content.ReadAsStringAsync()
                ' A body that does not start with "{" after leading whitespace, such as a
                ' plain-text error page, is wrapped so that its whole text becomes Message.
                Dim answer = If(text.TrimStart().StartsWith("{"), JObject.Parse(text), New JObject From {{"message", text}})
                ' Result depends only on the HTTP status (2xx gives OK). A key absent from the
                ' answer gives Nothing for that field, and Platforms stays Nothing unless the
                ' answer has a "platforms" array, each element going through FromJson.
                Return New APIResult With {
                    .Result = If(response.IsSuccessStatusCode, EnumAPIResult.OK, EnumAPIResult.Error),
                    .Message = CStr(answer("message")),
                    .APIKey = CStr(answer("apikey")),
                    .Platforms = If(answer("platforms") Is Nothing, Nothing, answer("platforms").Select(AddressOf FromJson).ToList())}
            End Using
        Catch ex As HttpRequestException
            ' Only HttpRequestException, for example a failed connection, is turned into an Error
            ' result here; any other exception reaches the caller through the awaited task.
            Return New APIResult With {.Result = EnumAPIResult.Error, .Message = ex.Message}
        End Try
    End Function

    ''' <summary>
    ''' Colour goes out as a signed ARGB integer (opaque red is -65536), and keywords as a JSON
    ''' array of strings.
    ''' </summary>
    Private Shared Function ToJson(p As Platform) As JObject
        Return New JObject From {{"guid", p.RemoteGuid.ToString()}, {"usn", p.USN}, {"name", p.Name}, {"url", p.URL},
                                 {"keywords", New JArray(p.Keywords.ToArray())}, {"color", p.Color.ToArgb()}}
    End Function

    ''' <summary>
    ''' This reverses ToJson. Every key must be present: Guid.Parse throws on a missing or malformed
    ''' "guid", and the colour is rebuilt from the same ARGB integer.
    ''' </summary>
    Private Shared Function FromJson(j As JToken) As Platform
        Return New Platform(CStr(j("name")), CStr(j("url"))) With {.RemoteGuid = Guid.Parse(CStr(j("guid"))), .USN = CInt(j("usn")),
            .Keywords = j("keywords").Values(Of String)().ToList(), .Color = Color.FromArgb(CInt(j("color")))}
    End Function
End Class

''' <summary>
''' The answer of a CloudAPI call: Result and the server's Message, with what the call returns (APIKey
''' for register and login, Platforms for GetAllPlatforms).
''' </summary>
Public Class APIResult
    ''' <summary>
    ''' The values equal those of EnumAPIResult, so a cast between the two keeps its meaning; the
    ''' Result property itself is typed EnumAPIResult.
    ''' </summary>
    Public Enum Results
        Succes = EnumAPIResult.OK
        [Error] = EnumAPIResult.Error
    End Enum

    Public Property Result As EnumAPIResult
    Public Property Message As String
    ''' <summary>
    ''' Nothing unless the server's answer carries "apikey".
    ''' </summary>
    Public Property APIKey As String
    ''' <summary>
    ''' Nothing unless the answer carries a "platforms" array; an empty array gives an empty list.
    ''' </summary>
    Public Property Platforms As List(Of Platform)
End Class
