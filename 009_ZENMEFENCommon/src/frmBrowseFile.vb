Imports System.Windows.Forms
Imports System.Windows.Forms.Form
Partial Public Class frmBrowseFile

    Private m_oConnInfo As ConnectionInfo
    ''' <summary>
    ''' Holds the provider type as an enumConnectionType, which reads as UNKNOWN until set.
    ''' </summary>
    Private m_iProviderType As enumConnectionType
End Class
