' Provides a typed SOAP client for a remote daily-information web service, with one proxy method
' per remote operation. Each operation has three forms: a blocking call, and a Begin/End pair for
' asynchronous use. All three pass the operation name and a positional argument array to the
' inherited Invoke, BeginInvoke and EndInvoke. Those base methods send a document/literal wrapped
' SOAP request over HTTP to the address set in the constructor. The reply comes back as an object
' array, and its first element is cast to the declared return type: a raw XmlNode, a DataSet, a
' Date or a String. The only state shared between calls lives in the base class (Url, timeout,
' credentials), so set it before issuing a call, and finish every Begin call with the End method
' of the same operation.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace DailyInfo
    
    ''' <summary>
    ''' DebuggerStepThrough makes the debugger step over these proxy members instead of into them.
    ''' DesignerCategory "code" makes the IDE open the class as plain code rather than in a
    ''' component designer. The binding name and XML namespace set here are repeated in every method
    ''' attribute below as the request and response namespace, so all of them must stay in step for
    ''' the request elements to keep their namespace.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="DailyInfoSoap", [Namespace]:="http://web.cbr.ru/")>  _
    Public Class DailyInfo
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Builds the proxy with the base-class defaults and a fixed endpoint address. Timeout,
        ''' credentials and proxy-server settings keep their inherited defaults until the caller
        ''' sets them on the instance.
        ''' </summary>
        Public Sub New()
            MyBase.New
            ' Url is an ordinary inherited property, so a caller can point the same proxy at
            ' another host after construction. Invoke reads Url each time it creates a request, so
            ' changing it affects only calls started afterwards.
            Me.Url = "http://www.cbr.ru/DailyInfoWebServ/DailyInfo.asmx"
        End Sub
        
        ''' <summary>
        ''' The first argument is the SOAPAction header sent with every SaldoXML request. Literal
        ''' use with Wrapped style writes both Date parameters as child elements of one wrapper
        ''' element named after the operation, in the request namespace, and reads the reply from a
        ''' matching wrapper in the response namespace. Only the blocking method carries this
        ''' attribute; BeginSaldoXML and EndSaldoXML reach the same metadata through the operation
        ''' name they pass.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://web.cbr.ru/SaldoXML", RequestNamespace:="http://web.cbr.ru/", ResponseNamespace:="http://web.cbr.ru/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SaldoXML(ByVal fromDate As Date, ByVal ToDate As Date) As System.Xml.XmlNode
            ' Invoke looks up this method's metadata by the string, so the string must remain
            ' identical to the method name; renaming the method alone makes the lookup fail at run
            ' time. The array is positional: element 0 is written as the first parameter and
            ' element 1 as the second. Swapping fromDate and ToDate in the array would swap them
            ' on the wire without any compile error. The call blocks until the reply arrives, a
            ' SOAP fault is raised as a SoapException, and an HTTP or network failure as a
            ' WebException.
            Dim results() As Object = Me.Invoke("SaldoXML", New Object() {fromDate, ToDate})
            ' results(0) holds the deserialized return value; ByRef parameters would follow at
            ' higher indexes, and this operation has none. The cast is a reference conversion, so
            ' a missing return value comes back as Nothing instead of throwing.
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        ''' <summary>
        ''' Sends the same request without blocking and returns an IAsyncResult at once. When the
        ''' reply has arrived, the callback runs if one was given, and asyncState comes back
        ''' unchanged as the result's AsyncState so one callback can tell several calls apart.
        ''' </summary>
        Public Function BeginSaldoXML(ByVal fromDate As Date, ByVal ToDate As Date, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' The operation name and argument order must match the blocking form exactly, because
            ' both paths share the one set of method metadata looked up by that name.
            Return Me.BeginInvoke("SaldoXML", New Object() {fromDate, ToDate}, callback, asyncState)
        End Function
        
        Public Function EndSaldoXML(ByVal asyncResult As System.IAsyncResult) As System.Xml.XmlNode
            ' EndInvoke waits if the request is still running. It then returns the reply values,
            ' or rethrows the exception that ended the call, so error handling belongs around the
            ' End call rather than the Begin call.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' The same cast as the blocking form, so both paths give the same object for the same
            ' reply. Pass only an IAsyncResult from BeginSaldoXML here, since this line casts
            ' whatever first value the base class returns.
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        ''' <summary>
        ''' This attribute makes mrrf7D the DataSet-returning counterpart of mrrf7DXML: the request
        ''' carries the same two dates, but the serializer builds the reply into a DataSet from the
        ''' schema and rows the service sends back.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://web.cbr.ru/mrrf7D", RequestNamespace:="http://web.cbr.ru/", ResponseNamespace:="http://web.cbr.ru/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function mrrf7D(ByVal fromDate As Date, ByVal ToDate As Date) As System.Data.DataSet
            ' In wrapped literal style the parameter names fromDate and ToDate, not the caller's
            ' variable names, become the element names inside the wrapper. Renaming a parameter of
            ' this method therefore changes the request XML even though callers still compile.
            Dim results() As Object = Me.Invoke("mrrf7D", New Object() {fromDate, ToDate})
            ' An InvalidCastException is raised only if the first reply value is some object other
            ' than a DataSet; Nothing passes through unchanged.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Function Beginmrrf7D(ByVal fromDate As Date, ByVal ToDate As Date, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Uses the same two-element array as the blocking call, so a caller switching between
            ' the two forms gets the same request.
            Return Me.BeginInvoke("mrrf7D", New Object() {fromDate, ToDate}, callback, asyncState)
        End Function
        
        Public Function Endmrrf7D(ByVal asyncResult As System.IAsyncResult) As System.Data.DataSet
            ' Reply values come back in the same order as from the blocking Invoke, so index 0 is
            ' again the return value.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' The SOAPAction value and the operation name in the Invoke string are set separately;
        ''' renaming the operation means changing both, plus the method name.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://web.cbr.ru/mrrf7DXML", RequestNamespace:="http://web.cbr.ru/", ResponseNamespace:="http://web.cbr.ru/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function mrrf7DXML(ByVal fromDate As Date, ByVal ToDate As Date) As System.Xml.XmlNode
            ' The XmlNode form skips any DataSet building, and the caller walks the returned node
            ' itself to find the rows it needs.
            Dim results() As Object = Me.Invoke("mrrf7DXML", New Object() {fromDate, ToDate})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Function Beginmrrf7DXML(ByVal fromDate As Date, ByVal ToDate As Date, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' The callback is not invoked for the synchronous path, only here; a caller that
            ' passes Nothing must instead wait on the IAsyncResult or call the End method
            ' directly, which blocks.
            Return Me.BeginInvoke("mrrf7DXML", New Object() {fromDate, ToDate}, callback, asyncState)
        End Function
        
        Public Function Endmrrf7DXML(ByVal asyncResult As System.IAsyncResult) As System.Xml.XmlNode
            ' If the request failed, this line throws before results is assigned, so the cast
            ' below runs only for a completed reply.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        ''' <summary>
        ''' mrrf follows the same wrapped literal layout as the other date-range operations: a
        ''' wrapper element holding fromDate and ToDate in that order.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://web.cbr.ru/mrrf", RequestNamespace:="http://web.cbr.ru/", ResponseNamespace:="http://web.cbr.ru/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function mrrf(ByVal fromDate As Date, ByVal ToDate As Date) As System.Data.DataSet
            ' The two Date values are boxed into the Object array; the serializer writes each as
            ' XML date-time text in the element named after the parameter.
            Dim results() As Object = Me.Invoke("mrrf", New Object() {fromDate, ToDate})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Function Beginmrrf(ByVal fromDate As Date, ByVal ToDate As Date, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Returns as soon as the request is started; the DataSet becomes available only
            ' through Endmrrf.
            Return Me.BeginInvoke("mrrf", New Object() {fromDate, ToDate}, callback, asyncState)
        End Function
        
        Public Function Endmrrf(ByVal asyncResult As System.IAsyncResult) As System.Data.DataSet
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://web.cbr.ru/mrrfXML", RequestNamespace:="http://web.cbr.ru/", ResponseNamespace:="http://web.cbr.ru/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function mrrfXML(ByVal fromDate As Date, ByVal ToDate As Date) As System.Xml.XmlNode
            ' Same range arguments as mrrf, but the reply is handed back as raw XML rather than
            ' converted to a DataSet.
            Dim results() As Object = Me.Invoke("mrrfXML", New Object() {fromDate, ToDate})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Function BeginmrrfXML(ByVal fromDate As Date, ByVal ToDate As Date, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("mrrfXML", New Object() {fromDate, ToDate}, callback, asyncState)
        End Function
        
        Public Function EndmrrfXML(ByVal asyncResult As System.IAsyncResult) As System.Xml.XmlNode
            ' Blocks the calling thread if the call is still running, which can freeze a UI thread
            ' when called there before completion.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        ''' <summary>
        ''' Each operation has its own SOAPAction URI built from the service namespace plus the
        ''' operation name; a request that sends a mismatched value reaches the server under a
        ''' different action.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://web.cbr.ru/Saldo", RequestNamespace:="http://web.cbr.ru/", ResponseNamespace:="http://web.cbr.ru/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Saldo(ByVal fromDate As Date, ByVal ToDate As Date) As System.Data.DataSet
            ' Saldo and SaldoXML take identical arguments and differ only in how the reply is
            ' returned; choosing one over the other changes only the cast on the reply line.
            Dim results() As Object = Me.Invoke("Saldo", New Object() {fromDate, ToDate})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Function BeginSaldo(ByVal fromDate As Date, ByVal ToDate As Date, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("Saldo", New Object() {fromDate, ToDate}, callback, asyncState)
        End Function
        
        Public Function EndSaldo(ByVal asyncResult As System.IAsyncResult) As System.Data.DataSet
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://web.cbr.ru/NewsInfoXML", RequestNamespace:="http://web.cbr.ru/", ResponseNamespace:="http://web.cbr.ru/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function NewsInfoXML(ByVal fromDate As Date, ByVal ToDate As Date) As System.Xml.XmlNode
            ' NewsInfoXML sends the same two-date wrapper as the other range queries; neither this
            ' method nor the base call checks the order of the dates, so any range rules are left
            ' to the service.
            Dim results() As Object = Me.Invoke("NewsInfoXML", New Object() {fromDate, ToDate})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Function BeginNewsInfoXML(ByVal fromDate As Date, ByVal ToDate As Date, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' The operation name, not this method's name, selects the metadata, so
            ' BeginNewsInfoXML inherits the NewsInfoXML attribute without carrying one itself.
            Return Me.BeginInvoke("NewsInfoXML", New Object() {fromDate, ToDate}, callback, asyncState)
        End Function
        
        Public Function EndNewsInfoXML(ByVal asyncResult As System.IAsyncResult) As System.Xml.XmlNode
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        ''' <summary>
        ''' OmodInfoXML has no parameters, so its request wrapper element is sent with no children.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://web.cbr.ru/OmodInfoXML", RequestNamespace:="http://web.cbr.ru/", ResponseNamespace:="http://web.cbr.ru/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function OmodInfoXML() As System.Xml.XmlNode
            ' New Object(-1) {} builds an empty array, since -1 as the upper bound gives zero
            ' elements. It matches the parameterless signature; passing an array with elements
            ' would not match the method's parameter list.
            Dim results() As Object = Me.Invoke("OmodInfoXML", New Object(-1) {})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Function BeginOmodInfoXML(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Without request parameters, the asynchronous form takes only the callback and state
            ' object, and still sends an empty argument array.
            Return Me.BeginInvoke("OmodInfoXML", New Object(-1) {}, callback, asyncState)
        End Function
        
        Public Function EndOmodInfoXML(ByVal asyncResult As System.IAsyncResult) As System.Xml.XmlNode
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' Returns the raw reply node for OmodInfoXML once EndInvoke has completed the call.
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        ''' <summary>
        ''' XVol and XVolXML form another DataSet/XML pair over the same date range.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://web.cbr.ru/XVol", RequestNamespace:="http://web.cbr.ru/", ResponseNamespace:="http://web.cbr.ru/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function XVol(ByVal fromDate As Date, ByVal ToDate As Date) As System.Data.DataSet
            ' Like the other DataSet operations, the reply is deserialized inside Invoke, so a
            ' reply that does not fit a DataSet fails here as an exception rather than at the cast
            ' below.
            Dim results() As Object = Me.Invoke("XVol", New Object() {fromDate, ToDate})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Function BeginXVol(ByVal fromDate As Date, ByVal ToDate As Date, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("XVol", New Object() {fromDate, ToDate}, callback, asyncState)
        End Function
        
        Public Function EndXVol(ByVal asyncResult As System.IAsyncResult) As System.Data.DataSet
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://web.cbr.ru/XVolXML", RequestNamespace:="http://web.cbr.ru/", ResponseNamespace:="http://web.cbr.ru/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function XVolXML(ByVal fromDate As Date, ByVal ToDate As Date) As System.Xml.XmlNode
            ' Returns the same data as XVol but as unconverted XML, which keeps any elements the
            ' DataSet form would not map.
            Dim results() As Object = Me.Invoke("XVolXML", New Object() {fromDate, ToDate})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Function BeginXVolXML(ByVal fromDate As Date, ByVal ToDate As Date, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("XVolXML", New Object() {fromDate, ToDate}, callback, asyncState)
        End Function
        
        Public Function EndXVolXML(ByVal asyncResult As System.IAsyncResult) As System.Xml.XmlNode
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://web.cbr.ru/MainInfoXML", RequestNamespace:="http://web.cbr.ru/", ResponseNamespace:="http://web.cbr.ru/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function MainInfoXML() As System.Xml.XmlNode
            ' MainInfoXML takes no arguments and so uses the empty-array form of Invoke.
            Dim results() As Object = Me.Invoke("MainInfoXML", New Object(-1) {})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Function BeginMainInfoXML(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' An empty argument array again; only the callback and asyncState are forwarded.
            Return Me.BeginInvoke("MainInfoXML", New Object(-1) {}, callback, asyncState)
        End Function
        
        Public Function EndMainInfoXML(ByVal asyncResult As System.IAsyncResult) As System.Xml.XmlNode
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://web.cbr.ru/AllDataInfoXML", RequestNamespace:="http://web.cbr.ru/", ResponseNamespace:="http://web.cbr.ru/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AllDataInfoXML() As System.Xml.XmlNode
            ' AllDataInfoXML is parameterless as well; its reply is returned as a node for the
            ' caller to walk.
            Dim results() As Object = Me.Invoke("AllDataInfoXML", New Object(-1) {})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Function BeginAllDataInfoXML(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' As with every Begin method here, each call gets its own IAsyncResult, so several
            ' requests can run at once on one proxy, each completed by its own End call.
            Return Me.BeginInvoke("AllDataInfoXML", New Object(-1) {}, callback, asyncState)
        End Function
        
        Public Function EndAllDataInfoXML(ByVal asyncResult As System.IAsyncResult) As System.Xml.XmlNode
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://web.cbr.ru/NewsInfo", RequestNamespace:="http://web.cbr.ru/", ResponseNamespace:="http://web.cbr.ru/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function NewsInfo(ByVal fromDate As Date, ByVal ToDate As Date) As System.Data.DataSet
            ' NewsInfo is the DataSet counterpart of NewsInfoXML and sends the same two-date
            ' wrapper.
            Dim results() As Object = Me.Invoke("NewsInfo", New Object() {fromDate, ToDate})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Function BeginNewsInfo(ByVal fromDate As Date, ByVal ToDate As Date, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("NewsInfo", New Object() {fromDate, ToDate}, callback, asyncState)
        End Function
        
        Public Function EndNewsInfo(ByVal asyncResult As System.IAsyncResult) As System.Data.DataSet
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://web.cbr.ru/SwapDynamicXML", RequestNamespace:="http://web.cbr.ru/", ResponseNamespace:="http://web.cbr.ru/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SwapDynamicXML(ByVal fromDate As Date, ByVal ToDate As Date) As System.Xml.XmlNode
            ' SwapDynamicXML uses the two-date wrapper; the dates go into the array in signature
            ' order.
            Dim results() As Object = Me.Invoke("SwapDynamicXML", New Object() {fromDate, ToDate})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Function BeginSwapDynamicXML(ByVal fromDate As Date, ByVal ToDate As Date, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("SwapDynamicXML", New Object() {fromDate, ToDate}, callback, asyncState)
        End Function
        
        Public Function EndSwapDynamicXML(ByVal asyncResult As System.IAsyncResult) As System.Xml.XmlNode
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://web.cbr.ru/SwapDynamic", RequestNamespace:="http://web.cbr.ru/", ResponseNamespace:="http://web.cbr.ru/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SwapDynamic(ByVal fromDate As Date, ByVal ToDate As Date) As System.Data.DataSet
            ' SwapDynamic returns the same range as a DataSet; only the cast on the next line
            ' differs from the XML variant.
            Dim results() As Object = Me.Invoke("SwapDynamic", New Object() {fromDate, ToDate})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Function BeginSwapDynamic(ByVal fromDate As Date, ByVal ToDate As Date, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("SwapDynamic", New Object() {fromDate, ToDate}, callback, asyncState)
        End Function
        
        Public Function EndSwapDynamic(ByVal asyncResult As System.IAsyncResult) As System.Data.DataSet
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://web.cbr.ru/DepoDynamicXML", RequestNamespace:="http://web.cbr.ru/", ResponseNamespace:="http://web.cbr.ru/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DepoDynamicXML(ByVal fromDate As Date, ByVal ToDate As Date) As System.Xml.XmlNode
            ' DepoDynamicXML, like the other Dynamic operations, takes the start and end dates in
            ' the same positions as every other range query in this class.
            Dim results() As Object = Me.Invoke("DepoDynamicXML", New Object() {fromDate, ToDate})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Function BeginDepoDynamicXML(ByVal fromDate As Date, ByVal ToDate As Date, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("DepoDynamicXML", New Object() {fromDate, ToDate}, callback, asyncState)
        End Function
        
        Public Function EndDepoDynamicXML(ByVal asyncResult As System.IAsyncResult) As System.Xml.XmlNode
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://web.cbr.ru/DepoDynamic", RequestNamespace:="http://web.cbr.ru/", ResponseNamespace:="http://web.cbr.ru/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DepoDynamic(ByVal fromDate As Date, ByVal ToDate As Date) As System.Data.DataSet
            ' DataSet variant of DepoDynamicXML; the array contents are identical.
            Dim results() As Object = Me.Invoke("DepoDynamic", New Object() {fromDate, ToDate})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Function BeginDepoDynamic(ByVal fromDate As Date, ByVal ToDate As Date, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("DepoDynamic", New Object() {fromDate, ToDate}, callback, asyncState)
        End Function
        
        Public Function EndDepoDynamic(ByVal asyncResult As System.IAsyncResult) As System.Data.DataSet
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://web.cbr.ru/OstatDynamicXML", RequestNamespace:="http://web.cbr.ru/", ResponseNamespace:="http://web.cbr.ru/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function OstatDynamicXML(ByVal fromDate As Date, ByVal ToDate As Date) As System.Xml.XmlNode
            ' OstatDynamicXML follows the same request shape, and its result is an XmlNode or
            ' Nothing.
            Dim results() As Object = Me.Invoke("OstatDynamicXML", New Object() {fromDate, ToDate})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Function BeginOstatDynamicXML(ByVal fromDate As Date, ByVal ToDate As Date, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("OstatDynamicXML", New Object() {fromDate, ToDate}, callback, asyncState)
        End Function
        
        Public Function EndOstatDynamicXML(ByVal asyncResult As System.IAsyncResult) As System.Xml.XmlNode
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://web.cbr.ru/OstatDynamic", RequestNamespace:="http://web.cbr.ru/", ResponseNamespace:="http://web.cbr.ru/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function OstatDynamic(ByVal fromDate As Date, ByVal ToDate As Date) As System.Data.DataSet
            ' DataSet variant of OstatDynamicXML with the same argument array.
            Dim results() As Object = Me.Invoke("OstatDynamic", New Object() {fromDate, ToDate})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Function BeginOstatDynamic(ByVal fromDate As Date, ByVal ToDate As Date, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("OstatDynamic", New Object() {fromDate, ToDate}, callback, asyncState)
        End Function
        
        Public Function EndOstatDynamic(ByVal asyncResult As System.IAsyncResult) As System.Data.DataSet
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://web.cbr.ru/DragMetDynamicXML", RequestNamespace:="http://web.cbr.ru/", ResponseNamespace:="http://web.cbr.ru/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DragMetDynamicXML(ByVal fromDate As Date, ByVal ToDate As Date) As System.Xml.XmlNode
            ' DragMetDynamicXML sends the two dates and returns raw XML.
            Dim results() As Object = Me.Invoke("DragMetDynamicXML", New Object() {fromDate, ToDate})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Function BeginDragMetDynamicXML(ByVal fromDate As Date, ByVal ToDate As Date, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("DragMetDynamicXML", New Object() {fromDate, ToDate}, callback, asyncState)
        End Function
        
        Public Function EndDragMetDynamicXML(ByVal asyncResult As System.IAsyncResult) As System.Xml.XmlNode
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://web.cbr.ru/DragMetDynamic", RequestNamespace:="http://web.cbr.ru/", ResponseNamespace:="http://web.cbr.ru/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DragMetDynamic(ByVal fromDate As Date, ByVal ToDate As Date) As System.Data.DataSet
            ' DataSet variant of DragMetDynamicXML; the caller receives a filled DataSet ready for
            ' table access.
            Dim results() As Object = Me.Invoke("DragMetDynamic", New Object() {fromDate, ToDate})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Function BeginDragMetDynamic(ByVal fromDate As Date, ByVal ToDate As Date, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("DragMetDynamic", New Object() {fromDate, ToDate}, callback, asyncState)
        End Function
        
        Public Function EndDragMetDynamic(ByVal asyncResult As System.IAsyncResult) As System.Data.DataSet
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://web.cbr.ru/GetLatestDateTime", RequestNamespace:="http://web.cbr.ru/", ResponseNamespace:="http://web.cbr.ru/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetLatestDateTime() As Date
            ' GetLatestDateTime returns a Date, so the serializer parses the reply's XML date-time
            ' text before this line. results(0) then holds a boxed Date, and CType unboxes it.
            Dim results() As Object = Me.Invoke("GetLatestDateTime", New Object(-1) {})
            ' Date is a value type, so this cast yields a Date value rather than a reference the
            ' caller could test for Nothing.
            Return CType(results(0),Date)
        End Function
        
        Public Function BeginGetLatestDateTime(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetLatestDateTime", New Object(-1) {}, callback, asyncState)
        End Function
        
        Public Function EndGetLatestDateTime(ByVal asyncResult As System.IAsyncResult) As Date
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' Unboxes the Date from the asynchronous reply the same way the blocking form does.
            Return CType(results(0),Date)
        End Function
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://web.cbr.ru/GetLatestDate", RequestNamespace:="http://web.cbr.ru/", ResponseNamespace:="http://web.cbr.ru/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetLatestDate() As String
            ' GetLatestDate returns the value as a String, so no date parsing happens here, and
            ' any parsing or culture handling is left to the caller.
            Dim results() As Object = Me.Invoke("GetLatestDate", New Object(-1) {})
            ' The String cast passes Nothing through, so a missing value reaches the caller as
            ' Nothing.
            Return CType(results(0),String)
        End Function
        
        Public Function BeginGetLatestDate(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetLatestDate", New Object(-1) {}, callback, asyncState)
        End Function
        
        Public Function EndGetLatestDate(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String)
        End Function
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://web.cbr.ru/GetLatestDateTimeSeld", RequestNamespace:="http://web.cbr.ru/", ResponseNamespace:="http://web.cbr.ru/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetLatestDateTimeSeld() As Date
            ' GetLatestDateTimeSeld has the same shape as GetLatestDateTime: no arguments and a
            ' Date result unboxed from results(0).
            Dim results() As Object = Me.Invoke("GetLatestDateTimeSeld", New Object(-1) {})
            Return CType(results(0),Date)
        End Function
        
        Public Function BeginGetLatestDateTimeSeld(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetLatestDateTimeSeld", New Object(-1) {}, callback, asyncState)
        End Function
        
        Public Function EndGetLatestDateTimeSeld(ByVal asyncResult As System.IAsyncResult) As Date
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Date)
        End Function
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://web.cbr.ru/GetLatestDateSeld", RequestNamespace:="http://web.cbr.ru/", ResponseNamespace:="http://web.cbr.ru/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetLatestDateSeld() As String
            ' GetLatestDateSeld has the same shape as GetLatestDate, returning text the caller
            ' must interpret.
            Dim results() As Object = Me.Invoke("GetLatestDateSeld", New Object(-1) {})
            Return CType(results(0),String)
        End Function
        
        Public Function BeginGetLatestDateSeld(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetLatestDateSeld", New Object(-1) {}, callback, asyncState)
        End Function
        
        Public Function EndGetLatestDateSeld(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' EnumValutesXML and EnumValutes take one Boolean instead of a date range, and it becomes
        ''' the single child of the wrapper element.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://web.cbr.ru/EnumValutesXML", RequestNamespace:="http://web.cbr.ru/", ResponseNamespace:="http://web.cbr.ru/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function EnumValutesXML(ByVal Seld As Boolean) As System.Xml.XmlNode
            ' The Boolean Seld is boxed into a one-element array; the serializer writes it as the
            ' XML text true or false in an element named Seld.
            Dim results() As Object = Me.Invoke("EnumValutesXML", New Object() {Seld})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Function BeginEnumValutesXML(ByVal Seld As Boolean, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("EnumValutesXML", New Object() {Seld}, callback, asyncState)
        End Function
        
        Public Function EndEnumValutesXML(ByVal asyncResult As System.IAsyncResult) As System.Xml.XmlNode
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://web.cbr.ru/EnumValutes", RequestNamespace:="http://web.cbr.ru/", ResponseNamespace:="http://web.cbr.ru/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function EnumValutes(ByVal Seld As Boolean) As System.Data.DataSet
            ' The DataSet form of EnumValutes, with the same single Boolean argument.
            Dim results() As Object = Me.Invoke("EnumValutes", New Object() {Seld})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Function BeginEnumValutes(ByVal Seld As Boolean, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' The one-element array passes the Boolean through unchanged, so the asynchronous
            ' request matches the blocking one.
            Return Me.BeginInvoke("EnumValutes", New Object() {Seld}, callback, asyncState)
        End Function
        
        Public Function EndEnumValutes(ByVal asyncResult As System.IAsyncResult) As System.Data.DataSet
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' GetCursDynamicXML is the only operation here with three parameters, and the ValutaCode
        ''' string is the third child of the wrapper. Its parameter is spelled FromDate rather than
        ''' fromDate, and that spelling, not the one used by the other operations, is the element
        ''' name sent.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://web.cbr.ru/GetCursDynamicXML", RequestNamespace:="http://web.cbr.ru/", ResponseNamespace:="http://web.cbr.ru/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetCursDynamicXML(ByVal FromDate As Date, ByVal ToDate As Date, ByVal ValutaCode As String) As System.Xml.XmlNode
            ' The array order FromDate, ToDate, ValutaCode must match the signature, because
            ' elements are matched to parameters by position.
            Dim results() As Object = Me.Invoke("GetCursDynamicXML", New Object() {FromDate, ToDate, ValutaCode})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Function BeginGetCursDynamicXML(ByVal FromDate As Date, ByVal ToDate As Date, ByVal ValutaCode As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' The asynchronous form forwards the same three arguments in the same order, followed
            ' by the callback and state.
            Return Me.BeginInvoke("GetCursDynamicXML", New Object() {FromDate, ToDate, ValutaCode}, callback, asyncState)
        End Function
        
        Public Function EndGetCursDynamicXML(ByVal asyncResult As System.IAsyncResult) As System.Xml.XmlNode
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://web.cbr.ru/GetCursDynamic", RequestNamespace:="http://web.cbr.ru/", ResponseNamespace:="http://web.cbr.ru/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetCursDynamic(ByVal FromDate As Date, ByVal ToDate As Date, ByVal ValutaCode As String) As System.Data.DataSet
            ' DataSet counterpart of GetCursDynamicXML with the same three positional arguments.
            Dim results() As Object = Me.Invoke("GetCursDynamic", New Object() {FromDate, ToDate, ValutaCode})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Function BeginGetCursDynamic(ByVal FromDate As Date, ByVal ToDate As Date, ByVal ValutaCode As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetCursDynamic", New Object() {FromDate, ToDate, ValutaCode}, callback, asyncState)
        End Function
        
        Public Function EndGetCursDynamic(ByVal asyncResult As System.IAsyncResult) As System.Data.DataSet
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' The GetCursOnDate operations take one Date, named On_date, which becomes the element
        ''' name inside the wrapper.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://web.cbr.ru/GetCursOnDateXML", RequestNamespace:="http://web.cbr.ru/", ResponseNamespace:="http://web.cbr.ru/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetCursOnDateXML(ByVal On_date As Date) As System.Xml.XmlNode
            ' A single boxed Date forms the whole argument array.
            Dim results() As Object = Me.Invoke("GetCursOnDateXML", New Object() {On_date})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Function BeginGetCursOnDateXML(ByVal On_date As Date, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetCursOnDateXML", New Object() {On_date}, callback, asyncState)
        End Function
        
        Public Function EndGetCursOnDateXML(ByVal asyncResult As System.IAsyncResult) As System.Xml.XmlNode
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://web.cbr.ru/GetSeldCursOnDateXML", RequestNamespace:="http://web.cbr.ru/", ResponseNamespace:="http://web.cbr.ru/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetSeldCursOnDateXML(ByVal On_date As Date) As System.Xml.XmlNode
            ' GetSeldCursOnDateXML takes the same single On_date argument as GetCursOnDateXML and
            ' returns raw XML.
            Dim results() As Object = Me.Invoke("GetSeldCursOnDateXML", New Object() {On_date})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Function BeginGetSeldCursOnDateXML(ByVal On_date As Date, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetSeldCursOnDateXML", New Object() {On_date}, callback, asyncState)
        End Function
        
        Public Function EndGetSeldCursOnDateXML(ByVal asyncResult As System.IAsyncResult) As System.Xml.XmlNode
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://web.cbr.ru/GetSeldCursOnDate", RequestNamespace:="http://web.cbr.ru/", ResponseNamespace:="http://web.cbr.ru/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetSeldCursOnDate(ByVal On_date As Date) As System.Data.DataSet
            ' DataSet counterpart of GetSeldCursOnDateXML; the one-element array is built the same
            ' way.
            Dim results() As Object = Me.Invoke("GetSeldCursOnDate", New Object() {On_date})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Function BeginGetSeldCursOnDate(ByVal On_date As Date, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetSeldCursOnDate", New Object() {On_date}, callback, asyncState)
        End Function
        
        Public Function EndGetSeldCursOnDate(ByVal asyncResult As System.IAsyncResult) As System.Data.DataSet
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://web.cbr.ru/GetCursOnDate", RequestNamespace:="http://web.cbr.ru/", ResponseNamespace:="http://web.cbr.ru/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetCursOnDate(ByVal On_date As Date) As System.Data.DataSet
            ' GetCursOnDate returns the reply for On_date as a DataSet, deserialized inside Invoke
            ' before the cast.
            Dim results() As Object = Me.Invoke("GetCursOnDate", New Object() {On_date})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Function BeginGetCursOnDate(ByVal On_date As Date, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' The one-element array and operation name match the blocking form, so
            ' EndGetCursOnDate receives the same kind of reply.
            Return Me.BeginInvoke("GetCursOnDate", New Object() {On_date}, callback, asyncState)
        End Function
        
        Public Function EndGetCursOnDate(ByVal asyncResult As System.IAsyncResult) As System.Data.DataSet
            ' Completes the request started by BeginGetCursOnDate, rethrowing any failure, and
            ' returns its values in the same layout as the blocking call.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Data.DataSet)
        End Function
    End Class
    
End Namespace
