' Designer-generated half of a Krypton-styled form that declares its menu and panel controls and
' keeps fields for a DataTable, a VistaDB data adapter, a string collection and a proxy to the EU
' checkVatService web service.
Imports VatCheckService.eu.europa.ec
Imports VistaDB.Provider
Imports Microsoft.Win32


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMain
    Inherits ComponentFactory.Krypton.Toolkit.KryptonForm

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes the base Dispose run even if disposing the components throws.
        Try
            ' The components container is released only on explicit disposal and only when it
            ' exists.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents menuForm As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuForm1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuForm10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents menuForm11 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents panDelay As ComponentFactory.Krypton.Toolkit.KryptonPanel

#Region "Member Variables"

    Private moDataTable As DataTable
    Private moDataAdapter As VistaDBDataAdapter

    Private mcStates As Specialized.StringCollection
    ''' <summary>
    ''' Proxy type comes from the eu.europa.ec namespace imported at the top.
    ''' </summary>
    Private moService As eu.europa.ec.checkVatService

#End Region

End Class
