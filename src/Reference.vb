Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

''' <summary>
''' Calls a SOAP web service with three operations: one returns a string, and two send a DataSet and
''' get back a success flag and a DataSet, one of them also passing an integer limit. Each operation
''' has a blocking method that unpacks the response array directly. Each also has an Async method
''' that passes the call to the base protocol along with a private callback. That callback wraps the
''' base class's completion arguments in an operation-specific event-args object and raises the
''' matching Completed event, whose properties check for an error or cancellation before handing out
''' values.
''' </summary>
<WebServiceBinding([Namespace]:="http://tempuri.org/")>  _
Public Class wsReport
    Inherits System.Web.Services.Protocols.SoapHttpClientProtocol

    ''' <summary>
    ''' Handlers should read e.Result only after checking e.Error and e.Cancelled, since Result
    ''' rethrows on a failed or cancelled call.
    ''' </summary>
    Public Event HelloWorldCompleted(ByVal sender As Object, ByVal e As HelloWorldCompletedEventArgs)

    Public Event DataFillCompleted(ByVal sender As Object, ByVal e As DataFillCompletedEventArgs)

    Public Event DataFillLimitCompleted(ByVal sender As Object, ByVal e As DataFillLimitCompletedEventArgs)

    Public Sub New()
        ' The default endpoint is on the local machine; assign Url before the first call to target
        ' another server.
        Me.Url = "http://localhost:8080/wsReport.asmx"
    End Sub

    <SoapDocumentMethod("http://tempuri.org/HelloWorld")>  _
    Public Function HelloWorld() As String
        ' No arguments are sent, and element 0 of the response array is the string return value.
        Return CType(Me.Invoke("HelloWorld", New Object(-1) {})(0),String)
    End Function

    Public Sub HelloWorldAsync(ByVal userState As Object)
        ' The userState object comes back unchanged in the event args, so handlers can tell
        ' overlapping calls apart.
        Me.InvokeAsync("HelloWorld", New Object(-1) {}, AddressOf Me.OnHelloWorldOperationCompleted, userState)
    End Sub

    Private Sub OnHelloWorldOperationCompleted(ByVal arg As Object)
        With CType(arg,InvokeCompletedEventArgs)
            ' Results, Error, Cancelled and UserState are copied from the base class's completion
            ' object in the order the event-args constructor expects.
            RaiseEvent HelloWorldCompleted(Me, New HelloWorldCompletedEventArgs(.Results, .Error, .Cancelled, .UserState))
        End With
    End Sub

    <SoapDocumentMethod("http://tempuri.org/DataFill")>  _
    Public Function DataFill(ByRef dataset As DataSet) As Boolean
        ' The DataSet is the only argument, and because it is ByRef the response carries it back
        ' after the Boolean return value.
        Dim results() As Object = Me.Invoke("DataFill", New Object() {dataset})
        ' The caller's variable is replaced by the DataSet from the response rather than the
        ' passed object being filled in place; for results {True, ds2}, dataset becomes ds2 and
        ' True is returned.
        dataset = CType(results(1),DataSet)
        Return CType(results(0),Boolean)
    End Function

    Public Sub DataFillAsync(ByVal dataset As DataSet, ByVal userState As Object)
        ' Unlike DataFill, the caller's variable is never replaced here; the returned DataSet must
        ' be read from the event args' dataset property.
        Me.InvokeAsync("DataFill", New Object() {dataset}, AddressOf Me.OnDataFillOperationCompleted, userState)
    End Sub

    Private Sub OnDataFillOperationCompleted(ByVal arg As Object)
        With CType(arg,InvokeCompletedEventArgs)
            RaiseEvent DataFillCompleted(Me, New DataFillCompletedEventArgs(.Results, .Error, .Cancelled, .UserState))
        End With
    End Sub

    <SoapDocumentMethod("http://tempuri.org/DataFillLimit")>  _
    Public Function DataFillLimit(ByRef dataset As DataSet, ByVal limit As Integer) As Boolean
        ' Arguments go in declared order, DataSet then limit, and the response again holds the
        ' Boolean at index 0 and the DataSet at index 1.
        Dim results() As Object = Me.Invoke("DataFillLimit", New Object() {dataset, limit})
        dataset = CType(results(1),DataSet)
        Return CType(results(0),Boolean)
    End Function

    Public Sub DataFillLimitAsync(ByVal dataset As DataSet, ByVal limit As Integer, ByVal userState As Object)
        ' The limit value is boxed into the argument array alongside the DataSet in the same order
        ' as the blocking call.
        Me.InvokeAsync("DataFillLimit", New Object() {dataset, limit}, AddressOf Me.OnDataFillLimitOperationCompleted, userState)
    End Sub

    Private Sub OnDataFillLimitOperationCompleted(ByVal arg As Object)
        With CType(arg,InvokeCompletedEventArgs)
            RaiseEvent DataFillLimitCompleted(Me, New DataFillLimitCompletedEventArgs(.Results, .Error, .Cancelled, .UserState))
        End With
    End Sub
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class HelloWorldCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    ''' <summary>
    ''' Response array from the service call, read only through Result after the error check.
    ''' </summary>
    Private results() As Object
    
    ''' <summary>
    ''' The array is stored as passed, not copied. Index 0 must hold the returned String.
    ''' </summary>
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    '''<remarks/>
    Public ReadOnly Property Result() As String
        Get
            ' Throws TargetInvocationException wrapping Error when the call failed, or
            ' InvalidOperationException when it was cancelled, so no value is returned from a
            ' failed call.
            Me.RaiseExceptionIfNecessary
            Return CType(Me.results(0),String)
        End Get
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class DataFillCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    ''' <summary>
    ''' Response array holding the return flag and the DataSet, read only through the properties
    ''' below.
    ''' </summary>
    Private results() As Object
    
    ''' <summary>
    ''' Index 0 must hold the Boolean return value and index 1 the DataSet. If the array is
    ''' shorter, reading dataset throws IndexOutOfRangeException.
    ''' </summary>
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    '''<remarks/>
    Public ReadOnly Property Result() As Boolean
        Get
            ' The error check runs before the array is touched, so a failed call surfaces its
            ' exception instead of a bogus flag.
            Me.RaiseExceptionIfNecessary
            ' With Option Strict Off, a Nothing entry converts to False instead of throwing.
            Return CType(Me.results(0),Boolean)
        End Get
    End Property
    
    '''<remarks/>
    Public ReadOnly Property dataset() As System.Data.DataSet
        Get
            Me.RaiseExceptionIfNecessary
            ' The cast is a plain reference conversion, so a Nothing entry comes back as Nothing.
            Return CType(Me.results(1),System.Data.DataSet)
        End Get
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class DataFillLimitCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    ''' <summary>
    ''' Same response array layout as DataFillCompletedEventArgs.
    ''' </summary>
    Private results() As Object
    
    ''' <summary>
    ''' Uses the same layout as DataFillCompletedEventArgs: Boolean at index 0, DataSet at index
    ''' 1.
    ''' </summary>
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    '''<remarks/>
    Public ReadOnly Property Result() As Boolean
        Get
            Me.RaiseExceptionIfNecessary
            ' Rethrows the call's error, or reports cancellation, before converting element 0.
            Return CType(Me.results(0),Boolean)
        End Get
    End Property
    
    '''<remarks/>
    Public ReadOnly Property dataset() As System.Data.DataSet
        Get
            Me.RaiseExceptionIfNecessary
            ' Returns the DataSet sent back by the service, not the one passed to
            ' DataFillLimitAsync.
            Return CType(Me.results(1),System.Data.DataSet)
        End Get
    End Property
End Class
