' Stand-in for the hospital's sign-in, which is not part of this page and cannot be had here.
' Sign-in puts the user's hospital code in Session("HoCode"); this module puts the code that the
' appSettings key HoCode names there when the session holds none. web.config registers it.
Public Class SignInStandIn
    Implements IHttpModule

    Public Sub Init(ByVal application As HttpApplication) Implements IHttpModule.Init
        AddHandler application.PostAcquireRequestState,
            Sub(sender As Object, e As EventArgs)
                Dim session As SessionState.HttpSessionState = application.Context.Session
                If session IsNot Nothing AndAlso session("HoCode") Is Nothing Then
                    session("HoCode") = ConfigurationManager.AppSettings("HoCode")
                End If
            End Sub
    End Sub

    Public Sub Dispose() Implements IHttpModule.Dispose
    End Sub

End Class
