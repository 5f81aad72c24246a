Option Strict Off
Option Explicit On

Imports cylaRia.dev.license
Imports OpenNETCF.Windows.Forms
Imports InTheHand.WindowsMobile.PocketOutlook
Imports Mooseworks


Partial Public Class frm_Main
    Inherits System.Windows.Forms.Form

#Region "Form Handlers"

    Private Sub frm_Main_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Activated
        'Den aktuelle SEITE des Baumansichten bereich wird aktiviert
        If swLoaded Then
            ' Only the birthday section reruns its today view when focus returns, and only after
            ' swLoaded is set, so an Activated event that fires before loading has finished clicks
            ' nothing.
            If swCurrSection = Form_Viewmode.AdvL_Geburtstage Then cmdAdvL_Today.PerformClick()
        End If
    End Sub

#End Region

End Class
