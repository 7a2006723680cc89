' Declares the contract for a remote document service over Windows Communication Foundation (WCF),
' and a client class that implements it by handing each call to the channel supplied by
' ClientBase. A call goes from the client method to MyBase.Channel. It is sent as a message tagged
' with that operation's Action string, and the reply is read back into the return value or ByRef
' arguments. Every operation except DirectorySignerGetTimeStamp takes login and password as
' ordinary arguments, so the class keeps no session state of its own. Callers construct a client,
' make calls, then close or abort it through ClientBase.
Namespace GM24
    
    ''' <summary>
    ''' ConfigurationName is the key that an endpoint's contract attribute in the application
    ''' configuration must match. The constructors that take only an endpoint name, or no arguments,
    ''' find their endpoint this way, so renaming it breaks their configuration lookup.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute(Namespace:="http://greenmail24.pl/GM24IntegrationService", ConfigurationName:="GM24.IGM24IntegrationService")>  _
    Public Interface IGM24IntegrationService
        
        ''' <summary>
        ''' The service dispatches on the Action string and the client matches replies by
        ''' ReplyAction, so both must stay identical to the server's. Parameter names become message
        ''' element names, so renaming a parameter changes what goes on the wire. The result arrives
        ''' as one String, and this contract defines no typed shape for it.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://greenmail24.pl/GM24IntegrationService/IGM24IntegrationService/Generate", ReplyAction:="http://greenmail24.pl/GM24IntegrationService/IGM24IntegrationService/GenerateResponse")>  _
        Function Generate(ByVal login As String, ByVal password As String, ByVal templateName As String, ByVal folderName As String, ByVal xml As String, ByVal encrypt As Boolean) As String
        
        ''' <summary>
        ''' sendingDate is Nullable(Of Date), so a caller can pass Nothing instead of a concrete
        ''' date, and Nothing is serialized as a missing value rather than a default date.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://greenmail24.pl/GM24IntegrationService/IGM24IntegrationService/Send", ReplyAction:="http://greenmail24.pl/GM24IntegrationService/IGM24IntegrationService/SendResponse")>  _
        Function Send(ByVal login As String, ByVal password As String, ByVal folderName As String, ByVal deliveryMethodCode As String, ByVal sendingDate As System.Nullable(Of Date), ByVal sendXml As Boolean) As String
        
        ''' <summary>
        ''' The parameters are Generate's six followed by Send's delivery arguments, with folderName
        ''' passed once. Both steps therefore happen in a single round trip with one set of
        ''' credentials.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://greenmail24.pl/GM24IntegrationService/IGM24IntegrationService/GenerateAndSend", ReplyAction:="http://greenmail24.pl/GM24IntegrationService/IGM24IntegrationService/GenerateAndSendResponse")>  _
        Function GenerateAndSend(ByVal login As String, ByVal password As String, ByVal templateName As String, ByVal folderName As String, ByVal xml As String, ByVal encrypt As Boolean, ByVal deliveryMethodCode As String, ByVal sendingDate As System.Nullable(Of Date), ByVal sendXml As Boolean) As String
        
        ''' <summary>
        ''' The Action string is split with &amp; only to shorten the line, and the concatenated
        ''' value is what gets sent. The whole file array goes inline in the message, so large files
        ''' are bounded by the binding's message size limits. [date] is bracketed because Date is a
        ''' Visual Basic keyword.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://greenmail24.pl/GM24IntegrationService/IGM24IntegrationService/ImportDocument", ReplyAction:="http://greenmail24.pl/GM24IntegrationService/IGM24IntegrationService/ImportDocumentR"& _ 
            "esponse")>  _
        Function ImportDocument(ByVal login As String, ByVal password As String, ByVal templateName As String, ByVal folderName As String, ByVal name As String, ByVal sourceID As String, ByVal [date] As System.Nullable(Of Date), ByVal author As String, ByVal amount As System.Nullable(Of Decimal), ByVal dueDate As System.Nullable(Of Date), ByVal recipientEmail As String, ByVal recipientName As String, ByVal recipientAddress As String, ByVal senderEmail As String, ByVal senderName As String, ByVal senderAddress As String, ByVal file() As Byte, ByVal fileExtension As String, ByVal isSigned As Boolean, ByVal isTimestamped As Boolean) As String
        
        ''' <summary>
        ''' The parameter list is ImportDocument's twenty followed by deliveryMethodCode and
        ''' sendingDate, the same pairing Send uses.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://greenmail24.pl/GM24IntegrationService/IGM24IntegrationService/ImportAndSend", ReplyAction:="http://greenmail24.pl/GM24IntegrationService/IGM24IntegrationService/ImportAndSendRes"& _ 
            "ponse")>  _
        Function ImportAndSend(ByVal login As String, ByVal password As String, ByVal templateName As String, ByVal folderName As String, ByVal name As String, ByVal sourceID As String, ByVal [date] As System.Nullable(Of Date), ByVal author As String, ByVal amount As System.Nullable(Of Decimal), ByVal dueDate As System.Nullable(Of Date), ByVal recipientEmail As String, ByVal recipientName As String, ByVal recipientAddress As String, ByVal senderEmail As String, ByVal senderName As String, ByVal senderAddress As String, ByVal file() As Byte, ByVal fileExtension As String, ByVal isSigned As Boolean, ByVal isTimestamped As Boolean, ByVal deliveryMethodCode As String, ByVal sendingDate As System.Nullable(Of Date)) As String
        
        ''' <summary>
        ''' The date filters come in From/To pairs, each Nullable, so any bound can be left Nothing.
        ''' includeFile controls whether document content is asked for in the returned string.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://greenmail24.pl/GM24IntegrationService/IGM24IntegrationService/GetSentDocuments", ReplyAction:="http://greenmail24.pl/GM24IntegrationService/IGM24IntegrationService/GetSentDocumentsResp"& _ 
            "onse")>  _
        Function GetSentDocuments(ByVal login As String, ByVal password As String, ByVal name As String, ByVal sourceID As String, ByVal statusCode As String, ByVal docDateFrom As System.Nullable(Of Date), ByVal docDateTo As System.Nullable(Of Date), ByVal sendingDateFrom As System.Nullable(Of Date), ByVal sendingDateTo As System.Nullable(Of Date), ByVal statusChangedFrom As System.Nullable(Of Date), ByVal statusChangedTo As System.Nullable(Of Date), ByVal includeFile As Boolean) As String
        
        ''' <summary>
        ''' Takes the same filters as GetSentDocuments but has no includeFile flag.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://greenmail24.pl/GM24IntegrationService/IGM24IntegrationService/GetSentDocumentsStatus", ReplyAction:="http://greenmail24.pl/GM24IntegrationService/IGM24IntegrationService/GetSentDocumentsStat"& _ 
            "usResponse")>  _
        Function GetSentDocumentsStatus(ByVal login As String, ByVal password As String, ByVal name As String, ByVal sourceID As String, ByVal statusCode As String, ByVal docDateFrom As System.Nullable(Of Date), ByVal docDateTo As System.Nullable(Of Date), ByVal sendingDateFrom As System.Nullable(Of Date), ByVal sendingDateTo As System.Nullable(Of Date), ByVal statusChangedFrom As System.Nullable(Of Date), ByVal statusChangedTo As System.Nullable(Of Date)) As String
        
        ''' <summary>
        ''' Unlike the sent-document queries it has no sourceID filter, and it adds includeXml
        ''' alongside includeFile.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://greenmail24.pl/GM24IntegrationService/IGM24IntegrationService/GetReceivedDocuments", ReplyAction:="http://greenmail24.pl/GM24IntegrationService/IGM24IntegrationService/GetReceivedDocumentsR"& _ 
            "esponse")>  _
        Function GetReceivedDocuments(ByVal login As String, ByVal password As String, ByVal name As String, ByVal statusCode As String, ByVal docDateFrom As System.Nullable(Of Date), ByVal docDateTo As System.Nullable(Of Date), ByVal sendingDateFrom As System.Nullable(Of Date), ByVal sendingDateTo As System.Nullable(Of Date), ByVal statusChangedFrom As System.Nullable(Of Date), ByVal statusChangedTo As System.Nullable(Of Date), ByVal includeFile As Boolean, ByVal includeXml As Boolean) As String
        
        ''' <summary>
        ''' A Sub with no return value, but IsOneWay is not set, so it is still request/reply. The
        ''' caller waits for the reply, and a service fault still surfaces as an exception.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://greenmail24.pl/GM24IntegrationService/IGM24IntegrationService/SetRecipientAccessCode", ReplyAction:="http://greenmail24.pl/GM24IntegrationService/IGM24IntegrationService/SetRecipientAccessCo"& _ 
            "deResponse")>  _
        Sub SetRecipientAccessCode(ByVal login As String, ByVal password As String, ByVal recipientEmail As String, ByVal newAccessCode As String)
        
        ''' <summary>
        ''' The ByRef parameters are in/out message parts: whatever the caller passes is sent, and
        ''' the values in the reply overwrite the caller's variables. MessageParameterAttribute
        ''' names the returned element TimeStampAuthority, so the String result is read from that
        ''' element rather than one named after the operation.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://greenmail24.pl/GM24IntegrationService/IGM24IntegrationService/GetTimeStampConfig", ReplyAction:="http://greenmail24.pl/GM24IntegrationService/IGM24IntegrationService/GetTimeStampConfigRes"& _ 
            "ponse")>  _
        Function GetTimeStampConfig(ByRef TimeStampCertStore() As Byte, ByRef TimeStampCertStorePassword As String, ByRef TimeStampLogin As String, ByRef TimeStampPwd As String, ByVal login As String, ByVal password As String) As <System.ServiceModel.MessageParameterAttribute(Name:="TimeStampAuthority")> String
        
        ''' <summary>
        ''' The reply element is named allowed by MessageParameterAttribute, and its content is
        ''' returned to the caller as a String.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://greenmail24.pl/GM24IntegrationService/IGM24IntegrationService/DirectorySignerLogin", ReplyAction:="http://greenmail24.pl/GM24IntegrationService/IGM24IntegrationService/DirectorySignerLoginR"& _ 
            "esponse")>  _
        Function DirectorySignerLogin(ByVal login As String, ByVal password As String) As <System.ServiceModel.MessageParameterAttribute(Name:="allowed")> String
        
        ''' <summary>
        ''' The only operation without login and password arguments; the byte array goes out as is.
        ''' The reply element is named ts.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://greenmail24.pl/GM24IntegrationService/IGM24IntegrationService/DirectorySignerGetTimeStamp", ReplyAction:="http://greenmail24.pl/GM24IntegrationService/IGM24IntegrationService/DirectorySignerGetTimeSt"& _ 
            "ampResponse")>  _
        Function DirectorySignerGetTimeStamp(ByVal data() As Byte) As <System.ServiceModel.MessageParameterAttribute(Name:="ts")> Byte()
    End Interface
    
    '''<summary>
    '''A Windows Communication Foundation (WCF) client for calling the service operations.
    '''</summary>
    <System.Diagnostics.DebuggerStepThrough(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Class GM24IntegrationServiceClient
        Inherits System.ServiceModel.ClientBase(Of telnoro.GM24.IGM24IntegrationService)
        Implements telnoro.GM24.IGM24IntegrationService
        
        ''' <summary>
        ''' Uses the configured endpoint for this contract. ClientBase throws if the configuration
        ''' has no such endpoint, or more than one.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Picks the endpoint element by its name attribute when several are configured for this
        ''' contract.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub
        
        ''' <summary>
        ''' Takes binding and behaviors from the named configuration element but replaces its
        ''' address with remoteAddress.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Same as the string overload, but the caller can pass an EndpointAddress that already
        ''' carries identity or headers.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Builds the client entirely in code, so no configuration entry is needed for this
        ''' contract.
        ''' </summary>
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' MyBase.Channel is created and opened on first use by ClientBase. A communication error
        ''' or timeout during the call leaves the channel faulted, and the client then has to be
        ''' aborted and replaced rather than reused.
        ''' </summary>
        Public Function Generate(ByVal login As String, ByVal password As String, ByVal templateName As String, ByVal folderName As String, ByVal xml As String, ByVal encrypt As Boolean) As String Implements telnoro.GM24.IGM24IntegrationService.Generate
            Return MyBase.Channel.Generate(login, password, templateName, folderName, xml, encrypt)
        End Function
        
        ''' <summary>
        ''' Forwards the arguments unchanged, including a Nothing sendingDate.
        ''' </summary>
        Public Function Send(ByVal login As String, ByVal password As String, ByVal folderName As String, ByVal deliveryMethodCode As String, ByVal sendingDate As System.Nullable(Of Date), ByVal sendXml As Boolean) As String Implements telnoro.GM24.IGM24IntegrationService.Send
            Return MyBase.Channel.Send(login, password, folderName, deliveryMethodCode, sendingDate, sendXml)
        End Function
        
        ''' <summary>
        ''' Passes all nine arguments in contract order in one call, so Generate and Send are not
        ''' called separately here.
        ''' </summary>
        Public Function GenerateAndSend(ByVal login As String, ByVal password As String, ByVal templateName As String, ByVal folderName As String, ByVal xml As String, ByVal encrypt As Boolean, ByVal deliveryMethodCode As String, ByVal sendingDate As System.Nullable(Of Date), ByVal sendXml As Boolean) As String Implements telnoro.GM24.IGM24IntegrationService.GenerateAndSend
            Return MyBase.Channel.GenerateAndSend(login, password, templateName, folderName, xml, encrypt, deliveryMethodCode, sendingDate, sendXml)
        End Function
        
        ''' <summary>
        ''' The byte array is handed to the channel without copying or checking, so its size and
        ''' content reach the serializer as given.
        ''' </summary>
        Public Function ImportDocument(ByVal login As String, ByVal password As String, ByVal templateName As String, ByVal folderName As String, ByVal name As String, ByVal sourceID As String, ByVal [date] As System.Nullable(Of Date), ByVal author As String, ByVal amount As System.Nullable(Of Decimal), ByVal dueDate As System.Nullable(Of Date), ByVal recipientEmail As String, ByVal recipientName As String, ByVal recipientAddress As String, ByVal senderEmail As String, ByVal senderName As String, ByVal senderAddress As String, ByVal file() As Byte, ByVal fileExtension As String, ByVal isSigned As Boolean, ByVal isTimestamped As Boolean) As String Implements telnoro.GM24.IGM24IntegrationService.ImportDocument
            Return MyBase.Channel.ImportDocument(login, password, templateName, folderName, name, sourceID, [date], author, amount, dueDate, recipientEmail, recipientName, recipientAddress, senderEmail, senderName, senderAddress, file, fileExtension, isSigned, isTimestamped)
        End Function
        
        ''' <summary>
        ''' Forwards the same arguments as ImportDocument plus the two delivery arguments, all in
        ''' contract order.
        ''' </summary>
        Public Function ImportAndSend(ByVal login As String, ByVal password As String, ByVal templateName As String, ByVal folderName As String, ByVal name As String, ByVal sourceID As String, ByVal [date] As System.Nullable(Of Date), ByVal author As String, ByVal amount As System.Nullable(Of Decimal), ByVal dueDate As System.Nullable(Of Date), ByVal recipientEmail As String, ByVal recipientName As String, ByVal recipientAddress As String, ByVal senderEmail As String, ByVal senderName As String, ByVal senderAddress As String, ByVal file() As Byte, ByVal fileExtension As String, ByVal isSigned As Boolean, ByVal isTimestamped As Boolean, ByVal deliveryMethodCode As String, ByVal sendingDate As System.Nullable(Of Date)) As String Implements telnoro.GM24.IGM24IntegrationService.ImportAndSend
            Return MyBase.Channel.ImportAndSend(login, password, templateName, folderName, name, sourceID, [date], author, amount, dueDate, recipientEmail, recipientName, recipientAddress, senderEmail, senderName, senderAddress, file, fileExtension, isSigned, isTimestamped, deliveryMethodCode, sendingDate)
        End Function
        
        ''' <summary>
        ''' Forwards every filter as received, so which Nothing bounds are ignored is decided by the
        ''' service, not here.
        ''' </summary>
        Public Function GetSentDocuments(ByVal login As String, ByVal password As String, ByVal name As String, ByVal sourceID As String, ByVal statusCode As String, ByVal docDateFrom As System.Nullable(Of Date), ByVal docDateTo As System.Nullable(Of Date), ByVal sendingDateFrom As System.Nullable(Of Date), ByVal sendingDateTo As System.Nullable(Of Date), ByVal statusChangedFrom As System.Nullable(Of Date), ByVal statusChangedTo As System.Nullable(Of Date), ByVal includeFile As Boolean) As String Implements telnoro.GM24.IGM24IntegrationService.GetSentDocuments
            Return MyBase.Channel.GetSentDocuments(login, password, name, sourceID, statusCode, docDateFrom, docDateTo, sendingDateFrom, sendingDateTo, statusChangedFrom, statusChangedTo, includeFile)
        End Function
        
        ''' <summary>
        ''' Forwards the eleven status-query arguments directly.
        ''' </summary>
        Public Function GetSentDocumentsStatus(ByVal login As String, ByVal password As String, ByVal name As String, ByVal sourceID As String, ByVal statusCode As String, ByVal docDateFrom As System.Nullable(Of Date), ByVal docDateTo As System.Nullable(Of Date), ByVal sendingDateFrom As System.Nullable(Of Date), ByVal sendingDateTo As System.Nullable(Of Date), ByVal statusChangedFrom As System.Nullable(Of Date), ByVal statusChangedTo As System.Nullable(Of Date)) As String Implements telnoro.GM24.IGM24IntegrationService.GetSentDocumentsStatus
            Return MyBase.Channel.GetSentDocumentsStatus(login, password, name, sourceID, statusCode, docDateFrom, docDateTo, sendingDateFrom, sendingDateTo, statusChangedFrom, statusChangedTo)
        End Function
        
        ''' <summary>
        ''' Both include flags are forwarded as is, so each call sets independently whether file and
        ''' XML content are requested.
        ''' </summary>
        Public Function GetReceivedDocuments(ByVal login As String, ByVal password As String, ByVal name As String, ByVal statusCode As String, ByVal docDateFrom As System.Nullable(Of Date), ByVal docDateTo As System.Nullable(Of Date), ByVal sendingDateFrom As System.Nullable(Of Date), ByVal sendingDateTo As System.Nullable(Of Date), ByVal statusChangedFrom As System.Nullable(Of Date), ByVal statusChangedTo As System.Nullable(Of Date), ByVal includeFile As Boolean, ByVal includeXml As Boolean) As String Implements telnoro.GM24.IGM24IntegrationService.GetReceivedDocuments
            Return MyBase.Channel.GetReceivedDocuments(login, password, name, statusCode, docDateFrom, docDateTo, sendingDateFrom, sendingDateTo, statusChangedFrom, statusChangedTo, includeFile, includeXml)
        End Function
        
        ''' <summary>
        ''' Returns only after the reply arrives, because the operation is request/reply despite
        ''' having no result.
        ''' </summary>
        Public Sub SetRecipientAccessCode(ByVal login As String, ByVal password As String, ByVal recipientEmail As String, ByVal newAccessCode As String) Implements telnoro.GM24.IGM24IntegrationService.SetRecipientAccessCode
            MyBase.Channel.SetRecipientAccessCode(login, password, recipientEmail, newAccessCode)
        End Sub
        
        ''' <summary>
        ''' The caller's ByRef variables are passed straight through to the channel, so the values
        ''' from the reply land in them when this method returns.
        ''' </summary>
        Public Function GetTimeStampConfig(ByRef TimeStampCertStore() As Byte, ByRef TimeStampCertStorePassword As String, ByRef TimeStampLogin As String, ByRef TimeStampPwd As String, ByVal login As String, ByVal password As String) As String Implements telnoro.GM24.IGM24IntegrationService.GetTimeStampConfig
            Return MyBase.Channel.GetTimeStampConfig(TimeStampCertStore, TimeStampCertStorePassword, TimeStampLogin, TimeStampPwd, login, password)
        End Function
        
        ''' <summary>
        ''' Returns the content of the allowed element as a String.
        ''' </summary>
        Public Function DirectorySignerLogin(ByVal login As String, ByVal password As String) As String Implements telnoro.GM24.IGM24IntegrationService.DirectorySignerLogin
            Return MyBase.Channel.DirectorySignerLogin(login, password)
        End Function
        
        ''' <summary>
        ''' Sends no credentials, and the returned byte array is the content of the ts reply
        ''' element.
        ''' </summary>
        Public Function DirectorySignerGetTimeStamp(ByVal data() As Byte) As Byte() Implements telnoro.GM24.IGM24IntegrationService.DirectorySignerGetTimeStamp
            Return MyBase.Channel.DirectorySignerGetTimeStamp(data)
        End Function
    End Class
End Namespace
