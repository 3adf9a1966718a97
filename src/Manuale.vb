' A partial DevExpress user control class that declares the layout groups, tree lists, text
' editors and picture editor placed on the control, and cleans up its component container on
' disposal. Its declarations region also holds shared state typed as Object for late-bound Excel
' automation, together with local copies of Excel enumeration values used with those objects.
Imports xlApp = Microsoft.Office.Interop.Excel
Imports System.Windows.Forms
Imports DevExpress.XtraPrinting
Imports System.Data.SqlClient

Imports Inventor
Imports DevExpress.XtraEditors
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Manuale
    Inherits DevExpress.XtraEditors.XtraUserControl

    'UserControl esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' When disposing is False the call comes from finalization, so the managed container is
        ' left alone; components stays Nothing if no component was registered.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base control is disposed in both cases, after the container.
        MyBase.Dispose(disposing)
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handlers attach to these controls through Handles clauses.
    ''' </summary>
    Friend WithEvents LayoutControl1 As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents InvTree As DevExpress.XtraTreeList.TreeList
    Friend WithEvents CopTree As DevExpress.XtraTreeList.TreeList
    Friend WithEvents TreeList2 As DevExpress.XtraTreeList.TreeList
    Friend WithEvents TabbedControlGroup1 As DevExpress.XtraLayout.TabbedControlGroup
    Friend WithEvents LayoutControlGroupManDis As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItem2 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem1 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem3 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents SplitterItem1 As DevExpress.XtraLayout.SplitterItem
    Friend WithEvents SplitterItem2 As DevExpress.XtraLayout.SplitterItem
    Friend WithEvents SplitterItem3 As DevExpress.XtraLayout.SplitterItem
    Friend WithEvents TextEdit2 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents TextEdit1 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LayoutControlGroupManDati As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItem6 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem5 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents TabbedControlGroup2 As DevExpress.XtraLayout.TabbedControlGroup
    Friend WithEvents LayoutControlGroupManPreview As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlGroupManDett As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents TextEdit4 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents TextEdit3 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LayoutControlManPartNumber As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlManDesc As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EmptySpaceItem1 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents PictureEdit1 As DevExpress.XtraEditors.PictureEdit
    Friend WithEvents LayoutControlItem4 As DevExpress.XtraLayout.LayoutControlItem

#Region "Dichiarazioni"
    Private blnExcelOpen As Boolean
    ''' <summary>
    ''' These Excel references are typed Object, so member calls on them are resolved at run time
    ''' rather than through the imported xlApp interop alias.
    ''' </summary>
    Private objXl As Object
    Private wbNew As Object
    Private shNew As Object
    Private objLastSheet As Object
    Private nFoglioErr As Object
    Private wndstate As Object
    ''' <summary>
    ''' These three values match Excel's window-state enumeration, so a window state can be set
    ''' without referencing the interop enum.
    ''' </summary>
    Private Const xlMaximized As Integer = -4137
    Private Const xlMinimized As Integer = -4140
    Private Const xlNormal As Integer = -4143

    ''' <summary>
    ''' The array stays Nothing until it is sized with ReDim.
    ''' </summary>
    Private arrFogliCanc() As Object

    'Per le lingue

    Private Const xlDiagonalDown = &H5
    Private Const xlDiagonalUp = &H6
    ''' <summary>
    ''' Hex literals without a type suffix are Integer, so &amp;HFFFFEFD2 is -4142 and
    ''' &amp;HFFFFEFF7 is -4105, matching Excel's xlNone and xlAutomatic.
    ''' </summary>
    Private Const xlNone = &HFFFFEFD2
    Private Const xlEdgeLeft = &H7
    Private Const xlContinuous = &H1
    Private Const xlAutomatic = &HFFFFEFF7
    Private Const xlThin = &H2
    Private Const xlEdgeTop = &H8
    Private Const xlEdgeBottom = &H9
    Private Const xlEdgeRight = &HA
    Private Const xlInsideVertical = &HB
    Private Const xlInsideHorizontal = &HC

    ''' <summary>
    ''' This Size structure starts at zero width and height until it is assigned.
    ''' </summary>
    Private oldSizeImage As Drawing.Size
    Private icoManual As ImageList

    Private blnModulo As Boolean

    ''' <summary>
    ''' At class level, Dim declares a private field.
    ''' </summary>
    Dim projectId As String
#End Region

End Class
