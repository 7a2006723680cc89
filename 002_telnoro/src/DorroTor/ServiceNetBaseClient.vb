Option Strict Off
Option Explicit On

Namespace DorroTor

    ''' <summary>
    ''' WCF client of IServiceNetBase. Binding, address and security come from the endpoint named in
    ''' the constructor (app.config); only the operation the program calls is exposed, sent through
    ''' the channel with the action of the interface.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Partial Public Class ServiceNetBaseClient
        Inherits System.ServiceModel.ClientBase(Of IServiceNetBase)

        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub

        Public Function GetFakturyList() As FakturyListType
            Return MyBase.Channel.GetFakturyList
        End Function
    End Class
End Namespace
