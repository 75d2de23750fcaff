' Stand-in for the VSTO ribbon (Microsoft.Office.Tools.Ribbon): the controls and events that the
' add-in's ribbon uses. PerformClick and SelectItem are what a click on the ribbon does.
Imports System.ComponentModel

Namespace Microsoft.Office.Tools.Ribbon

    Public Enum RibbonControlIdType
        Custom
        Office
    End Enum

    Public Class RibbonControlEventArgs
        Inherits EventArgs
    End Class

    Public Class RibbonUIEventArgs
        Inherits EventArgs
    End Class

    Public Delegate Sub RibbonControlEventHandler(ByVal sender As Object, ByVal e As RibbonControlEventArgs)
    Public Delegate Sub RibbonUIEventHandler(ByVal sender As Object, ByVal e As RibbonUIEventArgs)

    Public Class RibbonControlId
        Public Property ControlIdType As RibbonControlIdType
    End Class

    Public Class RibbonControl
        Public Property Name As String
        Public Property Label As String
        Public Property ScreenTip As String
        Public Property SuperTip As String
        Public Property KeyTip As String
        Public Property Tag As Object
        Public Property Enabled As Boolean = True
        Public Property Visible As Boolean = True

        ''' <summary>
        ''' These layout calls do nothing in this stub, unlike VSTO, where SuspendLayout defers the
        ''' control's layout until ResumeLayout or PerformLayout.
        ''' </summary>
        Public Sub SuspendLayout()
        End Sub

        Public Sub ResumeLayout(ByVal performLayout As Boolean)
        End Sub

        Public Sub PerformLayout()
        End Sub
    End Class

    Public Class RibbonDropDownItem
        Inherits RibbonControl
    End Class

    Public Class RibbonTab
        Inherits RibbonControl

        Public ReadOnly Property ControlId As New RibbonControlId()
        Public ReadOnly Property Groups As New List(Of RibbonGroup)
    End Class

    Public Class RibbonGroup
        Inherits RibbonControl

        Public ReadOnly Property Items As New List(Of RibbonControl)
    End Class

    Public Class RibbonButton
        Inherits RibbonControl

        Public Event Click As RibbonControlEventHandler

        Public Sub PerformClick()
            RaiseEvent Click(Me, New RibbonControlEventArgs())
        End Sub
    End Class

    Public Class RibbonDropDown
        Inherits RibbonControl

        Public ReadOnly Property Items As New List(Of RibbonDropDownItem)
        Public ReadOnly Property Buttons As New List(Of RibbonButton)
        Public Property SelectedItemIndex As Integer

        Public Event SelectionChanged As RibbonControlEventHandler

        Public Sub SelectItem(ByVal index As Integer)
            SelectedItemIndex = index
            RaiseEvent SelectionChanged(Me, New RibbonControlEventArgs())
        End Sub
    End Class

    Public Class RibbonFactory
        Public Function CreateRibbonTab() As RibbonTab
            Return New RibbonTab()
        End Function

        Public Function CreateRibbonGroup() As RibbonGroup
            Return New RibbonGroup()
        End Function

        Public Function CreateRibbonDropDown() As RibbonDropDown
            Return New RibbonDropDown()
        End Function

        Public Function CreateRibbonButton() As RibbonButton
            Return New RibbonButton()
        End Function

        Public Function CreateRibbonDropDownItem() As RibbonDropDownItem
            Return New RibbonDropDownItem()
        End Function
    End Class

    Public Class RibbonBase
        Inherits Component

        Public Event Load As RibbonUIEventHandler
        Public Event Close As EventHandler

        Protected Sub New(ByVal factory As RibbonFactory)
            Me.Factory = factory
        End Sub

        Public ReadOnly Property Factory As RibbonFactory
        Public ReadOnly Property Tabs As New List(Of RibbonTab)
        Public Property Name As String
        Public Property RibbonType As String

        Friend Sub RaiseLoad()
            RaiseEvent Load(Me, New RibbonUIEventArgs())
        End Sub

        Friend Sub RaiseClose()
            RaiseEvent Close(Me, EventArgs.Empty)
        End Sub
    End Class

    Public Class RibbonCollectionBase
        Protected Sub New(ByVal factory As RibbonFactory)
        End Sub

        Protected Function GetRibbon(Of T As RibbonBase)() As T
            Return WordStandIn.AddInHost.Current.Ribbons.OfType(Of T)().FirstOrDefault()
        End Function
    End Class

End Namespace
