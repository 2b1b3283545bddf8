' Holds shared references for the whole add-in: the add-in object, the Office tools factory and
' the ribbon collection. The add-in and the factory can each be set only once. The ribbons are
' built from the factory the first time they are read.
<Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
 Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Tools.Office.ProgrammingModel.dll", "14.0.0.0")> _
Partial Friend NotInheritable Class Globals

    Private Shared _factory As Global.Microsoft.Office.Tools.Factory
    Private Shared _ThisAddIn As ThisAddIn
    Private Shared _ThisRibbonCollection As ThisRibbonCollection

    Private Sub New()
    End Sub

    Friend Shared Property ThisAddIn() As ThisAddIn
        Get
            Return _ThisAddIn
        End Get
        Set(ByVal value As ThisAddIn)
            ' A second assignment throws NotSupportedException, even when the value is the same
            ' object. Assigning Nothing while the field is unset leaves it unset, so a later
            ' assignment is still accepted.
            If _ThisAddIn Is Nothing Then
                _ThisAddIn = value
            Else
                Throw New System.NotSupportedException()
            End If
        End Set
    End Property

    Friend Shared Property Factory() As Global.Microsoft.Office.Tools.Factory
        Get
            Return _factory
        End Get
        Set(ByVal value As Global.Microsoft.Office.Tools.Factory)
            If _factory Is Nothing Then
                _factory = value
            Else
                Throw New System.NotSupportedException()
            End If
        End Set
    End Property

    Friend Shared ReadOnly Property Ribbons() As ThisRibbonCollection
        Get
            ' Built on first read, so Factory must be set before this; if _factory is still
            ' Nothing, the GetRibbonFactory call throws.
            If _ThisRibbonCollection Is Nothing Then
                _ThisRibbonCollection = New ThisRibbonCollection(_factory.GetRibbonFactory())
            End If
            Return _ThisRibbonCollection
        End Get
    End Property
End Class
