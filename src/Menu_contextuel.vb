Imports System.Runtime.InteropServices
Imports System.IO
Imports Office = Microsoft.Office.Core

<ComVisible(True)>
Partial Public Class Menu_contextuel
    Implements Office.IRibbonExtensibility


    ''' <summary>
    ''' Assigned only in Ribbon_Load, from the handle Office passes when it loads the ribbon.
    ''' </summary>
    Private ribbon As Office.IRibbonUI

    Public Sub New()

    End Sub

    ''' <summary>
    ''' Office calls this for each ribbon ID it loads. Only the Outlook main window ID gets the
    ''' embedded XML. Every other ID gets an empty string, so no custom UI appears there.
    ''' </summary>
    Public Function GetCustomUI(ByVal ribbonID As String) As String Implements Office.IRibbonExtensibility.GetCustomUI
        Dim ribbonXml As String = String.Empty

        Select Case ribbonID
            Case "Microsoft.Outlook.Explorer"
                ribbonXml = GetResourceText("Winged_VSTO_V2_O13_O16.Menu_contextuel.xml")
        End Select

        Return ribbonXml

    End Function

    ''' <summary>
    ''' This is a ribbon callback. It ignores which control fired it and hands off straight to the
    ''' add-in's DoTransfert.
    ''' </summary>
    Public Sub DoSynchronizeWinged(control As Office.IRibbonControl)
        Globals.Winged.DoTransfert()
    End Sub

    Public Sub Ribbon_Load(ribbonUI As Office.IRibbonUI)
        ribbon = ribbonUI
    End Sub

    ''' <summary>
    ''' One callback serves several buttons and dispatches on control.Id. The first ID only shows a
    ''' hint. The next three open forms with Show rather than ShowDialog, so each click opens
    ''' another non-modal window. Any other ID shows an error box.
    ''' </summary>
    Sub SubParameter(control As Office.IRibbonControl)
        If control.Id = "Parametres" Then
            MessageBox.Show("Choisissez les paramètres FTP ou Mysql pour le paramétrage.")

        ElseIf control.Id = "ParametresFtp" Then
            Dim ftp As New ParametreFTP
            ftp.Show()
        ElseIf control.Id = "ParametresMysql" Then

            Dim db As New ParametreDB
            db.Show()
        ElseIf control.Id = "ProtocoleTr" Then

            Dim proto As New protocoleTR
            proto.Show()

        Else
            MessageBox.Show("Erreur Bouton inconus.")
        End If

    End Sub


    ''' <summary>
    ''' Walks the assembly's manifest resource names with a case-insensitive ordinal comparison and
    ''' returns the full text of the first match. If no name matches, it returns Nothing, which
    ''' GetCustomUI then hands back to Office.
    ''' </summary>
    Private Shared Function GetResourceText(ByVal resourceName As String) As String
        Dim asm As Reflection.Assembly = Reflection.Assembly.GetExecutingAssembly()
        Dim resourceNames() As String = asm.GetManifestResourceNames()
        For i As Integer = 0 To resourceNames.Length - 1
            If String.Compare(resourceName, resourceNames(i), StringComparison.OrdinalIgnoreCase) = 0 Then
                Using resourceReader As IO.StreamReader = New IO.StreamReader(asm.GetManifestResourceStream(resourceNames(i)))
                    If resourceReader IsNot Nothing Then
                        Return resourceReader.ReadToEnd()
                    End If
                End Using
            End If
        Next
        Return Nothing
    End Function
End Class
