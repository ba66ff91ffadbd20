' Designer-managed part of the main form: a components container that is disposed with the form,
' toolbar controls declared WithEvents so that Handles clauses elsewhere in the class can bind to
' them, and user32 imports for finding, measuring and z-ordering windows. Dispose releases the
' container before the base Form.
Option Explicit On

Imports System.Security.Cryptography
Imports System.Data.OleDb
Imports System.Data
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Runtime.InteropServices

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Form_Main

  Inherits System.Windows.Forms.Form

  'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
  <System.Diagnostics.DebuggerNonUserCode()> _
  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    ' Finally makes the base Form release its handle even if disposing the components throws.
    Try
      ' Disposing is False on the finalizer path, where managed components must not be touched.
      If disposing AndAlso components IsNot Nothing Then
        components.Dispose()
      End If
    Finally
      MyBase.Dispose(disposing)
    End Try
  End Sub

  'Wird vom Windows Form-Designer benötigt.
  Private components As System.ComponentModel.IContainer

  ''' <summary>
  ''' WithEvents lets Handles clauses bind to these controls, and assigning a new instance moves
  ''' those handlers to it.
  ''' </summary>
  Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
  Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
  Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
  Friend WithEvents Panel1 As System.Windows.Forms.Panel
  Friend WithEvents ToolStripButton4 As System.Windows.Forms.ToolStripButton
  Friend WithEvents TSB_TopMost As System.Windows.Forms.ToolStripButton
  Friend WithEvents TSB_BaumSichtbar As System.Windows.Forms.ToolStripButton
  Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
  Friend WithEvents TSB_PositionSpeichern As System.Windows.Forms.ToolStripButton
  Friend WithEvents ToolStripLabel3 As System.Windows.Forms.ToolStripLabel
  Friend WithEvents TSMI_alle_oeffnen As System.Windows.Forms.ToolStripButton
  Friend WithEvents TSB_anordnen As System.Windows.Forms.ToolStripButton
  Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
  Friend WithEvents TSB_expand As System.Windows.Forms.ToolStripButton
  Friend WithEvents TSB_Collapse As System.Windows.Forms.ToolStripButton
  Friend WithEvents ToolStripLabel4 As System.Windows.Forms.ToolStripLabel


#Region "Deklarationen"

  ''' <summary>
  ''' SetLastError lets Marshal.GetLastWin32Error report the cause after a False return.
  ''' </summary>
  <DllImport("user32.dll", EntryPoint:="SetWindowPos", SetLastError:=True)> _
  Private Shared Function SetWindowPos( _
  ByVal hWnd As IntPtr, ByVal hWndInsertAfter As IntPtr, _
  ByVal X As Integer, ByVal Y As Integer, ByVal cx As Integer, _
  ByVal cy As Integer, ByVal uFlags As Integer) As Boolean
  End Function

  ''' <summary>
  ''' Returns IntPtr.Zero when no window matches; Nothing for either argument matches any class or
  ''' title.
  ''' </summary>
  <DllImport("user32.dll", EntryPoint:="FindWindow", CharSet:=CharSet.Auto, SetLastError:=True)> _
  Private Shared Function FindWindow(ByVal lpClassName As String, ByVal lpWindowName As String) As IntPtr
  End Function

  ''' <summary>
  ''' RECT is passed ByRef so the native call fills it; nonzero means success.
  ''' </summary>
  Private Declare Function GetWindowRect Lib "user32" (ByVal hwnd As IntPtr, ByRef lpRect As RECT) As Integer

  ''' <summary>
  ''' Flags are OR-combined for uFlags, e.g. SWP_NOSIZE Or SWP_NOMOVE = &amp;H3 changes only the
  ''' Z-order.
  ''' </summary>
  Public Const SWP_NOSIZE As Integer = &H1
  Public Const SWP_NOMOVE As Integer = &H2
  Public Const SWP_HIDEWINDOW As Integer = &H80
  Public Const SWP_SHOWWINDOW As Integer = &H40
  ''' <summary>
  ''' As hWndInsertAfter, -2 drops the topmost style and places the window above all non-topmost
  ''' windows.
  ''' </summary>
  Private Const HWND_NOTOPMOST As Integer = -2


  Dim ID_buttonCM As Guid

  ''' <summary>
  ''' Dim at class level declares Private fields visible across the partial class.
  ''' </summary>
  Dim aTN As TreeNode
  Dim dv As DataView
  Dim dv1 As DataView

  Dim alleStrings As String

#End Region

End Class
