' Stand-in for the VSTO runtime (Microsoft.Office.Tools, Microsoft.Office.Tools.Word and
' Microsoft.VisualStudio.Tools.Applications.Runtime): only the members that the add-in's designer
' files call. AddInHost in Host.vb does the host's part of loading an add-in.

Namespace Microsoft.VisualStudio.Tools.Applications.Runtime

    ''' <summary>Marks the class that the host creates as the add-in.</summary>
    <AttributeUsage(AttributeTargets.Class)>
    Public NotInheritable Class StartupObjectAttribute
        Inherits Attribute

        Public Sub New(ByVal index As Integer)
        End Sub
    End Class

End Namespace

Namespace Microsoft.Office.Tools

    Public Class AddInBase
        Private ReadOnly mobjServices As IServiceProvider

        Public Event Startup As EventHandler
        Public Event Shutdown As EventHandler

        Protected Sub New(ByVal factory As Object, ByVal serviceProvider As IServiceProvider,
                ByVal primaryCookie As String, ByVal identifier As String)
            mobjServices = serviceProvider
        End Sub

        ''' <summary>The stand-in caches no data, so there is never a data host.</summary>
        Protected ReadOnly Property DataHost As Object
            Get
                Return Nothing
            End Get
        End Property

        Protected Function GetHostItem(Of T)(ByVal type As Type, ByVal cookie As String) As T
            Return CType(mobjServices.GetService(type), T)
        End Function

        Protected Overridable Sub Initialize()
        End Sub

        Protected Overridable Sub InitializeDataBindings()
        End Sub

        Protected Overridable Sub FinishInitialization()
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

        ''' <summary>The order in which the host starts an add-in.</summary>
        Friend Sub Start()
            Initialize()
            InitializeDataBindings()
            FinishInitialization()
        End Sub

        Friend Sub Close()
            OnShutdown()
        End Sub
    End Class

    ''' <summary>
    ''' In this stub the collection holds no panes, and BeginInit, EndInit and Dispose do nothing.
    ''' VSTO's collection holds the add-in's task panes and disposes them with it.
    ''' </summary>
    Public Class CustomTaskPaneCollection
        Implements IDisposable

        Public Sub BeginInit()
        End Sub

        Public Sub EndInit()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class SmartTagCollection
        Inherits CustomTaskPaneCollection
    End Class

End Namespace

Namespace Microsoft.Office.Tools.Word

    Public Class ApplicationFactory
        Private ReadOnly mobjRibbonFactory As New Ribbon.RibbonFactory()

        Public Function GetRibbonFactory() As Ribbon.RibbonFactory
            Return mobjRibbonFactory
        End Function

        Public Function CreateCustomTaskPaneCollection(ByVal host As Object, ByVal container As Object,
                ByVal primaryCookie As String, ByVal identifier As String, ByVal owner As Object) As CustomTaskPaneCollection
            Return New CustomTaskPaneCollection()
        End Function

        Public Function CreateSmartTagCollection(ByVal host As Object, ByVal container As Object,
                ByVal primaryCookie As String, ByVal identifier As String, ByVal owner As Object) As SmartTagCollection
            Return New SmartTagCollection()
        End Function
    End Class

End Namespace
