' Declares the controls, Dutch message texts and connection settings of a Windows Forms dialog for
' opening an existing database from one of three sources: an Access MDB file, a MySQL server or a
' hosted MySQL service. Radio buttons select the source. Separate panels hold the host, port,
' database name, user name and password fields for MySQL, and the e-mail address and password
' fields for the hosted variant. The Declarations region keeps the chosen type and connection
' values in form-level fields, so every part of this partial class can read them once they are
' set.
Imports ADOX
Imports System.IO.Compression
Imports System.Net.Http
Imports MySql.Data.MySqlClient
Imports Newtonsoft.Json

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Frm_002
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each control is Friend WithEvents, so any part of this partial class can bind its events
    ''' with a Handles clause, and other code in the assembly can reach it.
    ''' </summary>
    Friend WithEvents txtHostedMySQLPassword As TextBox
    Friend WithEvents Label35 As Label
    Friend WithEvents Label36 As Label
    Friend WithEvents pnlDatabaseExistingSelectType As Panel
    Friend WithEvents Label37 As Label
    Friend WithEvents Label38 As Label
    Friend WithEvents rbDatabaseExistingHostedMySQL As RadioButton
    Friend WithEvents btnDatabaseExistingSelectTypeCancel As Button
    Friend WithEvents btnDatabaseExistingSelectTypeNext As Button
    Friend WithEvents rbDatabaseExistingMDB As RadioButton
    Friend WithEvents rbDatabaseExistingMySQL As RadioButton
    Friend WithEvents Label39 As Label
    Friend WithEvents pnlDataBaseExistingMySQLOpen As Panel
    Friend WithEvents pnlDataBaseExistingHostedMySQLOpen As Panel
    Friend WithEvents Label23 As Label
    Friend WithEvents Label25 As Label
    Friend WithEvents Button1 As Button
    Friend WithEvents Button2 As Button
    Friend WithEvents txtExistingDBMySQLPassword As TextBox
    Friend WithEvents Label24 As Label
    Friend WithEvents txtExistingDBMySQLUserName As TextBox
    Friend WithEvents lblDatabase As Label
    Friend WithEvents txtExistingDBMySQLDatabaseName As TextBox
    Friend WithEvents txtExistingDBMySQLPort As TextBox
    Friend WithEvents Label26 As Label
    Friend WithEvents txtExistingDBMySQLHost As TextBox
    Friend WithEvents Label40 As Label
    Friend WithEvents Label41 As Label
    Friend WithEvents DataBaseExistingHostedMySQLOpenNext As Button
    Friend WithEvents DataBaseExistingHostedMySQLOpenCancel As Button
    Friend WithEvents Label45 As Label
    Friend WithEvents Label42 As Label
    ''' <summary>
    ''' This is a separate text box from txtHostedMySQLPassword, so the two password entries do not
    ''' share their contents.
    ''' </summary>
    Friend WithEvents txtDataBaseExistingHostedMySQLPassword As TextBox
    Friend WithEvents txtDataBaseExistingHostedMySQLEMailAdres As TextBox
    Friend WithEvents Label43 As Label
    Friend WithEvents Label44 As Label
    Friend WithEvents lblExpiration As Label
    Friend WithEvents btnProvideKeyLater As Button
    Friend WithEvents cbCloudDatabase As ComboBox

    ''' <summary>
    ''' Starts as False, as Visual Basic Boolean fields do, until something assigns it.
    ''' </summary>
    Private blLogonSuccesfull As Boolean
    ''' <summary>
    ''' This is a form-level field, so a connection assigned in one handler is still reachable from
    ''' the others.
    ''' </summary>
    Private cnMySQLConnection As New MySqlConnection

#Region "MessageText"
    ''' <summary>
    ''' As constants these texts are fixed at compile time and implicitly shared by every instance
    ''' of the form.
    ''' </summary>
    Private Const strMessageDatabaseSuccesfulOpened As String = "De database is succesvol geopend!"
    Private Const strMessageDatabaseUpgradeNeeded As String =
            "Je database moet geüpgraded worden. Wil je dit nu uitvoeren? Indien je voor nee kiest, kun je de database niet openen in deze versie van MuziekDatabase."

    Private Const strMessageLogOnLicentieServerSuccesful As String =
            "Je bent succesvol aangemeld op de accountserver."

    Private Const strMessageAccountCreatedSuccesful As String =
            "Je MuziekDatabase-account is succesvol aangemaakt. Je ontvangt zodadelijk een e-mail met de verificatiesleutel."

    Private Const strMessageAccountActivatedSuccesful As String =
            "Je MuziekDatabase-account is succesvol geactiveerd."

    Private Const strMessageAccountActivatedNotSuccesful As String =
            "Het activeren van je MuziekDatabase-account is niet gelukt."

    Private Const strMessageVerificatieSleutelWrong As String =
            "De opgegeven verificatie-sleutel is onjuist."

    Private Const strMessageAccountUnexpectedError As String =
            "Er is een fout opgetreden bij het maken van een MuziekDatabase-account. Probeer het later nog eens."

#End Region

#Region "Declarations"

    ''' <summary>
    ''' The type is stored as free text rather than an enum, so any comparison against it depends on
    ''' exact spelling.
    ''' </summary>
    Private strDatabaseType As String
    Private strMySQLHostName As String
    ''' <summary>
    ''' The port is kept as typed text. It must parse as a number in the range 0 to 65535 before it
    ''' can serve as a port.
    ''' </summary>
    Private strMySQLPort As String
    Private strMySQLUserUserName As String
    Private strMySQLUserPassword As String
    ''' <summary>
    ''' This is a separate string from the plain password above, and nothing here keeps the two in
    ''' step.
    ''' </summary>
    Private strMySQLUserPasswordHashed As String
    Private strMySQLDatabaseName As String
    Private blHostedMySQLIsUsed As Boolean
    Private blAlreadyConnectedWithDatabase As Boolean
    ''' <summary>
    ''' Short caps the day count at 32767. Assigning a larger value throws an OverflowException
    ''' under default checked arithmetic.
    ''' </summary>
    Private intDaysLeft As Short

#End Region

End Class
