' Holds the designer-managed half of a Windows Forms form: a Dispose override that releases the
' designer's component container, plus the control fields. The combo boxes, labels and DormeVan
' controls are WithEvents fields, so handlers in the class can attach with Handles clauses.
Imports System.Drawing.Drawing2D
Imports System.Runtime.InteropServices
Imports System.Web.Script.Serialization

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_Config
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base Form disposal run even if disposing the container
        ' throws.
        Try
            ' Only an explicit Dispose call passes True, and components stays Nothing when no
            ' designer component needed a container, so both checks are needed.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Cmb_S2_B107 As System.Windows.Forms.ComboBox
    Friend WithEvents Cmb_S2_B106 As System.Windows.Forms.ComboBox
    Friend WithEvents Cmb_S2_B105 As System.Windows.Forms.ComboBox
    Friend WithEvents Cmb_S2_B104 As System.Windows.Forms.ComboBox
    Friend WithEvents Cmb_S2_B103 As System.Windows.Forms.ComboBox
    Friend WithEvents Cmb_S2_B102 As System.Windows.Forms.ComboBox
    Friend WithEvents Cmb_S2_B101 As System.Windows.Forms.ComboBox
    Friend WithEvents Control_UCDeck_Button13 As DormeVan.Control_UCDeck_Button
    Friend WithEvents Control_UCDeck_Button14 As DormeVan.Control_UCDeck_Button
    Friend WithEvents Control_UCDeck_Button15 As DormeVan.Control_UCDeck_Button
    Friend WithEvents Control_UCDeck_Button16 As DormeVan.Control_UCDeck_Button
    Friend WithEvents Control_UCDeck_Button17 As DormeVan.Control_UCDeck_Button
    Friend WithEvents Control_UCDeck_Button18 As DormeVan.Control_UCDeck_Button
    Friend WithEvents Control_UCDeck_Button19 As DormeVan.Control_UCDeck_Button
    Friend WithEvents Control_UCDeck_Button20 As DormeVan.Control_UCDeck_Button
    Friend WithEvents Control_UCDeck_Button21 As DormeVan.Control_UCDeck_Button
    Friend WithEvents Cmb_S2_B100 As System.Windows.Forms.ComboBox
    Friend WithEvents Control_UCDeck_Button22 As DormeVan.Control_UCDeck_Button
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    ''' <summary>
    ''' The reset button is a DormeVan.Control_Button, not a Control_UCDeck_Button.
    ''' </summary>
    Friend WithEvents Btn_Reset_Buttons As DormeVan.Control_Button

    ''' <summary>
    ''' These three Dim fields are private, not WithEvents, and start as Nothing or False until
    ''' other code in the class assigns them.
    ''' </summary>
    Dim UC As Plugininterface.Entry

    Dim PluginMain As UCCNCplugin

    Dim draggingForm As Boolean
End Class
