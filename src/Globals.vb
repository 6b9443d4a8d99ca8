<System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Tools.Office.ProgrammingModel.dll", "15.0.0.0")>  _
Partial Friend NotInheritable Class Globals

    Private Shared _factory As Microsoft.Office.Tools.Outlook.Factory

    Private Shared _ThisRibbonCollection As ThisRibbonCollection

    Private Shared _ThisFormRegionCollection As ThisFormRegionCollection

    ''' <summary>
    ''' Private so the class is used only through its Shared members.
    ''' </summary>
    Private Sub New()
    End Sub

    ''' <summary>
    ''' Set once: the first non-Nothing assignment sticks and any later one, even of the same
    ''' object, throws NotSupportedException. Assigning Nothing while unset leaves it unset.
    ''' </summary>
    Friend Shared Property Winged() As Winged
        Get
            Return _Winged
        End Get
        Set
            If _Winged Is Nothing Then
                _Winged = Value
            Else
                Throw New NotSupportedException()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same set-once rule as Winged; Ribbons reads this field, so it must be assigned before
    ''' Ribbons is first used.
    ''' </summary>
    Friend Shared Property Factory() As Microsoft.Office.Tools.Outlook.Factory
        Get
            Return _factory
        End Get
        Set
            If _factory Is Nothing Then
                _factory = Value
            Else
                Throw New NotSupportedException
            End If
        End Set
    End Property

    Friend Shared ReadOnly Property Ribbons() As ThisRibbonCollection
        Get
            ' Built on first read and cached; if Factory is still Nothing this line throws
            ' NullReferenceException.
            If (_ThisRibbonCollection Is Nothing) Then
                _ThisRibbonCollection = New ThisRibbonCollection(_factory.GetRibbonFactory())
            End If
            Return _ThisRibbonCollection
        End Get
    End Property

    Friend Shared ReadOnly Property FormRegions() As ThisFormRegionCollection
        Get
            ' Cached on first read, so Winged must be set beforehand; the list from
            ' GetFormRegions() is taken only once.
            If (_ThisFormRegionCollection Is Nothing) Then
                _ThisFormRegionCollection = New ThisFormRegionCollection(Globals.Winged.GetFormRegions())
            End If
            Return _ThisFormRegionCollection
        End Get
    End Property
End Class

'''<summary>
'''ThisRibbonCollection est une classe wrapper destinée à l'accés efficace 
'''des rubans de contexte associés à des inspecteurs ou des explorateurs.
'''</summary>
<System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Tools.Office.ProgrammingModel.dll", "15.0.0.0")>  _
Friend NotInheritable Class ThisRibbonCollection
    Inherits Microsoft.Office.Tools.Ribbon.RibbonCollectionBase

    Friend Sub New(ByVal factory As Microsoft.Office.Tools.Ribbon.RibbonFactory)
        MyBase.New(factory)
    End Sub

    '''<summary>
    '''Récupération du ruban associé à l'instance spécifiée d'un inspecteur.
    '''</summary>
    Default Friend ReadOnly Property Item(ByVal inspector As Microsoft.Office.Interop.Outlook.Inspector) As ThisRibbonCollection
        Get
            ' The inspector and explorer overloads let callers write Globals.Ribbons(inspector) or
            ' Globals.Ribbons(explorer).
            Return Me.GetRibbonContextCollection(Of ThisRibbonCollection)(inspector)
        End Get
    End Property

    '''<summary>
    '''Récupération du ruban associé à l'instance spécifiée d'un explorer.
    '''</summary>
    Default Friend ReadOnly Property Item(ByVal explorer As Microsoft.Office.Interop.Outlook.Explorer) As ThisRibbonCollection
        Get
            Return Me.GetRibbonContextCollection(Of ThisRibbonCollection)(explorer)
        End Get
    End Property
End Class

'''<summary>
'''ThisFormRegionCollection est une classe wrapper destinée à l'accés efficace 
'''des FormRégions associés au projet.
'''</summary>
<System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
Friend NotInheritable Class ThisFormRegionCollection
    Inherits Microsoft.Office.Tools.Outlook.FormRegionCollectionBase

    Public Sub New(ByVal list As System.Collections.Generic.IList(Of Microsoft.Office.Tools.Outlook.IFormRegion))
        MyBase.New(list)
    End Sub

    '''<summary>
    '''Récupération de la FormRégion associée à l'instance spécifiée d'un explorer.
    '''</summary>
    Default Friend ReadOnly Property Item(ByVal explorer As Microsoft.Office.Interop.Outlook.Explorer) As WindowFormRegionCollection
        Get
            ' Returns only the regions of this explorer; CType throws InvalidCastException if
            ' another collection type comes back.
            Return CType(Globals.Winged.GetFormRegions(explorer, GetType(WindowFormRegionCollection)), WindowFormRegionCollection)
        End Get
    End Property

    '''<summary>
    '''Récupération de la FormRégion associée à l'instance spécifiée d'un inspecteur.
    '''</summary>
    Default Friend ReadOnly Property Item(ByVal inspector As Microsoft.Office.Interop.Outlook.Inspector) As WindowFormRegionCollection
        Get
            Return CType(Globals.Winged.GetFormRegions(inspector, GetType(WindowFormRegionCollection)), WindowFormRegionCollection)
        End Get
    End Property
End Class

'''<summary>
'''WindowFormRegionCollection est une classe wrapper destinée à l'accés efficace à toutes les
'''instances de WindowFormRegion créées pour un explorateur ou un inspecteur spécifique.
'''</summary>
<System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
Friend NotInheritable Class WindowFormRegionCollection
    Inherits Microsoft.Office.Tools.Outlook.FormRegionCollectionBase

    Public Sub New(ByVal list As System.Collections.Generic.IList(Of Microsoft.Office.Tools.Outlook.IFormRegion))
        MyBase.New(list)
    End Sub

End Class
