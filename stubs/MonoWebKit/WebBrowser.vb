' Stands in for the WebBrowser engine (Mono's libgluezilla/gecko engine, which Debian does not ship,
' so Mono's WebBrowser does nothing: Navigate returns and DocumentCompleted never fires). With
' MONO_BROWSER_ENGINE=webkit, Mono.WebBrowser.Manager loads the assembly "mono-webkit", creates
' Mono.WebKit.WebBrowser and casts it to IWebBrowser. IWebBrowser has an event whose handler gives a
' value (CreateNewWindow), which a VB class cannot implement, so creating this class gives a proxy
' that answers as IWebBrowser and hands every call to a BrowserEngine by the member's name.
Namespace Mono.WebKit

    <EngineProxy>
    Public Class WebBrowser
        Inherits ContextBoundObject
    End Class

    <AttributeUsage(AttributeTargets.Class)>
    Friend Class EngineProxyAttribute
        Inherits ProxyAttribute

        Public Overrides Function CreateInstance(ByVal serverType As Type) As MarshalByRefObject
            Return CType(New EngineProxy(serverType).GetTransparentProxy(), MarshalByRefObject)
        End Function
    End Class

    Friend Class EngineProxy
        Inherits RealProxy
        Implements IRemotingTypeInfo

        Private ReadOnly engine As New BrowserEngine()
        Private proxyTypeName As String

        Public Sub New(ByVal serverType As Type)
            MyBase.New(serverType)
            proxyTypeName = serverType.AssemblyQualifiedName
        End Sub

        Public Property TypeName As String Implements IRemotingTypeInfo.TypeName
            Get
                Return proxyTypeName
            End Get
            Set(ByVal value As String)
                proxyTypeName = value
            End Set
        End Property

        Public Function CanCastTo(ByVal fromType As Type, ByVal target As Object) As Boolean Implements IRemotingTypeInfo.CanCastTo
            Return fromType.IsAssignableFrom(GetType(IWebBrowser)) OrElse fromType.IsAssignableFrom(GetType(WebBrowser))
        End Function

        Public Overrides Function Invoke(ByVal message As IMessage) As IMessage
            Dim methodCall As IMethodCallMessage = CType(message, IMethodCallMessage)
            If TypeOf message Is IConstructionCallMessage Then
                Return EnterpriseServicesHelper.CreateConstructionReturnMessage(CType(message, IConstructionCallMessage), CType(GetTransparentProxy(), MarshalByRefObject))
            End If
            If methodCall.MethodBase.IsConstructor Then Return New ReturnMessage(Nothing, Nothing, 0, methodCall.LogicalCallContext, methodCall)
            Dim parameterTypes As New List(Of Type)
            For Each parameter As ParameterInfo In methodCall.MethodBase.GetParameters()
                parameterTypes.Add(parameter.ParameterType)
            Next
            Dim method As MethodInfo = GetType(BrowserEngine).GetMethod(methodCall.MethodName, parameterTypes.ToArray())
            If method Is Nothing Then Return New ReturnMessage(New NotSupportedException(methodCall.MethodName), methodCall)
            Try
                Return New ReturnMessage(method.Invoke(engine, methodCall.Args), Nothing, 0, methodCall.LogicalCallContext, methodCall)
            Catch ex As TargetInvocationException
                Return New ReturnMessage(ex.InnerException, methodCall)
            End Try
        End Function
    End Class

End Namespace
