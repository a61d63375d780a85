' Declares part of a Windows Forms window class: the routine that disposes it and the private
' fields that hold its state. On disposal, the form's component container is released first, and
' then the base form cleans up.
Imports PureComponents.Navigator
Imports PureComponents.ActionSet.RibbonUI
Imports PureComponents.ActionSet.Items

<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class RibbonForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base form is still disposed if releasing the components
        ' throws an exception.
        Try
            ' Components are released only on an explicit dispose call, not from the finalizer
            ' path, and only when the container was actually created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The same disposing flag is passed on so the base class can tell explicit disposal
            ' apart from finalization.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

#Region "Private Fields "

    Private _textIndent As Integer

    Private _includeHeaders As Boolean
    Private _DocumentData As DocumentData

    Private _appChanged As Boolean
    Private _groupChanged As Boolean
    Private _nodeChanged As Boolean
    Private _contentChanged As Boolean

    Private _groupDeleted As Boolean
    Private _nodeDeleted As Boolean

    Private _mouseDown As Boolean
    Private _dragDropHandled As Boolean

    Private _clickedGroup As Group

    Private _selectedNode As Node

    Private _mruManager As MruManager

    Private _printFrom As Integer

#End Region

End Class
