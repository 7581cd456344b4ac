' Stand-in for the Office add-in runtime (Microsoft.Office.Tools, Microsoft.Office.Tools.Outlook,
' Microsoft.Office.Tools.Ribbon, Microsoft.VisualStudio.Tools.Applications.Runtime), which exists
' only inside Office. It holds what the add-in's generated designer code calls; the host example
' creates the add-in through its constructor and calls Start and [Stop] as Outlook's loader would.
Namespace Microsoft.VisualStudio.Tools.Applications.Runtime
    <AttributeUsage(AttributeTargets.Class)>
    Public Class StartupObjectAttribute
        Inherits Attribute
        Public Sub New(ByVal index As Integer)
        End Sub
    End Class
End Namespace

Namespace Microsoft.VisualStudio.Tools.Office
End Namespace

Namespace Microsoft.Office.Tools.Common
End Namespace

Namespace Microsoft.Office.Tools
    Public Class CustomTaskPaneCollection
        Implements IDisposable
        Public Sub BeginInit()
        End Sub
        Public Sub EndInit()
        End Sub
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    ''' <summary>Cached data: an add-in from this host has none.</summary>
    Public Class CachedDataHost
        Public ReadOnly Property IsCacheInitialized As Boolean
        Public Sub FillCachedData(ByVal host As Object)
        End Sub
        Public Sub StartCaching(ByVal host As Object, ByVal member As String)
        End Sub
        Public Sub StopCaching(ByVal host As Object, ByVal member As String)
        End Sub
        Public Function IsCached(ByVal host As Object, ByVal member As String) As Boolean
            Return False
        End Function
        Public Function NeedsFill(ByVal host As Object, ByVal member As String) As Boolean
            Return False
        End Function
    End Class
End Namespace

Namespace Microsoft.Office.Tools.Outlook
    Public Class Factory
        Public Function CreateCustomTaskPaneCollection(ByVal a As Object, ByVal b As Object, ByVal primaryCookie As String, ByVal identifier As String, ByVal container As Object) As Microsoft.Office.Tools.CustomTaskPaneCollection
            Return New Microsoft.Office.Tools.CustomTaskPaneCollection
        End Function
    End Class

    Public MustInherit Class OutlookAddInBase
        Private ReadOnly mServiceProvider As IServiceProvider
        Public Event Startup As EventHandler
        Public Event Shutdown As EventHandler

        Protected Sub New(ByVal factory As Factory, ByVal serviceProvider As IServiceProvider, ByVal primaryCookie As String, ByVal identifier As String)
            mServiceProvider = serviceProvider
        End Sub

        Protected ReadOnly Property DataHost As Microsoft.Office.Tools.CachedDataHost

        Protected Overridable Sub Initialize()
        End Sub
        Protected Overridable Sub FinishInitialization()
        End Sub
        Protected Overridable Sub InitializeDataBindings()
        End Sub

        Protected Overridable Sub OnStartup()
            RaiseEvent Startup(Me, EventArgs.Empty)
        End Sub

        Protected Overridable Sub OnShutdown()
            RaiseEvent Shutdown(Me, EventArgs.Empty)
        End Sub

        ''' <summary>The host's object of the given type, handed in through the service provider.</summary>
        Protected Function GetHostItem(Of T)(ByVal type As Type, ByVal name As String) As T
            Return CType(mServiceProvider.GetService(type), T)
        End Function

        Protected Sub BeginInit()
        End Sub
        Protected Sub EndInit()
        End Sub

        ''' <summary>The loader's start: initialize, bind data, then raise Startup.</summary>
        Public Sub Start()
            Initialize()
            InitializeDataBindings()
            FinishInitialization()
        End Sub

        ''' <summary>The loader's unload: raises Shutdown.</summary>
        Public Sub [Stop]()
            OnShutdown()
        End Sub
    End Class
End Namespace

Namespace Microsoft.Office.Tools.Ribbon
    Public Class RibbonFactory
    End Class

    Public MustInherit Class RibbonCollectionBase
        Protected Sub New(ByVal factory As RibbonFactory)
        End Sub
        Protected Function GetRibbonContextCollection(Of T)(ByVal context As Object) As T
            Return Nothing
        End Function
    End Class
End Namespace
