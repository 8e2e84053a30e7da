' A DevExpress user control that lets the user choose how a package's sensitive data is protected,
' and enter a password for the password-based levels. Setting PackageLocation rebuilds the combo's
' choices and adds File Storage only for file-system, SQL Server or default locations, then
' reselects the earlier choice by its text. Setting ProtectionLevel selects the matching item by
' its display text. Each selection change refreshes the help tooltip and shows or hides the
' password box. Callers should check ValidatePassword before they read ProtectionPassword.
Option Strict On
Option Explicit On

Imports System.Windows.Forms
Imports ZENMEFEN.Common
Imports ZENMEFEN.Common.WrapperGlobalDef

Public Class PackageProtectionLevel
    Inherits DevExpress.XtraEditors.XtraUserControl
    ''' <summary>
    ''' Shared by all instances: each constructor adds a WeakReference to itself, and no shown code
    ''' removes entries.
    ''' </summary>
    Private Shared mc_grpColl As ArrayList
    Private m_PackageLocation As enumConnectionLocationType
    ''' <summary>
    ''' True only while the ProtectionLevel setter or refreshProtectionDropDown is changing the
    ''' combo; both reset it in a Finally block.
    ''' </summary>
    Private m_SavingControl As Boolean
    ''' <summary>
    ''' Serves as the text of the placeholder item at index 0, and as the text to reselect when
    ''' nothing was selected before a rebuild.
    ''' </summary>
    Private mc_DEFAULT_TEXT_WHEN_NOTHING_SELECTED As String
    Private mc_bolCanPassword As Boolean
    ''' <summary>
    ''' The getter returns this field rather than reading the controls, so the label and textbox
    ''' stay in step only through the setter.
    ''' </summary>
    Private mc_bolPasswordPanelVisible As Boolean

    Shared Sub New()
        mc_grpColl = New ArrayList
    End Sub

#Region " Public properties "
    ''' <summary>
    ''' Returns the raw, untrimmed text; ValidatePassword trims it only to test for emptiness.
    ''' </summary>
    Public Property ProtectionPassword() As String
        Get
            Dim strPassword As String

            strPassword = txtPass1.Text

            Return strPassword
        End Get
        Set(ByVal Value As String)
            txtPass1.Text = Value
        End Set
    End Property

    Public Property ProtectionLevel() As enumProtectionLevel
        Get
            ' With no selection the getter returns Unknown; the placeholder item also maps to
            ' Unknown, because its Value is Unknown.
            If cmbProtectionLevel.SelectedItem Is Nothing Then
                Return enumProtectionLevel.Unknown
            Else
                Return CType(CType(cmbProtectionLevel.SelectedItem, ListItem).Value, enumProtectionLevel)
            End If
        End Get
        Set(ByVal Value As enumProtectionLevel)
            ' Items are chosen by display text, so each string here must match the text added in
            ' refreshProtectionDropDown exactly. Values with no case leave the selection
            ' unchanged.
            Try
                m_SavingControl = True
                Select Case Value
                    Case enumProtectionLevel.EncryptSensitiveWithPassword
                        BIxPressUtil.SetComboItemByText_DevX(cmbProtectionLevel, "Encrypted With Password", True)
                    Case enumProtectionLevel.EncryptSensitiveWithUserKey
                        BIxPressUtil.SetComboItemByText_DevX(cmbProtectionLevel, "Encrypted With User Key", True)
                    Case enumProtectionLevel.DontSaveSensitive
                        BIxPressUtil.SetComboItemByText_DevX(cmbProtectionLevel, "Don't Save Encrypted", True)
                    Case enumProtectionLevel.ServerStorage
                        BIxPressUtil.SetComboItemByText_DevX(cmbProtectionLevel, "Server Storage", True)
                    Case enumProtectionLevel.EncryptAllWithPassword
                        BIxPressUtil.SetComboItemByText_DevX(cmbProtectionLevel, "Save Encrypted", True)
                    Case enumProtectionLevel.FileStorage
                        If PackageLocation = enumConnectionLocationType.SQLSERVER Then
                            ' The empty Catch below swallows this exception, so for a SQL Server
                            ' location the result is that no item is selected and the caller sees
                            ' no error.
                            Throw New Exception("This catalog type requires a password.")
                        Else
                            BIxPressUtil.SetComboItemByText_DevX(cmbProtectionLevel, "File Storage", True)
                        End If
                    Case enumProtectionLevel.Unknown
                        ' Index 0 is the placeholder item, because refreshProtectionDropDown
                        ' always adds it first.
                        cmbProtectionLevel.SelectedIndex = 0
                    Case Else

                End Select
            Catch ex As Exception
            Finally
                ' Runs even after the swallowed exception, so the flag cannot stay set.
                m_SavingControl = False
            End Try
        End Set
    End Property
    Public Property PackageLocation() As enumConnectionLocationType
        Get
            Return m_PackageLocation
        End Get
        Set(ByVal Value As enumConnectionLocationType)
            ' The empty-list check forces a rebuild even when the location is unchanged. Once the
            ' constructor has filled the list, setting DEFAULT again does nothing, because the
            ' count is already 7.
            If Value <> m_PackageLocation OrElse cmbProtectionLevel.Properties.Items.Count <= 0 Then
                m_PackageLocation = Value
                refreshProtectionDropDown()
            End If
        End Set
    End Property
    ''' <summary>
    ''' Rebuilds the protection choices for the current PackageLocation, then tries to restore the
    ''' previous selection by its display text.
    ''' </summary>
    Private Sub refreshProtectionDropDown()
        Dim intIndex As Integer
        Dim strSelectedItemText As String

        Try
            m_SavingControl = True

            'Get the current selected type
            If cmbProtectionLevel.SelectedItem Is Nothing Then
                ' The text is captured before Clear, because clearing the items drops the current
                ' selection.
                strSelectedItemText = mc_DEFAULT_TEXT_WHEN_NOTHING_SELECTED
            Else
                strSelectedItemText = CType(cmbProtectionLevel.SelectedItem, ListItem).Text
            End If


            'Clear existing choices
            cmbProtectionLevel.Properties.Items.Clear()

            ' The third argument of each item is its help text; refreshHelpToolTip later shows the
            ' selected item's Tag in the tooltip.
            intIndex = cmbProtectionLevel.Properties.Items.Add(New ListItem(mc_DEFAULT_TEXT_WHEN_NOTHING_SELECTED, enumProtectionLevel.Unknown, "Please select how you want to keep sensitive data to be kept."))
            intIndex = cmbProtectionLevel.Properties.Items.Add(New ListItem("Encrypted With Password", enumProtectionLevel.EncryptSensitiveWithPassword, "Encrypted With Password" & vbCrLf & "Information" & vbCrLf & "Sensitive stored encrypted, passwords with a password provided by you, the package creator." & vbCrLf & "This protection level provides a package level password that will protect the sensitive data in the package." & vbCrLf & "Without the password, the sensitive data is unavailable and the package will fail when run." & vbCrLf & "If you use this option, you will be prompted for a password when you save the package to any storage location are choose Encrypt Sensitive with Password as the value from the list for your ProtectionLevel property. The PackageProtection level is persisted with the package, however, the password is not. In BIxPress, you must provide the password when you run the package.  BIxPress will decrypt your password at runtime and then securely reencrypt your password when the package is saved."))
            intIndex = cmbProtectionLevel.Properties.Items.Add(New ListItem("Encrypted With User Key", enumProtectionLevel.EncryptSensitiveWithUserKey, "Encrypted With User Key" & vbCrLf & "Information" & vbCrLf & "Sensitive stored encrypted, passwords with a key based on the Windows user profile of the Bixpress User account." & vbCrLf & "This protection level uses the Windows user profile of the user who created the package, so only that user can load the package and retrieve sensitive information." & vbCrLf & "With this option, sensitive data is encrypted by using the Windows Data Protection API (DPAPI)." & vbCrLf & "If another user loads the package, the sensitive information is replaced with blank values, and the load operation may fail." & vbCrLf & "If you use this option, you must run the package by using the same BIxPress user account that created the package.)"))
            intIndex = cmbProtectionLevel.Properties.Items.Add(New ListItem("Don't Save Encrypted", enumProtectionLevel.DontSaveSensitive, "Don't Save Encrypted" & vbCrLf & "Information" & vbCrLf & "Sensitive information is not saved." & vbCrLf & """Don't save sensitive"" suppresses the values of sensitive properties in the package, so that 	sensitive information is not saved with the package." & vbCrLf & "If you choose this option, any sensitive values that you entered, such as a password part of a connection string, will be removed."))
            intIndex = cmbProtectionLevel.Properties.Items.Add(New ListItem("Server Storage", enumProtectionLevel.ServerStorage, "Server Storage" & vbCrLf & "Information" & vbCrLf & "Stores package in the database in the CatPac table." & vbCrLf & "No package level protection is given to the package, but the storage of the package is managed by SQL SERVER." & vbCrLf & "This incurs an overhead when the pages are retrieved from the database and changed." & vbCrLf & "See BooksOnline for more information on this subject."))
            intIndex = cmbProtectionLevel.Properties.Items.Add(New ListItem("Save Encrypted", enumProtectionLevel.EncryptAllWithPassword, "Save Encrypted" & vbCrLf & "Information" & vbCrLf & "Entire package encrypted." & vbCrLf & "Contents of entire package is encrypted by using a password provided by you. Without the password, the entire package contents are unavailable."))
            ' For any other location the list has 6 items and no File Storage. If File Storage was
            ' selected, the user gets an error, and the restore at the end then looks for text
            ' that is no longer in the list.
            If PackageLocation = enumConnectionLocationType.FILESYSTEM OrElse PackageLocation = enumConnectionLocationType.SQLSERVER OrElse PackageLocation = enumConnectionLocationType.[DEFAULT] Then
                intIndex = cmbProtectionLevel.Properties.Items.Add(New ListItem("File Storage", enumProtectionLevel.FileStorage, "File Storage" & vbCrLf & "Information" & vbCrLf & "Stored as a flat file." & vbCrLf & "No package level protection is given to the package, the package is written in XML, and no one can load it to edit or execute it. This protection level has serious performance overhead when saving large packages.  This option is not available on packages sent to SQL SERVER."))
            Else
                If strSelectedItemText = "File Storage" Then
                    BIxPressUtil.ShowErrorMessage("You cannot save an ""SQL Server"" package to ""File Storage"".", False, "Error Has Occured", Nothing)
                End If
            End If

            ' On the first build this reselects the placeholder, because strSelectedItemText falls
            ' back to the placeholder text.
            BIxPressUtil.SetComboItemByText_DevX(cmbProtectionLevel, strSelectedItemText, True)
        Catch ex As Exception
            'Nothing much we can do here

        Finally
            m_SavingControl = False
        End Try


    End Sub

    ''' <summary>
    ''' The password box is shown only for the two password levels, EncryptSensitiveWithPassword
    ''' and EncryptAllWithPassword, and hidden for every other level, including Unknown.
    ''' </summary>
    Private Sub cmbProtectionLevel_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbProtectionLevel.SelectedIndexChanged
        ' Errors from the tooltip refresh or the visibility change are swallowed, so a selection
        ' change never raises to the caller.
        Try
            ' Refresh the tool tip
            refreshHelpToolTip()

            'Should we show the password?'
            If (Me.ProtectionLevel = enumProtectionLevel.EncryptSensitiveWithPassword) Or (Me.ProtectionLevel = enumProtectionLevel.EncryptAllWithPassword) Then
                Me.PasswordPanelVisible = True
            Else
                Me.PasswordPanelVisible = False
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Returns False, after showing an error, only when the password box is visible and its text is
    ''' empty or whitespace. For example, with Encrypted With User Key selected the box is hidden,
    ''' so the result is True whatever the textbox holds.
    ''' </summary>
    Public Function ValidatePassword() As Boolean
        'Is there a password?'
        If Me.PasswordPanelVisible Then
            If txtPass1.Text.Trim = "" Then
                BIxPressUtil.ShowErrorMessage("Please enter a password", False, "Error Has Occured", Nothing)
                Return False
            End If
        End If

        Return True
    End Function
    Public Property PasswordPanelVisible() As Boolean
        Get
            Return mc_bolPasswordPanelVisible
        End Get
        Set(ByVal Value As Boolean)
            ' The label and the textbox are shown or hidden together with the stored flag.
            mc_bolPasswordPanelVisible = Value

            lblPass1.Visible = Value
            txtPass1.Visible = Value
        End Set
    End Property
    Private Sub refreshHelpToolTip()
        ' With no selection the tooltip is left as it was.
        If Not (cmbProtectionLevel.SelectedItem Is Nothing) Then
            Dim listItem As ListItem
            listItem = CType(cmbProtectionLevel.SelectedItem, ListItem)

            Dim strText As String
            ' Line breaks are removed from the combo text so the heading stays on one line; the
            ' help body is appended unchanged after the Ctrl+Q note.
            strText = cmbProtectionLevel.Text.Replace(ControlChars.NewLine, String.Empty)

            'Set the tooltip
            lblHelp.ToolTip = "Help for " & strText & ControlChars.NewLine & "Note: Press Ctrl+Q to copy tooltip to clipboard" & ControlChars.NewLine & listItem.Tag.ToString
        End If
    End Sub
#End Region

#Region " Constructor "
    Public Sub New()
        ' The instance registers itself in the shared list before anything else in the constructor
        ' runs.
        Dim c As WeakReference
        c = New WeakReference(Me)
        mc_grpColl.Add(c)

        ' The location and placeholder text must be set before the first
        ' refreshProtectionDropDown, which reads both. With DEFAULT, File Storage is included, so
        ' the list starts with 7 items.
        m_PackageLocation = enumConnectionLocationType.[DEFAULT]
        mc_DEFAULT_TEXT_WHEN_NOTHING_SELECTED = "Click to Select Protection Level"
        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' refreshProtectionDropDown must run after InitializeComponent, because it uses
        ' cmbProtectionLevel. Any failure here is ignored and leaves the combo as far as it got.
        Try
            refreshProtectionDropDown()
            refreshHelpToolTip()
        Catch ex As Exception

        End Try
    End Sub
#End Region

End Class
