Imports System.Windows.Forms
Imports Microsoft.Win32

''' <summary>
''' Asks for the SMTP server, the From line, Windows authentication and SSL of a mail connection.
''' </summary>
Partial Public Class frmSMTPConnectionInfo

    ''' <summary>
    ''' Backing fields for PackageName, ObjectID and Description; they hold caller-supplied values
    ''' apart from any control.
    ''' </summary>
    Private m_sPackageName As String
    Private m_sObjectID As String
    Private m_sDescription As String

    ''' <summary>
    ''' Reads and writes the label directly, so the value is whatever the label currently shows.
    ''' </summary>
    Public Property Note() As String
        Get
            Return lblNote.Text
        End Get
        Set(ByVal Value As String)
            lblNote.Text = Value
        End Set
    End Property

    Public Property PackageName() As String
        Get
            Return m_sPackageName
        End Get
        Set(ByVal Value As String)
            m_sPackageName = Value
        End Set
    End Property

    Public Property ObjectID() As String
        Get
            Return m_sObjectID
        End Get
        Set(ByVal Value As String)
            m_sObjectID = Value
        End Set
    End Property

    Public Property Description() As String
        Get
            Return m_sDescription
        End Get
        Set(ByVal Value As String)
            m_sDescription = Value
        End Set
    End Property

    Public ReadOnly Property SMTPServer() As String
        Get
            ' Returned as typed, with no trimming or checking; a blank box gives an empty string.
            Return txtSMTPServer.Text
        End Get
    End Property

    Public ReadOnly Property FromLine() As String
        Get
            Return txtFromLine.Text
        End Get
    End Property

    Public ReadOnly Property UseWinAuth() As Boolean
        Get
            ' Reflects the check box at the moment of reading, so callers should read it after the
            ' dialog closes.
            Return chkUseWinAuth.Checked
        End Get
    End Property

    Public ReadOnly Property UseSSL() As Boolean
        Get
            Return chkUseSSL.Checked
        End Get
    End Property

    ''' <summary>
    ''' The combo items follow the order of enumRememberSettingsOption.
    ''' </summary>
    Public ReadOnly Property RememberSettingOption() As enumRememberSettingsOption
        Get
            ' Casts the selected position, so the combo items must keep the enum's order.
            Return CType(cboRememberSettings.SelectedIndex, enumRememberSettingsOption)
        End Get
    End Property

    Private Sub frmSMTPConnectionInfo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Uses the enum value as an item position, so the item at that position must be the
        ' don't-remember choice; a value beyond the item count makes this assignment throw
        ' ArgumentOutOfRangeException.
        cboRememberSettings.SelectedIndex = enumRememberSettingsOption.SETTINGS_DONT_REMEMBER
    End Sub

End Class
