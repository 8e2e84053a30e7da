Imports System
Imports System.Windows.Forms
''' <summary>
''' Holds a form meant to be shown on its own thread. OpenForm blocks that thread until the dialog
''' closes.
''' </summary>
Public Class ThreadedForm
    Private m_newForm As Form
    Private m_top, m_left As Integer

    Public Sub New(ByRef newForm As Form)
        m_newForm = newForm
    End Sub

    Public Sub OpenForm()
        m_newForm.ShowDialog()
    End Sub

    Public Sub CloseForm()
        m_newForm.Close()
    End Sub

    Public Sub MoveDialog(ByVal top As Integer, ByVal left As Integer)
        m_top = top
        m_left = left
        ' Invoke runs Move on the form's thread and waits for it. The position travels through
        ' fields because the callback takes no arguments. Invoke throws if the form's handle does
        ' not exist yet.
        m_newForm.Invoke(New MoveDialogCallBack(AddressOf Move))
    End Sub

    Delegate Sub MoveDialogCallBack()

    Private Sub Move()
        m_newForm.Top = m_top
        m_newForm.Left = m_left
    End Sub
End Class
