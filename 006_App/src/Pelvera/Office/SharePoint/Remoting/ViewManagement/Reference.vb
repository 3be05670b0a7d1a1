' Carries the outcomes of seven asynchronous view operations back to their completion handlers,
' with one event-argument class per operation. Each class keeps the raw results array handed to
' its Friend constructor, while the AsyncCompletedEventArgs base stores the error, the
' cancellation flag and the user state. Reading Result first lets the base throw if the call
' failed or was cancelled, and only then casts the first array element to an XmlNode. The classes
' share no state, and Result may be read any number of times.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace Pelvera.Office.SharePoint.Remoting.ViewManagement
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetViewCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the array reference that was passed in, not a copy, so later changes to that array
        ''' by its owner show through Result.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' The base constructor takes h as the error, o as the cancelled flag and ad as the user
        ''' state. The argument e is not checked here, so Nothing or an empty array is accepted and
        ''' fails only when Result is read.
        ''' </summary>
        Friend Sub New(ByVal e() As Object, ByVal h As System.Exception, ByVal o As Boolean, ByVal ad As Object)
            MyBase.New(h, o, ad)
            Me.results = e
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Xml.XmlNode
            Get
                ' Throws a TargetInvocationException wrapping the stored error when h was not
                ' Nothing, or an InvalidOperationException when o was True, so a failed or
                ' cancelled call never reaches the cast below.
                Me.RaiseExceptionIfNecessary
                ' Only element 0 is read. An empty array raises IndexOutOfRangeException, a
                ' Nothing element yields Nothing, and an element of any other type raises
                ' InvalidCastException; for example, results {node} returns node, while results {}
                ' throws.
                Return CType(Me.results(0),System.Xml.XmlNode)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetViewHtmlCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Same storage rule as GetViewCompletedEventArgs: the array is kept as given and is read
        ''' only through Result.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' The argument order matches every other class here: results, then error, then cancelled
        ''' flag, then user state.
        ''' </summary>
        Friend Sub New(ByVal e() As Object, ByVal h As System.Exception, ByVal o As Boolean, ByVal ad As Object)
            MyBase.New(h, o, ad)
            Me.results = e
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Xml.XmlNode
            Get
                ' The error and cancellation check comes before any access to results, so a failed
                ' call whose array is Nothing surfaces its real error instead of a
                ' NullReferenceException.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Xml.XmlNode)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class AddViewCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal e() As Object, ByVal h As System.Exception, ByVal o As Boolean, ByVal ad As Object)
            MyBase.New(h, o, ad)
            Me.results = e
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Xml.XmlNode
            Get
                Me.RaiseExceptionIfNecessary
                ' The element itself is returned rather than a clone, so a handler that edits the
                ' node edits the object held in the array.
                Return CType(Me.results(0),System.Xml.XmlNode)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetViewCollectionCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal e() As Object, ByVal h As System.Exception, ByVal o As Boolean, ByVal ad As Object)
            MyBase.New(h, o, ad)
            Me.results = e
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Xml.XmlNode
            Get
                ' With Option Strict Off, removing this CType would still compile through an
                ' implicit narrowing conversion, and a wrong element type would still throw
                ' InvalidCastException at run time.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Xml.XmlNode)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class UpdateViewCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal e() As Object, ByVal h As System.Exception, ByVal o As Boolean, ByVal ad As Object)
            MyBase.New(h, o, ad)
            Me.results = e
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Xml.XmlNode
            Get
                Me.RaiseExceptionIfNecessary
                ' Each read repeats the check and the cast; nothing is cached, so the value
                ' reflects the array's current first element.
                Return CType(Me.results(0),System.Xml.XmlNode)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class UpdateViewHtmlCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal e() As Object, ByVal h As System.Exception, ByVal o As Boolean, ByVal ad As Object)
            MyBase.New(h, o, ad)
            Me.results = e
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Xml.XmlNode
            Get
                Me.RaiseExceptionIfNecessary
                ' The array is expected to hold at least one element, and only that first element
                ' is exposed.
                Return CType(Me.results(0),System.Xml.XmlNode)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class UpdateViewHtml2CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal e() As Object, ByVal h As System.Exception, ByVal o As Boolean, ByVal ad As Object)
            MyBase.New(h, o, ad)
            Me.results = e
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Xml.XmlNode
            Get
                Me.RaiseExceptionIfNecessary
                ' As in the other classes, Result throws for a cancelled call even when results
                ' holds a valid node.
                Return CType(Me.results(0),System.Xml.XmlNode)
            End Get
        End Property
    End Class

End Namespace
