' Stand-in for Microsoft.Office.Core (Office's ribbon interfaces), with only what the add-in
' uses. The host (Host.vb) reads the ribbon XML and calls its callbacks by name.
Namespace Microsoft.Office.Core

    ''' <summary>What the host asks the add-in for: the ribbon XML of a window kind.</summary>
    Public Interface IRibbonExtensibility
        Function GetCustomUI(ByVal ribbonID As String) As String
    End Interface

    ''' <summary>The ribbon handed to the onLoad callback.</summary>
    Public Interface IRibbonUI
    End Interface

    ''' <summary>The button handed to an onAction callback.</summary>
    Public Interface IRibbonControl
        ReadOnly Property Id As String
    End Interface

End Namespace
