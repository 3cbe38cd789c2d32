' Stand-in for DevExpress DevExpress.LookAndFeel, DevExpress.Skins, DevExpress.UserSkins (the control suite cannot be had here): look and feel and skins.
Imports System.ComponentModel
Imports System.Drawing.Printing
Imports System.Collections.Specialized
Imports System.IO
Imports DevExpress.Data
Imports DevExpress.LookAndFeel
Imports DevExpress.Skins
Imports DevExpress.UserSkins
Imports DevExpress.Utils
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Mask
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.BandedGrid
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Card
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraLayout
Imports DevExpress.XtraNavBar
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraReports.UI
Imports DevExpress.XtraTab
Imports DevExpress.XtraTreeList
Imports DevExpress.XtraTreeList.Columns
Imports DevExpress.XtraTreeList.Nodes
Imports DevExpress.XtraTreeList.StyleFormatConditions

Namespace DevExpress.LookAndFeel

Public Class DefaultLookAndFeel
    Inherits System.ComponentModel.Component
    Public Sub New()
    End Sub
    Public Sub New(container As IContainer)
        If container IsNot Nothing Then container.Add(Me)
    End Sub
    Public ReadOnly Property LookAndFeel As New UserLookAndFeel
End Class

Public Class LookAndFeelHelper
    Public Shared Sub ForceDefaultLookAndFeelChanged()
    End Sub
End Class

Public Class UserLookAndFeel
    Public Property SkinName As String
    Public Shared ReadOnly Property [Default] As New UserLookAndFeel
    Public Sub SetSkinStyle(skinName As String)
        Me.SkinName = skinName
    End Sub
End Class

End Namespace

Namespace DevExpress.Skins

Public Class SkinManager
    Public Shared Sub EnableFormSkins()
    End Sub
End Class

End Namespace

Namespace DevExpress.UserSkins

Public Class BonusSkins
    Public Shared Sub Register()
    End Sub
End Class

End Namespace
