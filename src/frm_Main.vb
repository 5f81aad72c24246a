' Declares the state and designer controls that the other partial parts of this main form share.
' This includes a DataSet and ADOCE adapter for the database, a working date that starts at today,
' the current view section and sort key, the IDs and list indices of the selected contact and
' appointment, edit flags and colour settings. The constructor builds the controls through
' InitializeComponent, so none of them exist before it returns. Because the controls are declared
' WithEvents, handlers elsewhere in the class can bind to them with Handles clauses.
Imports System.Data
Imports InTheHand.Data.Adoce
Imports System.Drawing.Color
Imports InTheHand.WindowsMobile.PocketOutlook
Imports Resco.Controls

Partial Public Class frm_Main
    Inherits System.Windows.Forms.Form

#Region " Declarations "

    'Outlook Datei
    Public clsPO As New cls_PO

    'Globale Variablen für die Database
    Public wkSelDate As DateTime = Date.Today
    ''' <summary>
    ''' Created empty with the form, so it is never Nothing, but it holds no tables until something
    ''' fills it.
    ''' </summary>
    Public dset As New DataSet
    ''' <summary>
    ''' Stays Nothing until it is assigned, so any fill or update through it must come after that.
    ''' </summary>
    Public daaAll As AdoceDataAdapter

    'Status
    Private Enum Form_Viewmode
        ''' <summary>
        ''' The members get the implicit values 0, 1 and 2 in declaration order.
        ''' </summary>
        AdvL_Geburtstage = 0
        AdvL_Anniversary
        advL_Contacts
    End Enum
    ''' <summary>
    ''' Holds the section as a plain Integer, so comparisons with Form_Viewmode members rely on
    ''' implicit conversion. The form starts in the birthday section (0).
    ''' </summary>
    Private swCurrSection As Integer = Form_Viewmode.AdvL_Geburtstage
    Private swImportSection As Integer = 0
    ''' <summary>
    ''' The sort is tracked as a string key, so every code path that sets or tests it must use the
    ''' same literal.
    ''' </summary>
    Public swCurrSort As String = "ABC_ASC"
    Public swCurrContID As String
    Public swCurrAppID As String
    ''' <summary>
    ''' A value of -1 means no row is selected, so check for it before using the index in a list.
    ''' </summary>
    Public swCurrIdxAdvCont As Int32 = -1
    Public swCurrIdxAdvApp As Int32 = -1
    Public swEditCont As Boolean = False
    Public swEditApp As Boolean = False
    Public swFirstApp As Boolean = False
    Private swLoaded As Boolean = False

    'Parms
    Public wkBackColor As Drawing.Color
    ''' <summary>
    ''' Colours that are never assigned keep the default Color value, which is Color.Empty.
    ''' </summary>
    Public wkTableBackColor As Drawing.Color
    Public wkTableHeaderColor As Drawing.Color
    Public wkTableSelectedColor As Drawing.Color
    Public wkMenuColor As Drawing.Color
    Public wkButtonColor As Drawing.Color

    'Menüvariablen
    Private wkMenuIndex As Integer

#End Region

#Region " Windows Form Designer generated code "

    Public Sub New()
        ' The base Form must be constructed before InitializeComponent adds controls to it.
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Only forwards to the base class, because this part declares no components container of
        ' its own to dispose.
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents pnlControl As System.Windows.Forms.Panel
    Friend WithEvents pnlControlAdvL As System.Windows.Forms.Panel
    Friend WithEvents cmdAdvL_MonthUp As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents cmdAdvL_MonthSelect As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents cmdAdvL_MonthDown As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents pnlButtonControl As System.Windows.Forms.Panel
    Friend WithEvents pnlButtonScroll As System.Windows.Forms.Panel
    Friend WithEvents sysMenuFile As System.Windows.Forms.MenuItem
    Friend WithEvents sysMenuInfo As System.Windows.Forms.MenuItem
    Friend WithEvents advL_Birthdays As Resco.Controls.AdvancedList
    Friend WithEvents SoundPlayer1 As OpenNETCF.Windows.Forms.SoundPlayer
    Friend WithEvents cmdLbl_AdvlHeader As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents imgLst_Areas As System.Windows.Forms.ImageList
    Friend WithEvents cmdBirthdays As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents cmdAdvL_Today As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents cmdContacts As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents progressImport As OpenNETCF.Windows.Forms.ProgressBarEx
    Friend WithEvents lbl_Descr_Contactimport As System.Windows.Forms.Label
    Friend WithEvents cmdImpStart As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents cmdImpCancel As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents pnlImportInt As System.Windows.Forms.Panel
    Friend WithEvents pnlImport As System.Windows.Forms.Panel
    Friend WithEvents imgLst_Settings As System.Windows.Forms.ImageList
    Friend WithEvents pnlContrUserAdmin As System.Windows.Forms.Panel
    Friend WithEvents imgLst_Buttons As System.Windows.Forms.ImageList
    Friend WithEvents cmdSortByAnniDSet As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents cmdSortByBirthDSet As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents cmdSortByABC As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents cmdDelContCancel As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents cmdDelContSubmit As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents lblDelCont As System.Windows.Forms.Label
    Friend WithEvents chBxDelFromOutlook As System.Windows.Forms.CheckBox
    Friend WithEvents pnlDelCont As System.Windows.Forms.Panel
    Friend WithEvents pnlDelContInt As System.Windows.Forms.Panel
    Friend WithEvents chBxDelReminders As System.Windows.Forms.CheckBox
    Friend WithEvents cmdConfirmImport As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents cmdAddContMenu As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents lblSortFunc As System.Windows.Forms.Label
    ''' <summary>
    ''' Soft input panel, declared with the other controls so its events can be handled like theirs.
    ''' </summary>
    Friend WithEvents SIP As Microsoft.WindowsCE.Forms.InputPanel

#End Region

End Class
