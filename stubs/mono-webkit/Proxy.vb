' Stand-in for the Windows browser engine (Internet Explorer) under Mono's WebBrowser, built on AngleSharp.
' Mono creates the engine with Assembly.CreateInstance("Mono.WebKit.WebBrowser") and casts it to
' IWebBrowser. Visual Basic cannot declare IWebBrowser.CreateNewWindow (its delegate returns Boolean), so
' WebBrowser is a context-bound class whose ProxyAttribute hands back a transparent proxy: it answers the
' cast to IWebBrowser and forwards every call to the Engine member of the same name and parameters.
Namespace Global.Mono.WebKit

    <EngineProxy>
    Public Class WebBrowser
        Inherits ContextBoundObject
    End Class

    <AttributeUsage(AttributeTargets.Class)>
    Friend Class EngineProxyAttribute
        Inherits System.Runtime.Remoting.Proxies.ProxyAttribute

        Public Overrides Function CreateInstance(serverType As Type) As MarshalByRefObject
            Return CType(New EngineProxy().GetTransparentProxy(), MarshalByRefObject)
        End Function
    End Class

    Friend Class EngineProxy
        Inherits System.Runtime.Remoting.Proxies.RealProxy
        Implements System.Runtime.Remoting.IRemotingTypeInfo

        Private ReadOnly Target As New Engine()

        Sub New()
            MyBase.New(GetType(WebBrowser))
        End Sub

        Public Overrides Function Invoke(msg As System.Runtime.Remoting.Messaging.IMessage) As System.Runtime.Remoting.Messaging.IMessage
            Dim c = CType(msg, System.Runtime.Remoting.Messaging.IMethodCallMessage)
            If TypeOf msg Is System.Runtime.Remoting.Activation.IConstructionCallMessage Then
                Return System.Runtime.Remoting.Services.EnterpriseServicesHelper.CreateConstructionReturnMessage(
                    CType(msg, System.Runtime.Remoting.Activation.IConstructionCallMessage), CType(GetTransparentProxy(), MarshalByRefObject))
            End If
            Dim args = c.Args
            Dim result As Object = Nothing
            Try
                Dim types = c.MethodBase.GetParameters().Select(Function(p) p.ParameterType).ToArray()
                Dim m = GetType(Engine).GetMethod(c.MethodName, types)
                If m IsNot Nothing Then
                    result = m.Invoke(Target, args)
                ElseIf c.MethodName = "Equals" Then
                    result = args(0) Is GetTransparentProxy()
                ElseIf c.MethodName = "GetHashCode" Then
                    result = Target.GetHashCode()
                End If
            Catch ex As System.Reflection.TargetInvocationException
                Return New System.Runtime.Remoting.Messaging.ReturnMessage(ex.InnerException, c)
            End Try
            Return New System.Runtime.Remoting.Messaging.ReturnMessage(result, args, args.Length, c.LogicalCallContext, c)
        End Function

        Public Function CanCastTo(fromType As Type, o As Object) As Boolean Implements System.Runtime.Remoting.IRemotingTypeInfo.CanCastTo
            Return fromType Is GetType(IWebBrowser) OrElse fromType.IsAssignableFrom(GetType(WebBrowser))
        End Function

        Public Property TypeName As String = GetType(WebBrowser).FullName Implements System.Runtime.Remoting.IRemotingTypeInfo.TypeName
    End Class

End Namespace
