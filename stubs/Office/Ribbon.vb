' Stand-in for the VSTO ribbon (Microsoft.Office.Tools.Ribbon), for loading PelreVo without Office:
' the ribbon, its tabs, groups and controls, kept in memory. PerformLoad and PerformClick do what
' Office does when it shows the ribbon and when the user clicks a button.
Imports System.Collections.Generic

Namespace Microsoft.Office.Tools.Ribbon

    Public Class RibbonUIEventArgs
        Inherits EventArgs
    End Class

    Public Class RibbonControlEventArgs
        Inherits EventArgs

        Friend Sub New(control As RibbonControl)
            Me.Control = control
        End Sub

        Public ReadOnly Property Control As RibbonControl
    End Class

    Public Delegate Sub RibbonUIEventHandler(sender As Object, e As RibbonUIEventArgs)
    Public Delegate Sub RibbonControlEventHandler(sender As Object, e As RibbonControlEventArgs)

    ''' <summary>Creates ribbon controls, and keeps the ribbons created with it.</summary>
    Public Class RibbonFactory
        Private ReadOnly _ribbons As New List(Of RibbonBase)

        Friend Sub Register(r As RibbonBase)
            SyncLock _ribbons : _ribbons.Add(r) : End SyncLock
        End Sub

        ''' <summary>Stand-in only: the ribbons created with this factory.</summary>
        Public ReadOnly Property Ribbons As IList(Of RibbonBase)
            Get
                SyncLock _ribbons : Return _ribbons.ToArray() : End SyncLock
            End Get
        End Property

        Public Function CreateRibbonTab() As RibbonTab
            Return New RibbonTab()
        End Function

        Public Function CreateRibbonGroup() As RibbonGroup
            Return New RibbonGroup()
        End Function

        Public Function CreateRibbonButton() As RibbonButton
            Return New RibbonButton()
        End Function

        Public Function CreateRibbonSeparator() As RibbonSeparator
            Return New RibbonSeparator()
        End Function

        Public Function CreateRibbonLabel() As RibbonLabel
            Return New RibbonLabel()
        End Function
    End Class

    Public MustInherit Class RibbonBase
        Inherits System.ComponentModel.Component
        Private ReadOnly _factory As RibbonFactory

        Public Event Load As RibbonUIEventHandler

        Protected Sub New(factory As RibbonFactory)
            _factory = factory
            factory.Register(Me)
        End Sub

        Public ReadOnly Property Factory As RibbonFactory
            Get
                Return _factory
            End Get
        End Property

        Public Property Name As String
        Public Property RibbonType As String
        Public ReadOnly Property Tabs As New List(Of RibbonTab)

        Public Sub SuspendLayout()
        End Sub

        Public Sub ResumeLayout(Optional performLayout As Boolean = True)
        End Sub

        Public Sub PerformLayout()
        End Sub

        ''' <summary>Stand-in only: Office shows the ribbon, raising Load.</summary>
        Public Sub PerformLoad()
            RaiseEvent Load(Me, New RibbonUIEventArgs())
        End Sub
    End Class

    ''' <summary>What every ribbon control has: a name and a label the host can list.</summary>
    Public MustInherit Class RibbonControl
        Public Property Name As String
        Public Property Label As String
        Public Property Visible As Boolean = True
        Public Property Tag As Object
        Public Property ScreenTip As String
        Public Property SuperTip As String

        Public Sub SuspendLayout()
        End Sub

        Public Sub ResumeLayout(Optional performLayout As Boolean = True)
        End Sub

        Public Sub PerformLayout()
        End Sub
    End Class

    Public Class RibbonTab
        Inherits RibbonControl
        Public ReadOnly Property Groups As New List(Of RibbonGroup)
    End Class

    Public Class RibbonGroup
        Inherits RibbonControl
        Public ReadOnly Property Items As New List(Of RibbonControl)
    End Class

    Public Class RibbonButton
        Inherits RibbonControl

        Public Event Click As RibbonControlEventHandler

        Public Property Image As System.Drawing.Image
        Public Property ShowImage As Boolean
        Public Property ControlSize As Global.Microsoft.Office.Core.RibbonControlSize = Global.Microsoft.Office.Core.RibbonControlSize.RibbonControlSizeRegular
        Public Property Description As String

        ''' <summary>Stand-in only: the user clicks the button, raising Click.</summary>
        Public Sub PerformClick()
            RaiseEvent Click(Me, New RibbonControlEventArgs(Me))
        End Sub
    End Class

    Public Class RibbonLabel
        Inherits RibbonControl
    End Class

    Public Class RibbonSeparator
        Inherits RibbonControl
    End Class

    ''' <summary>The add-in's ribbons, as created with the factory.</summary>
    Public MustInherit Class RibbonCollectionBase
        Private ReadOnly _factory As RibbonFactory

        Protected Sub New(factory As RibbonFactory)
            _factory = factory
        End Sub

        ''' <summary>The ribbon of type T that was created with the factory, or Nothing.</summary>
        Protected Function GetRibbon(Of T As RibbonBase)() As T
            For Each r In _factory.Ribbons
                If TypeOf r Is T Then Return DirectCast(r, T)
            Next
            Return Nothing
        End Function
    End Class

End Namespace
