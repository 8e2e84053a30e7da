' A user control that hosts one DevExpress editor chosen from a value's data type, and replaces
' that editor whenever a new value is set. The string overload of SetValue resolves a TypeCode
' through ReflectionHelper and passes it to the TypeCode overload. That overload disposes the old
' editor, then builds a CheckEdit, DateEdit, CalcEdit, ComboBoxEdit, masked TextEdit or MemoEdit,
' docks it to fill the control and keeps it in myControl. GetValue and ErrorText then work against
' whichever editor myControl currently holds.
Imports ZENMEFEN.Common
Imports DevExpress.XtraEditors
Imports System
Imports System.Windows.Forms
Public Class ValueEdit
    Inherits XtraUserControl

    Private myValue As Object
    Private myControl As System.Windows.Forms.Control
    ''' <summary>
    ''' Shared by every ValueEdit; each constructor adds a WeakReference, so being listed here does
    ''' not keep a control alive.
    ''' </summary>
    Private Shared _instances As New ArrayList

    Public Property ErrorText() As String
        Get
            ' Before any editor exists the getter returns an empty string and the setter does
            ' nothing; afterwards every editor SetValue creates derives from BaseEdit, so the cast
            ' succeeds.
            If myControl Is Nothing Then
                Return String.Empty
            Else
                Return CType(myControl, BaseEdit).ErrorText
            End If
        End Get
        Set(ByVal value As String)
            If Not myControl Is Nothing Then
                CType(myControl, BaseEdit).ErrorText = value
            End If
        End Set
    End Property

    Public Sub New()

        _instances.Add(New WeakReference(Me))
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' An empty string with no lookup list and no password character leads to the default
        ' branch, so a new control starts with an empty MemoEdit.
        SetValue("", TypeCode.String, "", "|", "")

    End Sub

    Public Sub SetValue(ByVal oVal As Object, ByVal sDataType As String, Optional ByVal LookupValues As String = "", Optional ByVal LookupSap As String = "|", Optional ByVal PasswordChar As String = "")
        Dim iDataTypeCode As System.TypeCode = ZENMEFEN.Common.ReflectionHelper.GetTypeCodeFromTypeName(sDataType)
        Me.SetValue(oVal, iDataTypeCode, LookupValues, LookupSap, PasswordChar)
    End Sub

    Public Function GetValue() As Object
        If myControl Is Nothing Then Return Nothing
        ' The order of the checks matters: MemoEdit, CalcEdit and ComboBoxEdit all derive from
        ' TextEdit, so they must be tested before the final TextEdit branch. A DateEdit has no
        ' branch of its own, so it matches TextEdit and its value comes back as its display text.
        If TypeOf myControl Is ComboBoxEdit Then
            Dim cbo = DirectCast(myControl, ComboBoxEdit)
            ' A combo with nothing selected falls through and returns Nothing.
            If Not cbo.SelectedItem Is Nothing Then
                Return cbo.SelectedItem
            End If
        ElseIf TypeOf myControl Is CheckEdit Then
            Dim ced = DirectCast(myControl, CheckEdit)
            Return ced.Checked
        ElseIf TypeOf myControl Is MemoEdit Then
            Dim med = DirectCast(myControl, MemoEdit)
            Return med.Text
        ElseIf TypeOf myControl Is CalcEdit Then
            Dim ced = DirectCast(myControl, CalcEdit)
            Return ced.Value
        ElseIf TypeOf myControl Is TextEdit Then
            Dim ted = DirectCast(myControl, TextEdit)
            Return ted.Text
        End If
        Return Nothing
    End Function

    Public Sub SetValue(ByVal oVal As Object, ByVal iDataTypeCode As System.TypeCode, Optional ByVal LookupValues As String = "", Optional ByVal LookupSap As String = "|", Optional ByVal PasswordChar As String = "")
        Dim newControl As System.Windows.Forms.Control
        ' The old editor is disposed first, because Controls.Clear only detaches it.
        If Not myControl Is Nothing Then
            myControl.Dispose()
        End If
        Me.Controls.Clear()
        Select Case iDataTypeCode
            Case System.TypeCode.Boolean
                newControl = New DevExpress.XtraEditors.CheckEdit
                newControl.Text = ""
                Try
                    If Not oVal Is Nothing Then
                        ' A failed conversion is swallowed and the editor keeps its default; for
                        ' example, "abc" for a Boolean leaves the box unchecked.
                        DirectCast(newControl, CheckEdit).Checked = CType(oVal, Boolean)
                    End If
                Catch ex As Exception

                End Try


            Case TypeCode.DateTime
                newControl = New DevExpress.XtraEditors.DateEdit
                Try
                    If Not oVal Is Nothing Then
                        DirectCast(newControl, DateEdit).DateTime = CType(oVal, DateTime)
                    End If
                Catch ex As Exception

                End Try
            ' All listed numeric types share one CalcEdit and are converted to Decimal. Byte and
            ' SByte are not listed, so they reach Case Else and get a combo or text editor.
            Case System.TypeCode.Decimal, TypeCode.Double, TypeCode.Int16, TypeCode.Int32, TypeCode.Int64, TypeCode.Single, TypeCode.UInt16, TypeCode.UInt32, TypeCode.UInt64
                newControl = New DevExpress.XtraEditors.CalcEdit
                Try
                    If Not oVal Is Nothing Then
                        DirectCast(newControl, CalcEdit).Value = CType(oVal, Decimal)
                    End If
                Catch ex As Exception

                End Try
            Case Else
                If Not String.IsNullOrEmpty(LookupValues) Then
                    newControl = New DevExpress.XtraEditors.ComboBoxEdit
                    IPSetCombo(DirectCast(newControl, ComboBoxEdit), LookupValues, LookupSap, CStr(oVal))
                Else
                    If Not String.IsNullOrEmpty(PasswordChar) Then
                        newControl = New DevExpress.XtraEditors.TextEdit
                        ' Only the first character of PasswordChar is used.
                        DirectCast(newControl, TextEdit).Properties.PasswordChar = CChar(PasswordChar)
                        Try
                            If Not oVal Is Nothing Then
                                DirectCast(newControl, TextEdit).Text = CType(oVal, String)
                            End If
                        Catch ex As Exception

                        End Try
                    Else

                        'Default to a MemoEdit
                        newControl = New DevExpress.XtraEditors.MemoEdit
                        Try
                            If Not oVal Is Nothing Then
                                DirectCast(newControl, MemoEdit).Text = CType(oVal, String)
                            End If
                        Catch ex As Exception

                        End Try
                    End If
                End If
        End Select

        newControl.Dock = System.Windows.Forms.DockStyle.Fill
        newControl.Location = New System.Drawing.Point(0, 0)
        newControl.Visible = True

        Me.Controls.Add(newControl)
        ' myControl is updated only after the new editor has been added, so GetValue and ErrorText
        ' read the editor that is currently shown.
        myControl = newControl
    End Sub

    Private Sub IPSetCombo(ByVal combo As DevExpress.XtraEditors.ComboBoxEdit, ByVal values As String, ByVal separators As String, ByVal selected As String)
        ' Each character of separators acts as its own delimiter, and an empty field between two
        ' delimiters becomes an empty item. For example, values "Red|green" with selected "GREEN"
        ' gives the items Red and green, and index 1 is selected. Matching ignores case, and if
        ' several items match, the last one wins.
        Dim sitems() As String = values.Split(separators.ToCharArray())
        Dim iItem As Integer
        combo.Properties.Items.Clear()
        For Each item In sitems

            iItem = combo.Properties.Items.Add(item)
            If selected IsNot Nothing AndAlso item.ToUpper = selected.ToUpper Then
                combo.SelectedIndex = iItem
            End If
        Next
    End Sub

End Class
