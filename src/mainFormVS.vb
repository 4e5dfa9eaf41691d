' Holds the state of a Windows Forms main window: grid columns and menu items wired for events,
' small fixed-size buffers for devices, phone calls, divisions and zones, per-grid edit flags, and
' constants for database file names, version strings, firmware revision sets and zone type codes.
' The constructor only builds the controls, and Dispose releases the component container before
' the base form. The settings, extra-parameter and temperature objects are created as field
' initializers, one of each per form. The table and zone constants are small distinct integers
' used as codes.
Imports System.IO
Imports System.Configuration

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class mainFormVS
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Construction does nothing beyond InitializeComponent, so every field below keeps its
    ''' declared starting value until other code changes it; for example, all four isExitEditRow
    ''' flags start True.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are released only when disposing is True, and the Nothing check
        ' covers a form whose container was never created.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base Dispose runs last and in both paths, so the form itself is torn down after its
        ' component container.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' These are WithEvents fields, so methods with Handles clauses attach to whatever object each
    ''' field holds; assigning a new control to one detaches the handlers from the old control and
    ''' attaches them to the new one.
    ''' </summary>
    Friend WithEvents journalEvent As Windows.Forms.ToolStripButton
    Friend WithEvents УправТеплЗащЗатоплToolStripMenuItem As Windows.Forms.ToolStripMenuItem
    Friend WithEvents ЗагородныйДомToolStripMenuItem As Windows.Forms.ToolStripMenuItem
    Friend WithEvents ДляДомаИОфисаВариант3ToolStripMenuItem As Windows.Forms.ToolStripMenuItem
    Friend WithEvents ДляДомаИОфисаВариант2ToolStripMenuItem As Windows.Forms.ToolStripMenuItem
    Friend WithEvents ДляДомаИОфисаВариант1ToolStripMenuItem As Windows.Forms.ToolStripMenuItem
    Friend WithEvents НадежнаяОхранаToolStripMenuItem As Windows.Forms.ToolStripMenuItem
    Friend WithEvents ОхранаОтПожараToolStripMenuItem As Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnDelAllTelDev As Windows.Forms.Button
    Friend WithEvents iconHeatProtectFlooding As Windows.Forms.ToolStripMenuItem
    Friend WithEvents iconDacha As Windows.Forms.ToolStripMenuItem
    Friend WithEvents reliableProtection As Windows.Forms.ToolStripMenuItem
    Friend WithEvents iconGuardFire As Windows.Forms.ToolStripMenuItem
    Friend WithEvents iconForHomeOffice1 As Windows.Forms.ToolStripMenuItem
    Friend WithEvents iconForHomeOffice2NotMinZone As Windows.Forms.ToolStripMenuItem
    Friend WithEvents iconForHomeOffice3 As Windows.Forms.ToolStripMenuItem
    Friend WithEvents codeTelCall As Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents number As Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents numberTel As Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' Group1 through Group8 are eight separate combo-box columns of the phone-call grid layout.
    ''' </summary>
    Friend WithEvents Group1 As Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents Group2 As Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents Group3 As Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents Group4 As Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents Group5 As Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents Group6 As Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents Group7 As Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents Group8 As Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents ProlongationTelCall As Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents numZone As Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents abonent As Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents onPult As Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents codeDevice As Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn1 As Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DeviceType As Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents NameDevice As Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents numTelDevice As Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents comment As Windows.Forms.DataGridViewTextBoxColumn

    ''' <summary>
    ''' VB array bounds are upper indices, so (3) gives four elements and (9) gives ten; each record
    ''' buffer therefore has one slot more than its declared number.
    ''' </summary>
    Private recTablDevices_(3) As String
    Private recTablAllTelCalls(9) As typeTelCalls
    Private recTablDivis(3) As String
    Private recTabZones(3) As String

    Private Const numParForSaveAlrZone As Integer = 4
    Private previousValueTypeZone As String

    ''' <summary>
    ''' allTablDivis(3, 2) is 4 rows by 3 columns, giving 12 strings; allTabZones(7, 4) is 8 rows by
    ''' 5 columns, giving 40 strings.
    ''' </summary>
    Private allTablTelCalls(9) As typeTelCalls
    Private allTablDivis(3, 2) As String
    Private allTabZones(7, 4) As String

    Private nTDevSelect As Integer = 0

    ''' <summary>
    ''' The four table identifiers take 0 to 3 and moveRecTelCall_ takes the next value, 4, so all
    ''' five stay distinct when passed around as one Integer.
    ''' </summary>
    Private Const tablDevice As Integer = 0
    Private Const tablTelCalls As Integer = 1
    Private Const tablDivision As Integer = 2
    Private Const tablZones As Integer = 3
    Private Const moveRecTelCall_ As Integer = 4

    Protected childKeys As Keys

    Private isDouble As Boolean = False 'Вспомогательная переменная для обработки событий мыши для ComboBox (деление)

    ''' <summary>
    ''' Each grid has its own flag, so leaving edit mode in one grid does not change the edit state
    ''' recorded for the others.
    ''' </summary>
    Private isExitEditRowD As Boolean = True '1 exit from editing row in DATAGRID (Используется только при работе с приборами)
    Private isExitEditRowT As Boolean = True '1 exit from editing row in DATAGRID (Используется только при работе с телефонами)
    Private isExitEditRowS As Boolean = True '1 exit from editing row in DATAGRID (Используется при работе с разделами охраны)
    Private isExitEditRowZ As Boolean = True '1 exit from editing row in DATAGRID (Используется при работе с зонами)
    Private dbVerReading As String = ""

    Private isResize As Boolean = False

    Const fileNameDB As String = "ZalrariaGSM.vdb"
    Const fileNameCopyDB As String = "ZalrariaGSM.tmp"
    Const dirNameDB As String = "DB_VGSM2019"
    Const dbVerOld As String = "1.1"  ' ver of data base (change only if incorrect field will changed)
    Const dbVer As String = "2.0"  ' ver of data base (change only if incorrect field will changed)

    Const maxLenSMS = 15  'Max lenght sms message

    'Temp GSM
    Dim userInput As New System.IO.MemoryStream
    Const minTemp As Integer = -55

    ''' <summary>
    ''' These are three sets of eight constants, each giving software and hardware version and
    ''' revision numbers for gsm and pk; the suffixes 2 and 369BM tell the sets apart.
    ''' </summary>
    Const gsmSoftVER As Integer = 2
    Const gsmSoftREV As Integer = 2
    Const gsmHardVER As Integer = 1
    Const gsmHardREV As Integer = 2
    Const pkSoftVER As Integer = 2
    Const pkSoftREV As Integer = 2
    Const pkHardVER As Integer = 1
    Const pkHardREV As Integer = 1

    Const gsmSoftVER2 As Integer = 2
    Const gsmSoftREV2 As Integer = 6
    Const gsmHardVER2 As Integer = 1
    Const gsmHardREV2 As Integer = 1
    Const pkSoftVER2 As Integer = 2
    Const pkSoftREV2 As Integer = 8
    Const pkHardVER2 As Integer = 1
    Const pkHardREV2 As Integer = 2

    Const gsmSoftVER369BM As Integer = 3
    Const gsmSoftREV369BM As Integer = 3
    Const gsmHardVER369BM As Integer = 2
    Const gsmHardREV369BM As Integer = 1
    Const pkSoftVER369BM As Integer = 4
    Const pkSoftREV369BM As Integer = 4
    Const pkHardVER369BM As Integer = 2
    Const pkHardREV369BM As Integer = 1


    ''' <summary>
    ''' At 999 this value lies outside the 0 to 4 range of the zone type constants below, so it
    ''' cannot collide with a real zone type.
    ''' </summary>
    Const typeZoneNotDefine As Integer = 999

    Const maxLengthTelefWDiv As Integer = 15

    Dim pathToDBS As String
    Dim pathToCopyDBS As String
    Dim pathToHelpS As String
    ''' <summary>
    ''' Field initializers run before the constructor body, so these helper objects already exist
    ''' when InitializeComponent is called.
    ''' </summary>
    Dim childSetting As New setting

    ''' <summary>
    ''' This declares the form's own event with the grid data-error handler signature; raising it is
    ''' separate from any DataGridView's built-in DataError event.
    ''' </summary>
    Public Event DataError As System.Windows.Forms.DataGridViewDataErrorEventHandler

    Dim childExtraOnDevice As New ExtParamOnDevice
    Dim childCtrlTempDevice As New CtrlTemp

    Dim lastSelectRowZone As Integer = 0
    Dim lastSelectTypeZone As Integer = 0

    ''' <summary>
    ''' The zone type codes run from 0 to 4 without gaps, so they can serve directly as indices or
    ''' list positions.
    ''' </summary>
    Const alarmZone As Integer = 0
    Const alarmPAZone As Integer = 1
    Const fireZone As Integer = 2
    Const techZone As Integer = 3
    Const notUseZone As Integer = 4

    Dim isPressNew As Boolean

    Protected dataIO_DB As workWithDB

    Dim prl As String = CStr("<database-password>")

    Private numEditRowDivins As Integer = 0

    Public pathDB As String
    Public conStr As String
    Dim jro As JRO.JetEngine

    ''' <summary>
    ''' The prefix ends in "Data Source=", so appending a file path gives a complete Jet 4.0 OLE DB
    ''' connection string; driverInfo starts out as this prefix.
    ''' </summary>
    Const connStringBegin = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source="
    Dim driverInfo As String = connStringBegin

    Public conStrJou As String
    Dim TextBox2 As String
    Public pathDBJou As String

    Dim limSizeDB = 1000000


    ''' <summary>
    ''' seekingLabel1 and seekingLabel6BM hold the same text, so a search for either label finds the
    ''' same matches.
    ''' </summary>
    Const seekingLabel1 As String = "V_DM_GSM"
    Const seekingLabel2 As String = "MK01"
    Const seekingLabel369BM As String = "V_SET_BM"
    Const seekingLabel6BM As String = "V_DM_GSM"

    Public numPhoneOfPult As Integer = 0

    Const PultPovtorConst As Integer = 2

    Public typeMassage

    ''' <summary>
    ''' The three phone-assignment codes are 0, 1 and 2, so each code is distinct.
    ''' </summary>
    Const freeTel = 0
    Const onlyOneTelForPult = 1
    Const notTelForPult = 2

    Dim numOrderTypeDevice As Integer

End Class
