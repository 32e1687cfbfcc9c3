' Holds the form-level state of a Windows Forms window backed by SQLite: the current selections of
' license, user, subproject, genotype, procedure and termination, string copies of the current
' mouse, score and procedure values, status threshold values, and command text for searches. These
' are instance fields, so they keep their values across event handlers of the same form instance.
' The constructor builds the designer controls, and a Win32 SendMessage declaration lets the form
' send the edit-control cue banner message.
Imports System.Data.SQLite
Imports System.Globalization

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class mouseListForm
    Inherits System.Windows.Forms.Form

    'General
    Dim DB_Path As String
    Dim chosenLicense As String
    Dim chosenUser As String
    Dim chosenLicenseID As Int32
    Dim chosenUserID As Int32
    Dim chosenSubproject As String
    Dim chosenGenotype As String
    Dim chosenGenMod As Int32
    Dim chosenGenModRam As Int32
    Dim chosenSubprojectID As Int32
    ''' <summary>
    ''' Termination starts explicitly as an empty string with ID 0; the other selection fields start
    ''' at Visual Basic defaults, which are Nothing for strings and 0 for Int32.
    ''' </summary>
    Dim chosenTermination As String = ""
    Dim chosenTerminationID As Int32 = 0

    Dim chosenProcedure As String
    Dim preselectProcedure As String

    Dim MaxMiceNum As String
    Dim MiceNumAssigned As Int32
    Dim MLeft As Int32

    'Handsaving variables to get rid of value issues
    Dim mouseNumberRam As String
    Dim mouseAutoIDRam As String
    Dim experimentRam As String
    Dim genModifiedRam As String
    Dim genotypeRam As String
    Dim mouseSubprojectRam As String
    Dim dateOfBirthRam As String
    Dim dateOfDeathRam As String
    Dim mouseAutoIDRam_QuickLoad As String
    Dim mouseAutoIDScoreRam As String
    Dim mouseScoreIDRam As String
    Dim dateOfMouseScoreRam As String
    Dim weightRam As String
    Dim motoricScoreRam As String
    Dim incontinenceRam As String
    Dim behaviorRam As String
    Dim MSnotesRam As String
    Dim mouseAutoIDProcedureRam As String
    Dim procedureIDRam As String
    Dim procedureTypeRam As String
    Dim dateOfProcedureRam As String
    Dim PnotesRam As String
    Dim antagonistRam As String
    Dim anasthesiaRam As String
    Dim analgesiaRam As String

    Dim chosenMouseScoreID As Int32
    Dim chosenProcedureID As Int32

    'Variables for mouse status
    Dim critMotorScore As Double
    Dim critWeight As Double
    Dim CheckMotoricScore As Double
    Dim InitialWeight As Double
    Dim PutWeight As Double
    Dim critIncontinence As Int32
    Dim critBehavior As Int32

    'Variables for querystring building
    Dim searchMouseCMD As String
    Dim searchProcedureCMD As String
    Dim searchMouseScoreCMD As String

    'Variable for the preselection of a procedure by an editing or deleting fuction
    Dim preselectProcedure_Boolean As Boolean = False

    'Decimal Separator for .t and .5
    Dim decimalSeparator As String = CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Auto selects the Unicode entry point on current Windows, and lParam is marshalled as LPWStr,
    ''' the wide-string form that EM_SETCUEBANNER expects.
    ''' </summary>
    Private Declare Auto Function SendMessage Lib "user32.dll" (ByVal hWnd As IntPtr, ByVal msg As Integer, ByVal wParam As Integer, <Runtime.InteropServices.MarshalAs(Runtime.InteropServices.UnmanagedType.LPWStr)> ByVal lParam As String) As Integer
    ''' <summary>
    ''' Win32 edit-control message that sets the placeholder text shown while a text box is empty.
    ''' </summary>
    Private Const EM_SETCUEBANNER As Integer = &H1501

    ''' <summary>
    ''' InitializeComponent must run first, because it creates the controls that any later code
    ''' uses.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
