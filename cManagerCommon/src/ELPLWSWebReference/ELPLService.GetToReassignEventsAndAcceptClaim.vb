' Part of a SOAP client proxy that declares completion events for asynchronous operations and
' sends the acceptClaim request. The synchronous call blocks on Invoke and casts the reply, while
' the asynchronous form forwards to the overload that also takes a user-state object.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace ELPLWSWebReference
    
    Partial Public Class ELPLService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Completion events for asynchronous operations; each handler gets the outcome through the
        ''' event's own delegate type.
        ''' </summary>
        Public Event getNotificationsListCompleted As getNotificationsListCompletedEventHandler
        
        Public Event getOrganisationCompleted As getOrganisationCompletedEventHandler
        
        Public Event getPrintableDocumentCompleted As getPrintableDocumentCompletedEventHandler
        
        Public Event getPrintableDocumentsListCompleted As getPrintableDocumentsListCompletedEventHandler
        
        Public Event getSystemProcessVersionCompleted As getSystemProcessVersionCompletedEventHandler
        
        Public Event lockClaimCompleted As lockClaimCompletedEventHandler
        
        Public Event reassignToAnotherCMCompleted As reassignToAnotherCMCompletedEventHandler
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function acceptClaim(<System.Xml.Serialization.XmlElementAttribute("acceptClaim", Namespace:="http://wstk.elpl.crif.com/")> ByVal acceptClaim1 As acceptClaim) As <System.Xml.Serialization.XmlElementAttribute("acceptClaimResponse", Namespace:="http://wstk.elpl.crif.com/")> acceptClaimResponse
            ' With bare parameter style the argument becomes the SOAP body element; Invoke sends
            ' it and blocks until the reply arrives, returning one array element per return value,
            ' so index 0 holds the response.
            Dim results() As Object = Me.Invoke("acceptClaim", New Object() {acceptClaim1})
            Return CType(results(0),acceptClaimResponse)
        End Function
        
        Public Overloads Sub acceptClaimAsync(ByVal acceptClaim1 As acceptClaim)
            ' Passing Nothing as user state leaves no value in the completion handler to tell
            ' concurrent acceptClaim calls apart.
            Me.acceptClaimAsync(acceptClaim1, Nothing)
        End Sub
        
    End Class
    
End Namespace
