' Stand-in for the VSTO runtime (Microsoft.Office.Tools and
' Microsoft.VisualStudio.Tools.Applications.Runtime), for loading PelreVo without Office: the add-in
' base class, the factory it is created with, and the interface the runtime drives it through.
Imports Microsoft.VisualStudio.Tools.Applications.Runtime

Namespace Microsoft.VisualStudio.Tools.Applications.Runtime

    ''' <summary>Marks the add-in's start-up class.</summary>
    <AttributeUsage(AttributeTargets.Class)>
    Public NotInheritable Class StartupObjectAttribute
        Inherits Attribute

        Public Sub New(index As Integer)
        End Sub
    End Class

    ''' <summary>
    ''' How the runtime (here: the host) drives a loaded add-in: Initialize, InitializeDataBindings,
    ''' FinishInitialization (which raises Startup); OnShutdown (which raises Shutdown) at unload.
    ''' </summary>
    Public Interface IEntryPoint
        Sub Initialize()
        Sub InitializeDataBindings()
        Sub FinishInitialization()
        Sub OnShutdown()
    End Interface

End Namespace

Namespace Microsoft.Office.Tools

    ''' <summary>What the runtime hands an add-in to create its ribbons and task panes with.</summary>
    Public Interface Factory
        Function GetRibbonFactory() As Ribbon.RibbonFactory
        Function CreateCustomTaskPaneCollection(serviceProvider As IServiceProvider, hostItemProvider As Object, primaryCookie As String, identifier As String, containerComponent As Object) As CustomTaskPaneCollection
    End Interface

    ''' <summary>Stand-in only: the Factory the host loads the add-in with. One ribbon factory for its lifetime.</summary>
    Public Class StandInFactory
        Implements Factory
        Private ReadOnly _ribbonFactory As New Ribbon.RibbonFactory()

        Public Function GetRibbonFactory() As Ribbon.RibbonFactory Implements Factory.GetRibbonFactory
            Return _ribbonFactory
        End Function

        Public Function CreateCustomTaskPaneCollection(serviceProvider As IServiceProvider, hostItemProvider As Object, primaryCookie As String, identifier As String, containerComponent As Object) As CustomTaskPaneCollection Implements Factory.CreateCustomTaskPaneCollection
            Return New CustomTaskPaneCollection()
        End Function
    End Class

    ''' <summary>
    ''' Stand-in only: the service provider the host loads the add-in with. It gives the running
    ''' PowerPoint Application for GetHostItem.
    ''' </summary>
    Public Class StandInServiceProvider
        Implements IServiceProvider

        Public Function GetService(serviceType As Type) As Object Implements IServiceProvider.GetService
            If serviceType Is GetType(Global.Microsoft.Office.Interop.PowerPoint.Application) Then Return New Global.Microsoft.Office.Interop.PowerPoint.Application()
            Return Nothing
        End Function
    End Class

    ''' <summary>The add-in's task panes; PelreVo has none.</summary>
    Public Class CustomTaskPaneCollection
        Implements IDisposable

        Public Sub BeginInit()
        End Sub

        Public Sub EndInit()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    ''' <summary>Data cached in a document; an add-in has none, so AddInBase.DataHost is Nothing.</summary>
    Public Interface ICachedDataHost
        ReadOnly Property IsCacheInitialized As Boolean
        Sub FillCachedData(host As Object)
        Sub StartCaching(host As Object, memberName As String)
        Sub StopCaching(host As Object, memberName As String)
        Function IsCached(host As Object, memberName As String) As Boolean
        Function NeedsFill(host As Object, memberName As String) As Boolean
    End Interface

    Public Class AddInBase
        Implements IEntryPoint
        Private ReadOnly _factory As Factory
        Private ReadOnly _services As IServiceProvider

        Public Event Startup As EventHandler
        Public Event Shutdown As EventHandler

        Public Sub New(factory As Factory, serviceProvider As IServiceProvider, primaryCookie As String, identifier As String)
            _factory = factory
            _services = serviceProvider
        End Sub

        Protected Overridable Sub Initialize()
        End Sub

        Protected Overridable Sub InitializeDataBindings()
        End Sub

        Protected Overridable Sub FinishInitialization()
            OnStartup()
        End Sub

        Protected Overridable Sub OnStartup()
            RaiseEvent Startup(Me, EventArgs.Empty)
        End Sub

        Protected Overridable Sub OnShutdown()
            RaiseEvent Shutdown(Me, EventArgs.Empty)
        End Sub

        Protected Sub BeginInit()
        End Sub

        Protected Sub EndInit()
        End Sub

        Protected ReadOnly Property DataHost As ICachedDataHost
            Get
                Return Nothing
            End Get
        End Property

        ''' <summary>The host's object for type (e.g. the PowerPoint Application), from the service provider.</summary>
        Protected Function GetHostItem(Of T)(type As Type, cookie As String) As T
            Return CType(_services.GetService(type), T)
        End Function

        Private Sub EntryInitialize() Implements IEntryPoint.Initialize
            Initialize()
        End Sub

        Private Sub EntryInitializeDataBindings() Implements IEntryPoint.InitializeDataBindings
            InitializeDataBindings()
        End Sub

        Private Sub EntryFinishInitialization() Implements IEntryPoint.FinishInitialization
            FinishInitialization()
        End Sub

        Private Sub EntryOnShutdown() Implements IEntryPoint.OnShutdown
            OnShutdown()
        End Sub
    End Class

End Namespace
