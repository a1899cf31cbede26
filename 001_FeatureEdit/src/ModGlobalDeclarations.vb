' Holds state shared across the program: the PC-DMIS automation objects that callers set and then
' read here, a string resource instance, a language flag, and two field objects created once. It
' also offers one helper that reports a caught exception to the user in a warning message box.
Imports System.Data.OleDb
Imports PCDLRN
Imports PcdConnect


Namespace FeatureEdit
Module ModGlobalDeclarations
#Region "Public Declarations"

    'Application Object  PC_DMIS
    Friend pcd As PCDLRN.Application
    'Collection of Partprograms in PC_DMIS
    Friend pps As PartPrograms
    'Current Partprogram in PC_DMIS
    Friend pp As PartProgram
    'Collection of Commands
    Friend cmds As Commands
    'Current Command
    Friend cmd As Command
    'Current Cadmodel
    Friend cadMod As CadModel

    Friend res As New FeatureEdit.AutoFeatureEditRessources.StringRes              'Ressource

    'User selected Language
    Friend bUserSelectedOtherLanguage As Boolean = False

#End Region


    Friend myKFields As New oKFieldsForLanromex
    Friend mySupportedKFelder As New SupportedKFields

    ''' <summary>
    ''' Shows the exception text, a blank line, then the caller's name passed in sSubOrFunctionName,
    ''' under the product name as the title.
    ''' </summary>
    Friend Sub GenericExeptionMessage(ByVal locEx As Exception, ByVal sSubOrFunctionName As String)
        Try
            MessageBox.Show(locEx.Message & vbNewLine & vbNewLine & sSubOrFunctionName, My.Application.Info.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Catch ex As Exception
            ' If the first box throws, that new error is shown with this helper's name, and
            ' nothing catches a failure here.
            MessageBox.Show(ex.Message & vbNewLine & vbNewLine & "GenericExeptionMessage", My.Application.Info.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

End Module
End Namespace
