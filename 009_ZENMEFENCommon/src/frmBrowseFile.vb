Imports System.Windows.Forms
Imports System.Windows.Forms.Form
Partial Public Class frmBrowseFile

    Private m_oConnInfo As ConnectionInfo
    ''' <summary>
    ''' Holds the provider type as an enumConnectionType, which reads as UNKNOWN until set.
    ''' </summary>
    Private m_iProviderType As enumConnectionType
    Private m_sPackageName As String
    Private m_sObjectID As String
    Private m_sDescription As String

    ''' <summary>
    ''' No backing field: the label itself holds the value, so reading Note returns exactly what the
    ''' label shows.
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

    ''' <summary>
    ''' Backed by the text box, so both typing and the Browse button change the value the caller
    ''' reads.
    ''' </summary>
    Public Property FilePath() As String
        Get
            Return txtFilePath.Text
        End Get
        Set(ByVal Value As String)
            txtFilePath.Text = Value
        End Set
    End Property

    ''' <summary>
    ''' Lets the user choose whether to be asked again; when off, the combo keeps its first item.
    ''' </summary>
    Public WriteOnly Property EnablePromptOptionSelection() As Boolean
        Set(ByVal Value As Boolean)
            cboPromptOption.Enabled = Value
        End Set
    End Property

    ''' <summary>
    ''' The combo items follow the order of enumPromptOption.
    ''' </summary>
    Public ReadOnly Property PromptOption() As enumPromptOption
        Get
            ' Casts the selected position directly, so the combo's item order and the enum's
            ' numeric values must stay in step.
            Return CType(cboPromptOption.SelectedIndex, enumPromptOption)
        End Get
    End Property

    Public WriteOnly Property ShowReplaceConnectionStringCheckBox() As Boolean
        Set(ByVal Value As Boolean)
            ' Hiding the box only affects display; ReplaceConnectionString still returns its
            ' Checked state while hidden.
            chkReplaceConnectionString.Visible = Value
        End Set
    End Property

    Public ReadOnly Property ReplaceConnectionString() As Boolean
        Get
            Return chkReplaceConnectionString.Checked
        End Get
    End Property

    ''' <summary>
    ''' Runs when the form loads, so PromptOption reads -1 cast to enumPromptOption until then;
    ''' afterwards it starts at the first item even if the combo is disabled.
    ''' </summary>
    Private Sub frmBrowseFile_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        cboPromptOption.SelectedIndex = 0
    End Sub

    Private Sub cmdBrowse_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdBrowse.Click
        Try
            Using dlg As New OpenFileDialog
                ' Only the file name part seeds the dialog, not the folder: a FilePath of
                ' C:\data\pkg.dtsx offers pkg.dtsx, and an empty FilePath offers an empty name.
                dlg.FileName = System.IO.Path.GetFileName(FilePath)
                ' The text box changes only on OK, and then to the full path the dialog returns;
                ' Cancel keeps whatever was typed or set before.
                If dlg.ShowDialog(Me) = DialogResult.OK Then FilePath = dlg.FileName
            End Using
        Catch ex As Exception
            ' Any failure while opening the dialog is shown as a critical message box and the form
            ' stays open with FilePath unchanged.
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub
End Class
