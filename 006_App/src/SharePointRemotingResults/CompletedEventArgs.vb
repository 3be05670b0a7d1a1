' Six classes carry the outcome of asynchronous web service calls back to completion handlers,
' each wrapping the object array the call produced along with any error, the cancel flag and the
' caller's state token. Each constructor hands the error, flag and token to the framework base
' class and keeps the array. The single result property first lets the base class throw if the
' call failed or was cancelled, and only then casts the first array element to its declared type.
' Handlers must therefore check Error or Cancelled before reading a result, or catch the exception
' the read raises.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace SharePointRemotingResults
    
    '<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class BooleanResultCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the raw return values of the call; only element zero is ever read.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend, so only code in this assembly creates these arguments.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' The array reference is kept as given, so later changes to it by the creator show
            ' through the result property.
            Me.results = results
        End Sub
        
        '<remarks/>
        Public ReadOnly Property BooleanResult() As Boolean
            Get
                ' Throws when Error is set or Cancelled is True, so a failed call surfaces as an
                ' exception instead of a value.
                Me.RaiseExceptionIfNecessary
                ' An empty array raises IndexOutOfRangeException here, while a Nothing element
                ' converts to False under CType rather than failing.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
    '<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class AclTypeResultCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Same storage as the Boolean variant: error, cancel flag and user state go to the base
        ''' class, and the array is held as given.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '<remarks/>
        Public ReadOnly Property AclTypeResult() As Pelvera.Office.SharePoint.Remoting.ROMDefinitionManagement.AclType
            Get
                ' Reading element zero before this guard would bypass the error and cancel checks.
                Me.RaiseExceptionIfNecessary
                ' The cast succeeds only if element zero already holds the declared result type or
                ' a value convertible to it; any other object raises InvalidCastException.
                Return CType(Me.results(0),Pelvera.Office.SharePoint.Remoting.ROMDefinitionManagement.AclType)
            End Get
        End Property
    End Class
    
    '<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class SecondBooleanResultCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '<remarks/>
        Public ReadOnly Property SecondBooleanResult() As Boolean
            Get
                ' Same guard-then-read order as the other Boolean results.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
    '<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class WebDefinitionDetailsResultCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '<remarks/>
        Public ReadOnly Property WebDefinitionDetailsResult() As Pelvera.Office.SharePoint.Remoting.ROMDefinitionManagement.WebDefintionDetails
            Get
                Me.RaiseExceptionIfNecessary
                ' Nothing is copied here, so the handler receives the same details object that is
                ' stored in element zero.
                Return CType(Me.results(0),Pelvera.Office.SharePoint.Remoting.ROMDefinitionManagement.WebDefintionDetails)
            End Get
        End Property
    End Class
    
    '<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class ThirdBooleanResultCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '<remarks/>
        Public ReadOnly Property ThirdBooleanResult() As Boolean
            Get
                ' This class and the second and fourth Boolean classes are identical apart from
                ' their names, so only the property name tells a handler which call completed.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
    '<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class FourthBooleanResultCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '<remarks/>
        Public ReadOnly Property FourthBooleanResult() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' Element zero is the only slot used, so the call must place its single return
                ' value first.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
End Namespace
