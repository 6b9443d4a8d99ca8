' Stand-in for the VSTO runtime (Microsoft.Office.Tools, its Outlook and Ribbon parts, and
' Microsoft.VisualStudio.Tools.Applications.Runtime), with only the members the add-in calls.
' The steps that Office runs on an add-in are Protected Friend, so that Host.vb can run them.
Imports Microsoft.Office.Core

Namespace Microsoft.VisualStudio.Tools.Applications.Runtime

    ''' <summary>Marks the add-in class that the host creates.</summary>
    <AttributeUsage(AttributeTargets.Class)>
    Public NotInheritable Class StartupObjectAttribute
        Inherits Attribute

        Public Sub New(ByVal number As Integer)
        End Sub
    End Class

End Namespace

Namespace Microsoft.Office.Tools

    Public Class CustomTaskPaneCollection
        Implements IDisposable

        Public Sub BeginInit()
        End Sub

        Public Sub EndInit()
        End Sub

        Private Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class Factory
        Public Function CreateCustomTaskPaneCollection(ByVal host As Object, ByVal provider As Object, ByVal primaryCookie As String, ByVal identifier As String, ByVal container As Object) As CustomTaskPaneCollection
            Return New CustomTaskPaneCollection
        End Function
    End Class

    Public MustInherit Class AddInBase
        Private ReadOnly _serviceProvider As IServiceProvider

        Public Event Startup As EventHandler
        Public Event Shutdown As EventHandler

        Protected Sub New(ByVal factory As Factory, ByVal serviceProvider As IServiceProvider, ByVal primaryCookie As String, ByVal identifier As String)
            _serviceProvider = serviceProvider
        End Sub

        ''' <summary>The host keeps no cached data for add-ins: always Nothing.</summary>
        Protected ReadOnly Property DataHost As Object
            Get
                Return Nothing
            End Get
        End Property

        Public Sub BeginInit()
        End Sub

        Public Sub EndInit()
        End Sub

        ''' <summary>Gets one of the host's objects, such as its Application, from the host.</summary>
        Protected Function GetHostItem(Of T)(ByVal type As Type, ByVal name As String) As T
            Return CType(_serviceProvider.GetService(type), T)
        End Function

        Protected Friend Overridable Sub Initialize()
        End Sub

        Protected Friend Overridable Sub InitializeDataBindings()
        End Sub

        Protected Friend Overridable Sub FinishInitialization()
        End Sub

        Protected Friend Overridable Function CreateRibbonExtensibilityObject() As IRibbonExtensibility
            Return Nothing
        End Function

        Protected Sub OnStartup()
            RaiseEvent Startup(Me, EventArgs.Empty)
        End Sub

        Protected Friend Overridable Sub OnShutdown()
            RaiseEvent Shutdown(Me, EventArgs.Empty)
        End Sub
    End Class

End Namespace

Namespace Microsoft.Office.Tools.Ribbon

    Public Class RibbonFactory
    End Class

    Public Class RibbonCollectionBase
        Protected Sub New(ByVal factory As RibbonFactory)
        End Sub

        ''' <summary>The host has one explorer, so every window shares this collection.</summary>
        Protected Function GetRibbonContextCollection(Of T As RibbonCollectionBase)(ByVal window As Object) As T
            Return TryCast(Me, T)
        End Function
    End Class

End Namespace

Namespace Microsoft.Office.Tools.Outlook

    Public Class Factory
        Inherits Microsoft.Office.Tools.Factory

        Public Function GetRibbonFactory() As Microsoft.Office.Tools.Ribbon.RibbonFactory
            Return New Microsoft.Office.Tools.Ribbon.RibbonFactory
        End Function
    End Class

    Public Interface IFormRegion
    End Interface

    Public Class FormRegionCollectionBase
        Public Sub New(ByVal list As IList(Of IFormRegion))
        End Sub
    End Class

    ''' <summary>An Outlook add-in; this host shows no form regions.</summary>
    Public MustInherit Class OutlookAddInBase
        Inherits Microsoft.Office.Tools.AddInBase

        Protected Sub New(ByVal factory As Factory, ByVal serviceProvider As IServiceProvider, ByVal primaryCookie As String, ByVal identifier As String)
            MyBase.New(factory, serviceProvider, primaryCookie, identifier)
        End Sub

        Public Function GetFormRegions() As IList(Of IFormRegion)
            Return New List(Of IFormRegion)
        End Function

        Public Function GetFormRegions(ByVal window As Object, ByVal type As Type) As FormRegionCollectionBase
            Return CType(Activator.CreateInstance(type, New List(Of IFormRegion)), FormRegionCollectionBase)
        End Function
    End Class

End Namespace
