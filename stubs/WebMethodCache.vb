' Stands in for ASP.NET's output cache of web method replies (<WebMethod(CacheDuration:=n)>), which Mono's
' System.Web leaves out: a SOAP reply is kept n seconds for each service, method and request body.
' Registered as an httpModule in the web.config of 004 and 009.
Public Class WebMethodCache
    Implements IHttpModule

    Public Sub Init(app As HttpApplication) Implements IHttpModule.Init
        AddHandler app.ResolveRequestCache, Sub(s, e) Resolve(app)
        AddHandler app.UpdateRequestCache, Sub(s, e) Update(app.Context)
    End Sub

    Public Sub Dispose() Implements IHttpModule.Dispose
    End Sub

    Private Shared Sub Resolve(app As HttpApplication)
        Dim c = app.Context, action = c.Request.Headers("SOAPAction")
        If action Is Nothing OrElse Not c.Request.FilePath.EndsWith(".asmx") Then Return
        action = action.Trim(""""c)
        Dim method = Compilation.BuildManager.GetCompiledType(c.Request.FilePath).GetMethod(action.Substring(action.LastIndexOf("/"c) + 1))
        Dim attr = If(method Is Nothing, Nothing, CType(Attribute.GetCustomAttribute(method, GetType(Services.WebMethodAttribute)), Services.WebMethodAttribute))
        If attr Is Nothing OrElse attr.CacheDuration <= 0 Then Return
        Dim key = "WebMethodCache " & c.Request.FilePath & " " & action & " " & New IO.StreamReader(c.Request.InputStream).ReadToEnd()
        c.Request.InputStream.Position = 0
        Dim reply = TryCast(c.Cache(key), Byte())
        If reply IsNot Nothing Then
            ' A cached reply is always sent as text/xml; charset=utf-8, whatever content type it
            ' first had, unlike ASP.NET's output cache, which replays the stored headers.
            c.Response.ContentType = "text/xml; charset=utf-8"
            c.Response.BinaryWrite(reply)
            app.CompleteRequest()
        Else
            Dim copy As New Tee(c.Response.Filter)
            c.Response.Filter = copy
            c.Items("WebMethodCache") = Tuple.Create(key, attr.CacheDuration, copy)
        End If
    End Sub

    Private Shared Sub Update(c As HttpContext)
        Dim entry = TryCast(c.Items("WebMethodCache"), Tuple(Of String, Integer, Tee))
        If entry IsNot Nothing AndAlso c.Response.StatusCode = 200 Then
            c.Cache.Insert(entry.Item1, entry.Item3.ToArray(), Nothing, Date.Now.AddSeconds(entry.Item2), Caching.Cache.NoSlidingExpiration)
        End If
    End Sub

    ' Passes the reply on and keeps a copy
    Private Class Tee
        Inherits IO.MemoryStream
        Private ReadOnly inner As IO.Stream

        Public Sub New(inner As IO.Stream)
            Me.inner = inner
        End Sub

        Public Overrides Sub Write(buffer() As Byte, offset As Integer, count As Integer)
            MyBase.Write(buffer, offset, count)
            inner.Write(buffer, offset, count)
        End Sub

        Public Overrides Sub Flush()
            inner.Flush()
        End Sub

        Public Overrides Sub Close()
            inner.Close()
            MyBase.Close()
        End Sub
    End Class
End Class
