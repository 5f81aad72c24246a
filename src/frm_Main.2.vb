#Region "Imports"

Imports Microsoft.WindowsCE.Forms
Imports OpenNETCF.Windows.Forms
Imports Microsoft.Win32

#End Region
Partial Public Class frm_Main

    Inherits System.Windows.Forms.Form


#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Declared WithEvents, so methods in this partial class can handle this list's events through
    ''' Handles clauses.
    ''' </summary>
    Public WithEvents advL_MenuSys As Resco.Controls.AdvancedList
    Public WithEvents menuMain As System.Windows.Forms.MainMenu
    ''' <summary>
    ''' The ImageList is also WithEvents and Public, so code outside the form can reach it.
    ''' </summary>
    Public WithEvents imgLst_Menu As System.Windows.Forms.ImageList

#End Region
End Class
