' Declares a Windows Forms window whose controls form a grid: for each of four relays numbered 1
' to 4 there is a row of checkboxes for zones 1 to 9, a distCtrlRele checkbox and a btnDefaultRele
' button, with column panels, labels and Ok, Cancel, Change and default-all buttons around them.
' Alongside the controls, the class keeps arrays whose shapes follow that grid: four-entry arrays
' per relay and four-by-nine Boolean arrays per relay and zone. The constructor builds the
' controls through InitializeComponent after the field initializers have already filled the
' arrays. Dispose frees the designer's component container before handing off to the base form.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Reles
    Inherits System.Windows.Forms.Form

    'Является обязательной для конструктора форм Windows Forms
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lbNumZone As System.Windows.Forms.Label
    Friend WithEvents lbNumZone1 As System.Windows.Forms.Label
    Friend WithEvents lbNumZone2 As System.Windows.Forms.Label
    Friend WithEvents lbNumZone3 As System.Windows.Forms.Label
    Friend WithEvents lbNumZone4 As System.Windows.Forms.Label
    Friend WithEvents lbNumZone5 As System.Windows.Forms.Label
    Friend WithEvents lbNumZone6 As System.Windows.Forms.Label
    Friend WithEvents lbTypeRele3 As System.Windows.Forms.Label
    Friend WithEvents lbTypeRele2 As System.Windows.Forms.Label
    Friend WithEvents lbTypeRele1 As System.Windows.Forms.Label
    Friend WithEvents lbTypeRele As System.Windows.Forms.Label
    Friend WithEvents lbTypeZone As System.Windows.Forms.Label
    Friend WithEvents lbTypeZone1 As System.Windows.Forms.Label
    Friend WithEvents lbTypeZone2 As System.Windows.Forms.Label
    Friend WithEvents lbTypeZone3 As System.Windows.Forms.Label
    Friend WithEvents lbTypeZone4 As System.Windows.Forms.Label
    Friend WithEvents lbTypeZone5 As System.Windows.Forms.Label
    Friend WithEvents lbTypeZone6 As System.Windows.Forms.Label
    Friend WithEvents lbTypeZone7 As System.Windows.Forms.Label
    Friend WithEvents lbTypeZone8 As System.Windows.Forms.Label
    Friend WithEvents btnDefaultRele1 As System.Windows.Forms.Button
    Friend WithEvents btnDefaultRele2 As System.Windows.Forms.Button
    Friend WithEvents btnDefaultRele3 As System.Windows.Forms.Button
    Friend WithEvents btnDefaultReleAll As System.Windows.Forms.Button
    ''' <summary>
    ''' Checkbox names give a zone number and then a relay number, so cbZone3OnRele2 is zone 3 for
    ''' relay 2. Across the fields declared here, zones run 1 to 9 for each of relays 1 to 4.
    ''' WithEvents lets methods attach to these controls with Handles clauses, and those handlers
    ''' follow the field if it is reassigned.
    ''' </summary>
    Friend WithEvents cbZone2OnRele1 As System.Windows.Forms.CheckBox
    Friend WithEvents cbZone3OnRele1 As System.Windows.Forms.CheckBox
    Friend WithEvents cbZone4OnRele1 As System.Windows.Forms.CheckBox
    Friend WithEvents cbZone5OnRele1 As System.Windows.Forms.CheckBox
    Friend WithEvents cbZone6OnRele1 As System.Windows.Forms.CheckBox
    Friend WithEvents cbZone7OnRele1 As System.Windows.Forms.CheckBox
    Friend WithEvents cbZone8OnRele1 As System.Windows.Forms.CheckBox
    Friend WithEvents cbZone2OnRele2 As System.Windows.Forms.CheckBox
    Friend WithEvents cbZone3OnRele2 As System.Windows.Forms.CheckBox
    Friend WithEvents cbZone4OnRele2 As System.Windows.Forms.CheckBox
    Friend WithEvents cbZone5OnRele2 As System.Windows.Forms.CheckBox
    Friend WithEvents cbZone6OnRele2 As System.Windows.Forms.CheckBox
    Friend WithEvents cbZone7OnRele2 As System.Windows.Forms.CheckBox
    Friend WithEvents cbZone8OnRele2 As System.Windows.Forms.CheckBox
    Friend WithEvents cbZone2OnRele3 As System.Windows.Forms.CheckBox
    Friend WithEvents cbZone3OnRele3 As System.Windows.Forms.CheckBox
    Friend WithEvents cbZone4OnRele3 As System.Windows.Forms.CheckBox
    Friend WithEvents cbZone5OnRele3 As System.Windows.Forms.CheckBox
    Friend WithEvents cbZone6OnRele3 As System.Windows.Forms.CheckBox
    Friend WithEvents cbZone7OnRele3 As System.Windows.Forms.CheckBox
    Friend WithEvents cbZone8OnRele3 As System.Windows.Forms.CheckBox
    Friend WithEvents PanelWithChbZoneOnRele As System.Windows.Forms.Panel
    Friend WithEvents cbZone1OnRele2 As System.Windows.Forms.CheckBox
    Friend WithEvents cbZone1OnRele1 As System.Windows.Forms.CheckBox
    Friend WithEvents cbZone1OnRele3 As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' There are four distCtrlRele checkboxes, one per relay number 1 to 4, but only relays 2 to 4
    ''' get a matching Old flag further down.
    ''' </summary>
    Friend WithEvents distCtrlRele1 As System.Windows.Forms.CheckBox
    Friend WithEvents lbDistCtrl As System.Windows.Forms.Label
    Friend WithEvents lbDistCtrl2 As System.Windows.Forms.Label
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnChange As System.Windows.Forms.Button
    Friend WithEvents panelCtrlEnabled As System.Windows.Forms.Panel
    Friend WithEvents distCtrlRele2 As System.Windows.Forms.CheckBox
    Friend WithEvents distCtrlRele3 As System.Windows.Forms.CheckBox
    Friend WithEvents panelCtrlDistEnabled As System.Windows.Forms.Panel
    ''' <summary>
    ''' The nine columnZone panels are declared out of numeric order, but together they cover zone
    ''' numbers 1 to 9 once each.
    ''' </summary>
    Friend WithEvents columnZone1 As System.Windows.Forms.Panel
    Friend WithEvents columnZone2 As System.Windows.Forms.Panel
    Friend WithEvents columnZone7 As System.Windows.Forms.Panel
    Friend WithEvents columnZone8 As System.Windows.Forms.Panel
    Friend WithEvents columnZone3 As System.Windows.Forms.Panel
    Friend WithEvents columnZone4 As System.Windows.Forms.Panel
    Friend WithEvents columnZone5 As System.Windows.Forms.Panel
    Friend WithEvents columnZone6 As System.Windows.Forms.Panel
    Friend WithEvents panelDistCtrlRele1 As System.Windows.Forms.Panel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents panelDistCtrlRele3 As System.Windows.Forms.Panel
    Friend WithEvents panelDistCtrlRele2 As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents distCtrlRele4 As System.Windows.Forms.CheckBox
    Friend WithEvents cbZone2OnRele4 As System.Windows.Forms.CheckBox
    Friend WithEvents cbZone1OnRele4 As System.Windows.Forms.CheckBox
    Friend WithEvents cbZone3OnRele4 As System.Windows.Forms.CheckBox
    Friend WithEvents cbZone4OnRele4 As System.Windows.Forms.CheckBox
    Friend WithEvents cbZone5OnRele4 As System.Windows.Forms.CheckBox
    Friend WithEvents cbZone6OnRele4 As System.Windows.Forms.CheckBox
    Friend WithEvents cbZone7OnRele4 As System.Windows.Forms.CheckBox
    Friend WithEvents cbZone8OnRele4 As System.Windows.Forms.CheckBox
    Friend WithEvents btnDefaultRele4 As System.Windows.Forms.Button
    Friend WithEvents lbTypeRele4 As System.Windows.Forms.Label
    Friend WithEvents columnZone9 As System.Windows.Forms.Panel
    Friend WithEvents cbZone9OnRele4 As System.Windows.Forms.CheckBox
    Friend WithEvents cbZone9OnRele3 As System.Windows.Forms.CheckBox
    Friend WithEvents cbZone9OnRele1 As System.Windows.Forms.CheckBox
    Friend WithEvents cbZone9OnRele2 As System.Windows.Forms.CheckBox
    Friend WithEvents lbTypeZone9 As System.Windows.Forms.Label
    Friend WithEvents lbTypeRele2_2TermStab As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox3 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox4 As System.Windows.Forms.CheckBox

    Private isBtnDefaultReleAll_Enabled As Boolean = True
    ''' <summary>
    ''' No initializer is given, so this stays Nothing until something assigns it; it is Protected,
    ''' so derived forms can reach it.
    ''' </summary>
    Protected dataIO_DB As workWithDB
    ''' <summary>
    ''' Set to True when the form object is created, which lets code tell a first display apart from
    ''' later ones once it is cleared.
    ''' </summary>
    Private firstShow As Boolean = True
    ''' <summary>
    ''' These four values equal row 0 of typesRele, so a freshly created form starts with every
    ''' relay at its default type. This array is signed Integer while typesRele is UInteger.
    ''' </summary>
    Private defaultTypesRele As Integer() = {1, 0, 10, 14} 'Тип реле установленный по умолечанию
    ''' <summary>
    ''' Two rows of four columns: row 0 starts as a copy of defaultTypesRele and row 1 starts all
    ''' zero. Being UInteger, no entry can hold a negative value.
    ''' </summary>
    Private typesRele As UInteger(,) = {{1, 0, 10, 14}, {0, 0, 0, 0}} 'Текущий тип реле
    ''' <summary>
    ''' Nine entries, the same count as the zone columns; index 0 starts at 0 and indices 1 to 8
    ''' start at 2.
    ''' </summary>
    Private typesZones As Integer() = {0, 2, 2, 2, 2, 2, 2, 2, 2} 'Типы зон
    ''' <summary>
    ''' Holds one entry per relay position, the same width as typesSaveRele, and all entries start
    ''' at zero.
    ''' </summary>
    Private typesSaveNameRele As UInt32() = {0, 0, 0, 0} 'Коды последовательно сохраняемых реле
    Private typesSaveRele As Boolean() = {False, False, False, False} 'Типы последовательно сохраняемых реле
    ''' <summary>
    ''' Four rows of nine, the same shape as the cbZone grid, and every cell starts False, so at
    ''' creation no zone is linked to any relay.
    ''' </summary>
    Private typesZonesOnRele As Boolean(,) = {{False, False, False, False, False, False, False, False, False},
                                                 {False, False, False, False, False, False, False, False, False},
                                                 {False, False, False, False, False, False, False, False, False},
                                                 {False, False, False, False, False, False, False, False, False}} 'Связанные с текущим реле охраняемые зоны
    ''' <summary>
    ''' Same 4-by-9 shape as typesZonesOnRele but a separate array, so a cell's enabled state can
    ''' differ from its linked state; every cell starts False.
    ''' </summary>
    Private enabledZoneOnRele As Boolean(,) = {{False, False, False, False, False, False, False, False, False},
                                                  {False, False, False, False, False, False, False, False, False},
                                                  {False, False, False, False, False, False, False, False, False},
                                                  {False, False, False, False, False, False, False, False, False}} 'Связанные с текущим реле охраняемые зоны
    ''' <summary>
    ''' A third 4-by-9 array with the same shape as the two above, kept apart so a cell's storage
    ''' type can differ from its linked and enabled values; every cell starts False.
    ''' </summary>
    Private typeSaveZonesOnRele As Boolean(,) = {{False, False, False, False, False, False, False, False, False},
                                                    {False, False, False, False, False, False, False, False, False},
                                                    {False, False, False, False, False, False, False, False, False},
                                                    {False, False, False, False, False, False, False, False, False}} 'Тип хранения связанные с текущим реле охраняемые зоны
    ''' <summary>
    ''' -1 can never be an array index, so it can mark that no column has been highlighted yet.
    ''' </summary>
    Private oldBackLightColumn As Integer = -1 'Старое значение выделенного столбца
    ''' <summary>
    ''' Only relays 2, 3 and 4 have a remembered earlier value, and each one starts False.
    ''' </summary>
    Private distCtrlRele2Old As Boolean = False
    Private distCtrlRele3Old As Boolean = False
    Private distCtrlRele4Old As Boolean = False
    ''' <summary>
    ''' Starts at zero until code assigns a device code.
    ''' </summary>
    Private codeDevice As UInt32 = 0
    Private isWorkTermStab As Boolean = False

    ''' <summary>
    ''' Field initializers have already run when this body starts, so the arrays above exist before
    ''' any control does. The control fields stay Nothing until InitializeComponent returns.
    ''' </summary>
    Public Sub New()
        ' Этот вызов является обязательным для конструктора форм Windows Forms.
        InitializeComponent()
    End Sub

    'Форма переопределяет dispose для очистки списка компонентов.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' components is Nothing when the designer created no container, so it is checked first.
        ' Disposing it only on the disposing path keeps managed objects untouched during
        ' finalization.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Runs on both the disposing and finalizing paths, after components, so the form and its
        ' child controls are always released.
        MyBase.Dispose(disposing)
    End Sub
End Class
